''' <summary>
''' Edits four SMS account settings: on load the text boxes are filled from tpv_parametros, the save
''' button writes them back through the shared dbCommand with positional parameters, and clicking
''' the balance label opens a credit-check page built from the same four values.
''' </summary>
Public Class Configuracion

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click

        Dim sSQL As String

        ' Trim makes a box holding only spaces count as empty, so nothing is written unless all
        ' four have content.
        If Trim(txtLogin.Text) = "" OrElse Trim(txtPass.Text) = "" OrElse _
           Trim(txtCliente.Text) = "" OrElse Trim(txtCuenta.Text) = "" Then
            MessageBox.Show("Debe rellenar todos los datos", "Error ", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            sSQL = "UPDATE tpv_parametros FIELDS SET LoginSMS = @LoginSMS, PassSMS= @PassSMS" & _
            ", ClienteSMS= @ClienteSMS, CuentaSMS= @CuentaSMS"

            ' The text must be set before adding parameters, since AgregarParametro rewrites each
            ' named marker in it.
            dbCommand.CommandText = sSQL
            dbCommand.Parameters.Clear()
            AgregarParametro("@LoginSMS", txtLogin.Text)
            AgregarParametro("@PassSMS", txtPass.Text)
            AgregarParametro("@ClienteSMS", txtCliente.Text)
            AgregarParametro("@CuentaSMS", txtCuenta.Text)

            dbCommand.ExecuteNonQuery()
            MessageBox.Show("Datos grabados correctamente", "Configuración guardad ", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch Excep As Exception
            MessageBox.Show("Error en la actualización del registro " & vbCrLf & Excep.ToString, _
                    "Nuevo registro :", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs in every outcome, so the shared command carries none of these values into its
            ' next use.
            If dbCommand IsNot Nothing Then dbCommand.Parameters.Clear()
        End Try

    End Sub

    Private Sub AgregarParametro(ByVal sNombre As String, ByVal sValor As String)
        Dim Parametro As System.Data.IDbDataParameter = dbCommand.CreateParameter()
        Parametro.ParameterName = sNombre
        Parametro.Value = sValor
        dbCommand.Parameters.Add(Parametro)
        ' Parameters bind by position, so calls must follow the marker order in the SQL; \b stops
        ' a name matching the start of a longer one. E.g. "PassSMS= @PassSMS" becomes "PassSMS=
        ' ?", the column lacking @.
        dbCommand.CommandText = System.Text.RegularExpressions.Regex.Replace(dbCommand.CommandText, sNombre & "\b", "?")
    End Sub

    Private Sub Leer_Datos()

        Dim Datos As DataSet
        Datos = DATOS_TABLA("SELECT LoginSMS, PassSMS, ClienteSMS, CuentaSMS FROM tpv_parametros")

        If Datos.Tables(0).Rows.Count > 0 Then
            ' Each row overwrites the boxes, so the last row's values remain; with no rows the
            ' boxes are left as they were.
            For Each Fila As Object In Datos.Tables(0).Rows
                txtLogin.Text = Fila("LoginSMS").ToString
                txtPass.Text = Fila("PassSMS").ToString
                txtCliente.Text = Fila("ClienteSMS").ToString
                txtCuenta.Text = Fila("CuentaSMS").ToString

            Next
        End If
        Datos = Nothing

    End Sub

    Private Sub Configuracion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Leer_Datos()
    End Sub

    Private Sub lblSaldo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSaldo.Click
        Dim sUrl As String

        sUrl = "https://gateway.sitmobile.com/CheckCredits.aspx?IdClient=" & txtCliente.Text & "&IdCuenta=" & txtCuenta.Text & _
        "&Login=" & txtLogin.Text & "&Password=" & txtPass.Text

        ' Opens the address in the system's default handler.
        Process.Start(sUrl)

    End Sub

End Class
