Imports System.Data.OleDb
Imports MySql.Data.MySqlClient.MySqlCommand
Imports MySql.Data.MySqlClient.MySqlConnection
Imports Syncfusion.Grid.Windows
Imports System.IO

Module Mod_ADO_Utilidades

    ''' <summary>
    ''' Builds the ODBC connection from the configured server, port, database and credentials,
    ''' stores it in dbConnection and returns it. On failure it shows the error and returns Nothing.
    ''' </summary>
    Public Function defConexion() As Odbc.OdbcConnection

        On Error GoTo L1

        dbConnection = New Odbc.OdbcConnection("Driver={MySQL ODBC 5.1 Driver};" _
        & "Server=" & IPBDA & ";" _
        & "Port=" & PuertoBDA & ";" _
        & "Database=" & BaseDeDatos & ";" _
        & "User=" & UsuarioBDA & ";" _
        & "Password=" & PasswordBDA & ";" _
        & "Option=3;")
        dbConnection.Open()
        defConexion = dbConnection
        Exit Function
L1:
        MsgBox(Err.Description & " " & (Err.Number))
    End Function

    ''' <summary>
    ''' On a failed query this shows the message and returns Nothing. Callers that then read
    ''' Tables(0) raise an error, which the voucher and salesperson readers turn into their own
    ''' ArgumentException.
    ''' </summary>
    Public Function DATOS_TABLA(ByVal strConsulta As String) As DataSet

        Dim da As Odbc.OdbcDataAdapter
        Dim ds As New DataSet

        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            da = New Odbc.OdbcDataAdapter(strConsulta, dbConnection)
            da.Fill(ds)
            DATOS_TABLA = ds
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        Finally
        End Try
    End Function
    ''' <summary>
    ''' The connection is reopened only when it is Broken or Closed, and a broken one is closed
    ''' first. dbCommand is recreated because the old command belongs to the previous connection.
    ''' Any failure, including a dbConnection that is Nothing, only shows a message, so the caller
    ''' goes on and fails on its next call.
    ''' </summary>
    Public Sub COMPROBAR_CONEXION()
        On Error GoTo L2
        If dbConnection.State = ConnectionState.Broken Then
            dbConnection.Close()
            dbConnection = defConexion()
            dbCommand = dbConnection.CreateCommand()
        ElseIf dbConnection.State = ConnectionState.Closed Then
            dbConnection = defConexion()
            dbCommand = dbConnection.CreateCommand()
        End If
        Exit Sub
L2:
        MsgBox("Conexión NO establecida. " & Err.Description & " " & (Err.Number))
        Exit Sub
    End Sub

    ' Escapa un texto para incluirlo entre comillas simples en una sentencia SQL
    Public Function TextoSQL(ByVal Valor As String) As String
        ' Backslashes are doubled and single quotes are doubled, so a'b\c becomes a''b\\c. The
        ' result is meant to sit between single quotes.
        TextoSQL = Replace(Replace(Valor, "\", "\\"), "'", "''")
    End Function

    ' Debera estar en nivel de confianza FULL
    Public Sub Crear_BDA()

        ' File.Copy does not overwrite, so if the files are already there, a second run stops in
        ' the catch before the database is touched.
        Try
            ' Comprobar primero si existen las carpetas, si no, crearlas...
            If Directory.Exists("C:\EvvoLin\LorroRex") Then
            Else
                Directory.CreateDirectory("C:\EvvoLin\LorroRex")
            End If

            'Copiamos el archivo de base de datos y lo hacemos visible
            File.Copy(Application.StartupPath & "\base_de_datos.sql", "C:\EvvoLin\LorroRex\base_de_datos.sql")
            Application.DoEvents()

            'Copiamos el programa mysql.exe
            File.Copy(Application.StartupPath & "\mysql.exe", "C:\EvvoLin\LorroRex\mysql.exe")
            Application.DoEvents()

            Dim ConnectionString As String = "Server=localhost; userid=root;password=;Database=mysql;pooling=false;"

            'Crear objetos de conexión y comandos
            Dim Connection As New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
            ' IF NOT EXISTS lets this step run again without failing when the database is already
            ' there.
            Dim Command As New MySql.Data.MySqlClient.MySqlCommand("Create Database If Not exists alvitor", Connection)

            'Abrir conexión y crear la base de datos
            Connection.Open()
            Command.ExecuteNonQuery()

            Connection.ChangeDatabase("alvitor")

            ' cerramos la conexion
            Connection.Close()
            System.Threading.Thread.Sleep(2000)

            Dim Script As String = "C:\EvvoLin\LorroRex\base_de_datos.sql" 'Archivo sql, no confundir con informe ni csv

            'Ahora a crear y hacer las tablas
            'Crear una instancia de Process para el sistema operativo para usar el comando cmd.exe para lanzar lo que se va a hacer
            Dim myProcess As New Process

            'Asignar archivos externos como MySQL.exe
            myProcess.StartInfo.FileName = "cmd.exe"
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.WorkingDirectory = "C:\EvvoLin\LorroRex"
            myProcess.StartInfo.RedirectStandardInput = True
            myProcess.StartInfo.RedirectStandardOutput = True

            'Inicia proceso
            myProcess.Start()

            ' Redireccionar un Stream
            Dim CMDStreamWriter As StreamWriter = myProcess.StandardInput

            ' obtener CMD
            Dim CMDStreamReader As StreamReader = myProcess.StandardOutput

            'Write to the redirected input stream with commands to send.
            CMDStreamWriter.WriteLine("mysql -u root -p alvitor < " & Script)

            'Salir del CMD. 
            CMDStreamWriter.Close()

            'Waits until the process is finished before continuing.
            myProcess.WaitForExit()
            myProcess.Close()
            ' End terminates the whole application after the message, which is why the user is
            ' asked to restart.
            MessageBox.Show("Base de datos creada. Por favor, reinicie la aplicación", "Creación correcta", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub


End Module
