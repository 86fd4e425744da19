#Region "Imports"
Imports System.Data.Odbc
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Mail
#End Region

Partial Module Mod_Funciones

    ''' <summary>
    ''' Backslashes are doubled because MySQL reads them as escapes inside quoted literals, and
    ''' single quotes are doubled to stay inside the literal. Example: O'Hara\ becomes O''Hara\\.
    ''' The result is only valid between single quotes.
    ''' </summary>
    Private Function SQL_Texto(ByVal Valor As String) As String
        '--- Escapa un valor para usarlo entre comillas simples en MySQL
        Return Replace(Replace(Valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' With TipoOperacion 1, a (codigo, nombre) pair is inserted unless that exact pair is already
    ''' stored. Existing rows are never changed, so one code can collect several names. Any other
    ''' TipoOperacion does nothing.
    ''' </summary>
    Friend Sub COLORES_MAYORAL(ByVal Cod As Integer, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_mayoral_colores WHERE codigo= " & Cod)
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        ' One matching row is enough to skip the insert. The loop keeps going, but
                        ' nothing in it resets Existe.
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_mayoral_colores SET codigo=" & Cod & ",nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_mayoral_colores SET codigo=" & Cod & ",nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    ''' <summary>
    ''' The rules are the same as in COLORES_MAYORAL, but the code is a string, so it is quoted and
    ''' escaped in every statement.
    ''' </summary>
    Friend Sub COLORES_PEPEJEANS(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_pepejeans WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_pepejeans SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_pepejeans SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Friend Sub COLORES_TUTTOPICCOLO(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_tuttopiccolo WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_tuttopiccolo SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_tuttopiccolo SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Friend Sub COLORES_TIFFOSI(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_tiffosi WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_tiffosi SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_tiffosi SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Friend Sub COLORES_TOMMYHILFIGER(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_tommyhilfiger WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_tommyhilfiger SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_tommyhilfiger SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Friend Sub COLORES_TUCTUC(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_tuctuc WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            ' With TipoOperacion 2 the name is read back into Nombre. There is no ORDER BY, so a
            ' code with several names returns whichever row comes first. A code with no rows
            ' yields "único".
            Case 2

                LoseColores = DATOS_TABLA("SELECT nombre FROM tpv_colores_tuctuc WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then
                    ElColor = LoseColores.Tables(0).Rows(0)
                    Nombre = ElColor.Item("nombre")
                Else
                    Nombre = "único"
                End If
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Friend Sub COLORES_CONDOR(ByVal Cod As String, ByRef Nombre As String, ByVal TipoOperacion As Integer)

        Dim Existe As Boolean
        Dim LoseColores As DataSet
        Dim ElColor As DataRow

        '--- Actualizar/añadir un COLOR de la tabla correspondiente
        Select Case TipoOperacion
            Case 1    'ACTUALIZAR

                Existe = False
                LoseColores = DATOS_TABLA("SELECT * FROM tpv_colores_condor WHERE codigo= '" & SQL_Texto(Cod) & "'")
                If LoseColores.Tables(0).Rows.Count > 0 Then    '--- Actualizar nombre en caso que sea diferente
                    For Each ElColor In LoseColores.Tables(0).Rows
                        If ElColor.Item("nombre") = Nombre Then
                            Existe = True
                        End If
                    Next
                    '--- Insertar en tabla
                    If Not Existe Then
                        dbCommand.CommandText = "INSERT INTO tpv_colores_condor SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If

                Else    '--- No existe el color, insertarlo
                    dbCommand.CommandText = "INSERT INTO tpv_colores_condor SET codigo= '" & SQL_Texto(Cod) & "',nombre='" & SQL_Texto(Nombre) & "'"
                    dbCommand.ExecuteNonQuery()
                End If
            Case 2   'BORRAR
        End Select
        ElColor = Nothing
        LoseColores = Nothing
    End Sub

    Public Sub Realizar_Backup()

        If MessageBox.Show("¿Desea realizar una copia de seguridad?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim Destino As System.Windows.Forms.SaveFileDialog
        Try
            Destino = New System.Windows.Forms.SaveFileDialog
            With Destino
                .Filter = "Archivos de respaldo (*.sql)|*.sql"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' CurDir is the process's current directory, which is not necessarily the
                    ' executable's folder. mysqldump.exe must be found there.
                    Dim Ruta As String = CurDir() & "\mysqldump.exe"
                    ' The file name is quoted so a path with spaces reaches mysqldump as one
                    ' argument.
                    ' The dump is waited for, and one that fails ends in the error message instead of
                    ' the success notice.
                    Dim Respaldo As Process = Process.Start(Ruta, "--password=" & PasswordBDA & " --user=" & UsuarioBDA & " -h " & IPBDA & " " & BaseDeDatos & " --result-file=""" & .FileName & """")
                    Respaldo.WaitForExit()
                    If Respaldo.ExitCode <> 0 Then Throw New Exception("mysqldump: código de salida " & Respaldo.ExitCode)
                    MsgBox("Respaldo realizado satisfactoriamente!", MsgBoxStyle.Information, "Notificación del sistema")
                End If
            End With
        Catch ex As Exception
            ' A missing mysqldump.exe makes Process.Start throw, and the error ends here as a
            ' message box, as does a dump that ends with an error.
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Public Sub Restaurar_Backup()
        If MessageBox.Show("¿Desea RESTAURAR una copia de seguridad?" & vbCrLf & "AVISO: Operación irrreversible", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim Destino As System.Windows.Forms.OpenFileDialog
        Dim carpeta As String
        Dim Borra_bat As FileInfo
        Dim fs As FileStream
        Dim esr As StreamWriter
        Try
            carpeta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            Destino = New System.Windows.Forms.OpenFileDialog
            With Destino
                .Filter = "Archivos de respaldo (*.sql)|*.sql"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' FileMode.Create overwrites any restauracion.bat already in Documents.
                    fs = New FileStream(carpeta & "\restauracion.bat", FileMode.Create, FileAccess.Write)
                    esr = New StreamWriter(fs)
                    esr.BaseStream.Seek(0, SeekOrigin.End)
                    esr.WriteLine("@echo off")
                    ' The "<" redirection works only under cmd, which is why the mysql call is
                    ' written into a batch file instead of being started directly. The .sql path
                    ' is quoted so that folders with spaces stay one argument. The backup names no
                    ' database, so mysql is given the one to load it into.
                    esr.WriteLine(CurDir() & "\mysql.exe --user=" & UsuarioBDA & " --password=" & PasswordBDA & " " & BaseDeDatos & " < """ & .FileName & """")
                    esr.Close()
                    ' WaitForExit holds the form until cmd and mysql finish, so the message and
                    ' the deletion of the batch file come after the restore. fs.Name is the full
                    ' path of the batch file, run by cmd as Windows runs a .bat.
                    Dim Restauracion As Process = Process.Start("cmd.exe", "/c """ & fs.Name & """")
                    Restauracion.WaitForExit()
                    ' A restore that mysql ends with an error is reported as such; the batch file is
                    ' deleted and the program ends either way.
                    If Restauracion.ExitCode = 0 Then
                        MsgBox("Restauración realizada satisfactoriamente!", MsgBoxStyle.Information, "Notificación del sistema")
                    Else
                        MsgBox("mysql: código de salida " & Restauracion.ExitCode)
                    End If

                    Borra_bat = New FileInfo(fs.Name)
                    ' After the batch file is deleted the whole application ends, so nothing after
                    ' this point in the program runs.
                    Borra_bat.Delete()
                    End
                End If
            End With
        Catch ex As Exception
            ' Failures in the dialog, or in writing or starting the batch file, end here as a
            ' message.
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Public Function EXISTE_EN_TIENDA(ByVal LaTienda As String, ByVal ElEAN As String, ByVal LaReferencia As String) As Boolean
        Dim ElProducto As DataSet

        ' An empty EAN switches to the reference search. A non-empty EAN is searched only by
        ' ean13, and the reference is then ignored.
        If ElEAN = "" Then
            '--- Hay que buscar por referencia en EL CATÁLOGO GENERAL de ESA TIENDA.
            ElProducto = DATOS_TABLA("SELECT PT.nombre FROM tpv_productos P LEFT JOIN tpv_productos_tienda PT ON P.id = PT.id WHERE P.referencia= '" + SQL_Texto(LaReferencia) + "' AND PT.tienda= '" + SQL_Texto(LaTienda) + "'")
            If ElProducto.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            '--- Hay que buscar por EAN en los productos_tienda de ESA TIENDA
            ElProducto = DATOS_TABLA("SELECT id FROM tpv_productos_tienda WHERE ean13= '" + SQL_Texto(ElEAN) + "' AND tienda= '" + SQL_Texto(LaTienda) + "'")
            ' One or more matching rows count as present, so duplicates do not change the result.
            If ElProducto.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Friend Sub Borrar_Ficheros_Errores_Importacion()

        '--- Hay que borrar los ficheros Excel de errores en la importación (F5) para que en caso que sí hayan errores,
        '--- y se produzcan de nuevo en la tienda, haya un solo fichero con la última información

        Dim LosFicheros As String
        ' Only the top level of this fixed folder is scanned. GetFiles throws if the folder does
        ' not exist, and nothing here catches it.
        For Each LosFicheros In My.Computer.FileSystem.GetFiles("C:\EvvoLin\LorroRex", FileIO.SearchOption.SearchTopLevelOnly, "*.xlsx")
            ' 18 is the length of "ErroresImportacion", so any .xlsx whose name starts with it is
            ' deleted, whatever follows.
            If Left(IO.Path.GetFileNameWithoutExtension(LosFicheros), 18) = "ErroresImportacion" Then
                ' File.Delete throws if the file is open elsewhere, for example in Excel. That
                ' stops the loop and leaves the remaining files in place.
                File.Delete(LosFicheros)
                ' DoEvents lets the window repaint between deletions.
                Application.DoEvents()
            End If
        Next
    End Sub
End Module
