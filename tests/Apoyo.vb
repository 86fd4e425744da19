' Apoyo de las pruebas: ejecuta cada prueba en un hilo de interfaz propio, contesta los
' diálogos modales del programa y deja la base de datos local limpia.
Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Apoyo

    ''' <summary>Respuestas pendientes: un DialogResult para un MessageBox o una acción para un formulario modal.</summary>
    Private ReadOnly respuestas As New Queue(Of Object)
    ''' <summary>Textos de los MessageBox que el programa ha mostrado durante la prueba.</summary>
    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly atendidos As New HashSet(Of Form)
    ' Diálogos con una respuesta pendiente o en marcha: no reciben otra hasta que termine.
    Private ReadOnly enCurso As New HashSet(Of Form)
    ''' <summary>Cuando no queda ningún diálogo, termina el bucle de mensajes del hilo (Application.Run de Sub Main).</summary>
    Public SalirDelBucle As Boolean

    ''' <summary>Encola respuestas en el orden en que el programa abrirá sus diálogos.</summary>
    Public Sub Responder(ParamArray r() As Object)
        SyncLock respuestas
            For Each x In r
                respuestas.Enqueue(x)
            Next
        End SyncLock
    End Sub

    ''' <summary>Ejecuta la acción en un hilo STA nuevo con un temporizador que atiende los diálogos.</summary>
    Public Sub EnInterfaz(accion As Action)
        Dim fallo As Exception = Nothing
        Mensajes.Clear()
        SalirDelBucle = False
        Dim hilo As New Thread(Sub()
                                   Dim t As New Windows.Forms.Timer With {.Interval = 150}
                                   AddHandler t.Tick, AddressOf Atender
                                   t.Start()
                                   Try
                                       accion()
                                   Catch ex As Exception
                                       fallo = ex
                                   Finally
                                       t.Stop()
                                       For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                           f.Dispose()
                                       Next
                                   End Try
                               End Sub)
        hilo.SetApartmentState(ApartmentState.STA)
        ' En segundo plano: un hilo que no terminó a tiempo no impide que termine el proceso de pruebas.
        hilo.IsBackground = True
        hilo.Start()
        If Not hilo.Join(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("La prueba no terminó")
        ' Los formularios se finalizan ahora, con la interfaz parada: libgdiplus no admite que otro hilo la use a la vez.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        SyncLock respuestas
            respuestas.Clear()
        End SyncLock
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
    End Sub

    Private Sub Atender(sender As Object, e As EventArgs)
        Dim modal = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If modal Is Nothing Then
            If SalirDelBucle Then Application.ExitThread()
            Return
        End If
        If enCurso.Contains(modal) Then Return
        Dim r As Object = Nothing
        If modal.GetType().Name = "MessageBoxForm" Then
            Dim texto = CStr(modal.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(modal))
            If Not atendidos.Add(modal) Then Return
            Mensajes.Add(texto)
            SyncLock respuestas
                If respuestas.Count > 0 AndAlso TypeOf respuestas.Peek() Is DialogResult Then r = respuestas.Dequeue()
            End SyncLock
            If r Is Nothing Then r = DialogResult.OK
            Dim boton = modal.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = CType(r, DialogResult) OrElse b.Text = CType(r, DialogResult).ToString())
            If boton Is Nothing Then boton = modal.Controls.OfType(Of Button)().First()
            modal.BeginInvoke(New Action(AddressOf boton.PerformClick))
        Else
            SyncLock respuestas
                If respuestas.Count > 0 AndAlso TypeOf respuestas.Peek() Is Action(Of Form) Then r = respuestas.Dequeue()
            End SyncLock
            ' Fuera del Tick: el temporizador no vuelve a saltar mientras atiende uno, y la acción
            ' puede abrir otros diálogos.
            If r Is Nothing Then Return
            enCurso.Add(modal)
            modal.BeginInvoke(New Action(Sub()
                                             Try
                                                 CType(r, Action(Of Form))(modal)
                                             Finally
                                                 enCurso.Remove(modal)
                                             End Try
                                         End Sub))
        End If
    End Sub

    Private plantilla As String
    ''' <summary>Base de datos de las pruebas: la del programa, u otra si LORROREX_BD la nombra.</summary>
    Public ReadOnly BD As String = If(Environment.GetEnvironmentVariable("LORROREX_BD"), "lorrorexdat")

    ''' <summary>
    ''' Conecta como lo hace Sub Main cuando se acepta la conexión local, con la tienda y la caja
    ''' de TPVDorbeNex.ini, sobre una base de datos limpia: la primera vez el programa crea sus
    ''' tablas (Sincronizar, CONTROL 2) y se guarda una copia que las siguientes pruebas cargan.
    ''' </summary>
    Public Sub BaseLimpia()
        If plantilla Is Nothing Then
            Consola("bash", RaizProyecto() & "/.ci/db.sh --vaciar")
            Conectar()
            EnInterfaz(Sub()
                           Dim f As New LorroRex.Sincronizar
                           f.CONTROL = 2
                           f.ShowDialog()
                       End Sub)
            plantilla = IO.Path.GetTempFileName()
            IO.File.WriteAllText(plantilla, Consola("mysqldump", "-uroot " & BD))
        Else
            Consola("mysql", "-uroot -e ""DROP DATABASE " & BD & "; CREATE DATABASE " & BD & """")
            Consola("mysql", "-uroot " & BD, IO.File.ReadAllText(plantilla))
        End If
        Conectar()
        EnInterfaz(Sub() LorroRex.Leer_Parametros_Iniciales())
    End Sub

    ''' <summary>Carpeta raíz del proyecto (las pruebas corren en tests/bin/Release/net48).</summary>
    Public Function RaizProyecto() As String
        Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
    End Function

    Public Sub Conectar()
        LorroRex.nTienda = "TIENDA1"
        LorroRex.nCaja = "1"
        LorroRex.PrefijoBDAPS = "ps"
        LorroRex.MarcaTienda = "LR"
        LorroRex.BaseDeDatos = BD
        LorroRex.IPBDA = "127.0.0.1"
        LorroRex.PuertoBDA = "3306"
        LorroRex.UsuarioBDA = "ulorrorex"
        LorroRex.PasswordBDA = "PASSWORD_PLACEHOLDER"
        LorroRex.DominioTienda = ""
        LorroRex.IDMarca = "DRASADEX"
        LorroRex.dbConnection = LorroRex.defConexion()
        LorroRex.dbCommand = LorroRex.dbConnection.CreateCommand
    End Sub

    ''' <summary>Ejecuta un programa, con la entrada dada, y devuelve su salida; falla si termina con error.</summary>
    Public Function Consola(programa As String, argumentos As String, Optional entrada As String = Nothing) As String
        Dim inicio As New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True,
            .RedirectStandardError = True, .RedirectStandardInput = entrada IsNot Nothing, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p = Process.Start(inicio)
            If entrada IsNot Nothing Then
                Dim bytes = Text.Encoding.UTF8.GetBytes(entrada)
                p.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
                p.StandardInput.Close()
            End If
            Dim salida = p.StandardOutput.ReadToEnd()
            Dim errores = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(programa & ": " & errores)
            Return salida
        End Using
    End Function

    ''' <summary>Primer valor de una consulta a la base de datos local.</summary>
    Public Function Valor(sql As String) As Object
        Using c As New MySql.Data.MySqlClient.MySqlConnection("Server=127.0.0.1;Port=3306;Database=" & BD & ";Uid=ulorrorex;Pwd=PASSWORD_PLACEHOLDER;SslMode=None")
            c.Open()
            Return New MySql.Data.MySqlClient.MySqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Abre el menú principal como tras el arranque, entrando con el usuario dado en el Login que muestra.</summary>
    Public Function Caratula(Optional usuario As String = "Administrador", Optional clave As String = "admin") As LorroRex.frmCaratula
        Responder(CType(Sub(f) Entrar(f, usuario, clave), Action(Of Form)))
        Dim c As New LorroRex.frmCaratula
        c.Show()
        Return c
    End Function

    ''' <summary>Elige el usuario en el Login, escribe la contraseña y pulsa Aceptar.</summary>
    Public Sub Entrar(f As Form, usuario As String, clave As String)
        Dim l = CType(f, LorroRex.Login)
        l.cbUsuarios.SelectedIndex = l.cbUsuarios.Items.IndexOf(usuario)
        l.PasswordTextBox.Text = clave
        l.OK.PerformClick()
    End Sub

    ''' <summary>Lanza un evento protegido del control (OnClick, OnKeyPress, OnDoubleClick...) como lo hace el usuario.</summary>
    Public Sub Lanzar(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Escribe el texto en la caja, si se da, y pulsa Intro en ella.</summary>
    Public Sub Intro(caja As Control, Optional texto As String = Nothing)
        If texto IsNot Nothing Then caja.Text = texto
        Lanzar(caja, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
    End Sub

    ''' <summary>Ejecuta las sentencias en la base de datos de la prueba.</summary>
    Public Sub SQL(ParamArray sentencias() As String)
        For Each s In sentencias
            Valor(s)
        Next
    End Sub

    ''' <summary>
    ''' Entra en el menú principal, pulsa la opción del menú y, cuando se abre su pantalla (modal),
    ''' ejecuta la acción sobre ella y la cierra. Un fallo dentro de la acción hace fallar la prueba.
    ''' </summary>
    Public Sub EnPantalla(Of T As Form)(menu As Func(Of LorroRex.frmCaratula, ToolStripItem), accion As Action(Of T))
        Dim fallo As Exception = Nothing
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(CType(Sub(f)
                                           Try
                                               accion(CType(f, T))
                                           Catch ex As Exception
                                               fallo = ex
                                           Finally
                                               f.Close()
                                           End Try
                                       End Sub, Action(Of Form)))
                       menu(c).PerformClick()
                   End Sub)
        If fallo IsNot Nothing Then Throw New Exception(String.Join(" | ", Mensajes) & vbLf & fallo.ToString(), fallo)
    End Sub

    ''' <summary>Abre Ventas desde el menú principal (es modal) y, ya cargada, ejecuta la acción sobre ella; luego la cierra.</summary>
    Public Sub EnVentas(accion As Action(Of LorroRex.Ventas))
        Dim c = Caratula()
        Dim fallo As Exception = Nothing
        Responder(CType(Sub(f) TrasCargar(Sub()
                                              Try
                                                  enCurso.Add(f)
                                                  Mensajes.Clear()
                                                  accion(CType(f, LorroRex.Ventas))
                                              Catch ex As Exception
                                                  fallo = ex
                                              Finally
                                                  enCurso.Remove(f)
                                                  f.Close()
                                              End Try
                                          End Sub), Action(Of Form)))
        c.mnuVentas.PerformClick()
        If fallo IsNot Nothing Then Throw New Exception(fallo.ToString())
    End Sub

    ''' <summary>Deja correr el bucle de mensajes hasta que se cumpla la condición (como mucho 5 s).</summary>
    Public Sub Esperar(condicion As Func(Of Boolean))
        Dim limite = Now.AddSeconds(5)
        While Not condicion() AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Ejecuta la acción cuando ningún Load está en curso (un DoEvents del Load puede adelantarla).</summary>
    Public Sub TrasCargar(accion As Action)
        If New StackTrace().GetFrames().Any(Function(m) m.GetMethod().Name = "OnLoad") Then
            Dim t As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   TrasCargar(accion)
                               End Sub
            t.Start()
        Else
            accion()
        End If
    End Sub

    ''' <summary>Respuesta a un InputBox: escribe el texto y acepta.</summary>
    Public Function Escribir(texto As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = texto
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    ''' <summary>Elige la ruta en el diálogo de guardar o abrir archivo.</summary>
    Public Function Archivo(ruta As String) As Action(Of Form)
        Return Sub(d)
                   d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = ruta
                   d.AcceptButton.PerformClick()
               End Sub
    End Function

    ''' <summary>Acepta el diálogo (el InputBox con el valor que propone).</summary>
    Public ReadOnly Aceptar As Action(Of Form) = Sub(f) f.AcceptButton.PerformClick()

End Module
