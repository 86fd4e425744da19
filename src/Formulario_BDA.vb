''' <summary>
''' Form that saves database connection settings against a licence row keyed by the serial number of
''' the drive the program runs from; closing the form ends the whole application.
''' </summary>
Public Class Formulario_BDA

    Private Sub btnGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' Any runtime error jumps to Err_, which reports it and closes the connection but leaves
        ' the form open.
        On Error GoTo Err_
        'Comprobaciones
        If Trim(txtIP.Text) = "" Or Trim(txtPuerto.Text) = "" Or Trim(txtBaseDeDatos.Text) = "" Or Trim(txtUsuario.Text) = "" Then
            MessageBox.Show("Rellene todos los campos necesarios", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim curSQLCnx As ODBC.OdbcConnection
        Dim curSqlCmd As ODBC.OdbcCommand
        Dim ds As New DataSet
        Dim num_licencia As String
        Dim fichero As New Scripting.FileSystemObject
        Dim dr As Scripting.Drive
        Dim num_serie As String

        ' The first three characters of the executable path, such as "C:\", name the drive root
        ' whose serial becomes the licence key.
        dr = fichero.GetDrive(Application.ExecutablePath.Substring(0, 3))
        'Obtenemos el número de serie del disco duro central y hacemos el update.
        If dr.IsReady = True Then
            num_serie = dr.SerialNumber.ToString
            num_licencia = num_serie

            Dim cadenadeconexion As String = "Driver={MySQL ODBC 5.1 Driver};Server=" & Mod_Variables.IPServidor & ";Port=3306;Database=alritor_control;User=<db_user>;Password=<db_password>;Option=3;"
            curSQLCnx = New ODBC.OdbcConnection(cadenadeconexion)
            curSQLCnx.Open()
            curSqlCmd = curSQLCnx.CreateCommand()
            curSqlCmd.CommandType = CommandType.Text
            ' ODBC binds "?" markers by position, not by name, so the parameters below must be
            ' added in this exact order.
            curSqlCmd.CommandText = "UPDATE lorrorex_licencias FIELDS SET IP=?,puerto=?,bda=?,usuario=?,password=?,dominio=? WHERE num_licencia= ?"
            curSqlCmd.Parameters.AddWithValue("IP", txtIP.Text)
            curSqlCmd.Parameters.AddWithValue("puerto", txtPuerto.Text)
            curSqlCmd.Parameters.AddWithValue("bda", txtBaseDeDatos.Text)
            curSqlCmd.Parameters.AddWithValue("usuario", txtUsuario.Text)
            curSqlCmd.Parameters.AddWithValue("password", txtPassword.Text)
            curSqlCmd.Parameters.AddWithValue("dominio", txtDominio.Text)
            curSqlCmd.Parameters.AddWithValue("num_licencia", num_serie)
            curSqlCmd.ExecuteNonQuery()
        End If
        ds = Nothing
        curSQLCnx.Close()
        ' Closing triggers FormClosed, which terminates the program.
        Me.Close()
        Exit Sub
Err_:
        MsgBox(Err.Description + " " + CType(Err.Number, String))
        ds = Nothing
        If curSQLCnx IsNot Nothing Then curSQLCnx.Close()
    End Sub

    Private Sub Formulario_BDA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub
End Class
