' Stand-in for the Windows programs that LorroRex starts and that do not exist here: mysqldump.exe
' and mysql.exe (backup and restore of the database), cmd.exe (which runs the restore's batch
' file) and explorer.exe (which shows the folder of a saved report). One program, copied beside
' LorroRex.exe under each of those names, does the work of the name it was started as: mysqldump
' and mysql hand on to the MariaDB client programs of the same name with the same arguments; cmd
' runs the lines of a batch file, or those it reads from its input, with their "<" and ">"
' redirections; explorer opens the folder with xdg-open where the machine has it, and otherwise
' does nothing.
Module Programas

    Function Main(argumentos As String()) As Integer
        Dim nombre = Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLowerInvariant()
        If nombre = "cmd" Then Return Cmd(argumentos)
        If nombre = "explorer" Then Return Explorar(argumentos)
        Return Ejecutar(nombre, argumentos, Nothing, Nothing)
    End Function

    ''' <summary>cmd /c "fichero.bat" u orden; sin argumentos, las órdenes que lee de su entrada.</summary>
    Function Cmd(argumentos As String()) As Integer
        Dim lineas As IEnumerable(Of String)
        If argumentos.Length > 1 AndAlso argumentos(0).ToLowerInvariant() = "/c" Then
            Dim orden = String.Join(" ", argumentos, 1, argumentos.Length - 1)
            Dim fichero = RutaLocal(orden.Trim().Trim(""""c))
            If fichero.EndsWith(".bat", StringComparison.OrdinalIgnoreCase) OrElse fichero.EndsWith(".cmd", StringComparison.OrdinalIgnoreCase) Then
                lineas = File.ReadAllLines(fichero, Encoding.Default)
            Else
                lineas = {orden}
            End If
        Else
            Dim leidas As New List(Of String)
            Dim l = Console.In.ReadLine()
            Do While l IsNot Nothing
                leidas.Add(l)
                l = Console.In.ReadLine()
            Loop
            lineas = leidas
        End If
        Dim salida = 0
        For Each linea In lineas
            Dim l = linea.Trim().TrimStart("@"c)
            Dim minus = l.ToLowerInvariant()
            If l = "" OrElse minus.StartsWith("echo off") OrElse minus.StartsWith("rem ") OrElse minus.StartsWith("::") Then Continue For
            If minus = "exit" Then Exit For
            Dim partes = Trocear(l)
            Dim entrada As String = Nothing, destino As String = Nothing
            Dim resto As New List(Of String)
            For i = 0 To partes.Count - 1
                If partes(i) = "<" AndAlso i < partes.Count - 1 Then
                    i += 1 : entrada = RutaLocal(partes(i))
                ElseIf partes(i) = ">" AndAlso i < partes.Count - 1 Then
                    i += 1 : destino = RutaLocal(partes(i))
                Else
                    resto.Add(partes(i))
                End If
            Next
            salida = Ejecutar(RutaLocal(resto(0)), resto.GetRange(1, resto.Count - 1).ToArray(), entrada, destino)
        Next
        Return salida
    End Function

    ''' <summary>explorer carpeta: la abre con el programa del escritorio; sin xdg-open no hace nada.</summary>
    Function Explorar(argumentos As String()) As Integer
        Try
            Return Ejecutar("xdg-open", {RutaLocal(String.Join(" ", argumentos))}, Nothing, Nothing)
        Catch ex As ComponentModel.Win32Exception
            Return 0
        End Try
    End Function

    ''' <summary>Ejecuta el programa con sus argumentos, la entrada leída de un fichero y la salida a otro si se dan.</summary>
    Function Ejecutar(programa As String, argumentos As String(), entrada As String, destino As String) As Integer
        Dim inicio As New ProcessStartInfo(programa, String.Join(" ", Array.ConvertAll(argumentos, AddressOf Entrecomillar))) With {
            .UseShellExecute = False, .RedirectStandardInput = entrada IsNot Nothing, .RedirectStandardOutput = destino IsNot Nothing}
        Using p = Process.Start(inicio)
            Dim copia As Threading.Tasks.Task = Nothing
            If destino IsNot Nothing Then
                Dim f = File.Create(destino)
                copia = p.StandardOutput.BaseStream.CopyToAsync(f).ContinueWith(Sub(t) f.Dispose())
            End If
            If entrada IsNot Nothing Then
                Using f = File.OpenRead(entrada)
                    f.CopyTo(p.StandardInput.BaseStream)
                End Using
                p.StandardInput.Close()
            End If
            p.WaitForExit()
            If copia IsNot Nothing Then copia.Wait()
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>Parte una línea de órdenes en palabras, respetando las comillas y separando "<" y ">".</summary>
    Function Trocear(linea As String) As List(Of String)
        Dim partes As New List(Of String)
        Dim actual As New StringBuilder
        Dim comillas = False, hay = False
        For Each c In linea
            If c = """"c Then
                comillas = Not comillas : hay = True
            ElseIf Not comillas AndAlso (c = " "c OrElse c = "<"c OrElse c = ">"c) Then
                If hay Then partes.Add(actual.ToString())
                actual.Clear() : hay = False
                If c <> " "c Then partes.Add(c)
            Else
                actual.Append(c) : hay = True
            End If
        Next
        If hay Then partes.Add(actual.ToString())
        Return partes
    End Function

    ''' <summary>Ruta de Windows ("carpeta\programa.exe") escrita con las barras de este sistema.</summary>
    Function RutaLocal(ruta As String) As String
        Return If(Path.DirectorySeparatorChar = "/"c, ruta.Replace("\"c, "/"c), ruta)
    End Function

    Function Entrecomillar(a As String) As String
        Return """" & a.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

End Module
