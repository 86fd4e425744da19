' Reads the serial number of the drive holding the executable and shows it for registration, then
' saves the three entered values into tpv_gestion and ends the application so the next start uses
' them.
Imports System.Windows.Forms

Public Class frmRegistrar

#Region "Codigo de Inicio del Formulario"
    Private Sub frmRegistrar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'LEO SERIE DEL DISCO
        Dim volID As Scripting.FileSystemObject
        Dim drvID As Scripting.Drive
        Dim p_ID As Double
        volID = New Scripting.FileSystemObject

        ' The first three characters of the executable path give the drive root, e.g. "C:\" from
        ' "C:\App\tpv.exe".
        drvID = volID.GetDrive(Application.ExecutablePath.Substring(0, 3))
        If drvID.IsReady Then
            p_ID = drvID.SerialNumber.ToString
        Else
            Dim s As String
            s = "Error. No se puede acceder a la aplicación." & vbCrLf & "Comprobación de licencia incorrecta"
            MessageBox.Show(s, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' A negative serial such as -1234 is shown as 1234.
        p_ID = Math.Abs(p_ID)
        lblSerie.Text = p_ID
    End Sub
#End Region

    Private Sub btnRegistrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrar.Click

        If Trim(txt1.Text) = "" Or Trim(txt2.Text) = "" Or Trim(txt3.Text) = "" Then
            MessageBox.Show("Rellene todos los campos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' There is no WHERE clause, so every row of tpv_gestion receives the three values.
        sqlCadena = "UPDATE tpv_gestion SET dato1= @dato1,dato2= @dato2,dato3= @dato3"
        dbCommand.CommandText = sqlCadena
        ' The shared command is cleared before and after use, so no parameters carry over between
        ' queries.
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("@dato1", txt1.Text)
        dbCommand.Parameters.AddWithValue("@dato2", txt2.Text)
        dbCommand.Parameters.AddWithValue("@dato3", txt3.Text)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        ' End stops the whole application after this message.
        MessageBox.Show("Licencia registrada. Acceda nuevamente a la aplicación", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End

    End Sub

End Class
