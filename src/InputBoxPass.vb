''' <summary>
''' Password prompt whose accept button acts only when FlagOrigenPass is "REGISTRAR": matching text
''' runs Comprobar_Licencia and then ends the application, wrong text shows an error and closes the
''' form.
''' </summary>
Public Class InputBoxPass

    Friend FlagOrigenPass As String


    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' Empty input closes the form without checking anything, whatever FlagOrigenPass holds.
        If txtPass.Text = "" Then
            Me.Close()
            Exit Sub
        End If
        Dim Flag_Permitir_Reset As Boolean
        Dim Clave As String

        Select Case FlagOrigenPass
            Case "REGISTRAR"
                If txtPass.Text = "REGISTRATION_PASSWORD" Then
                    Clave = ""
                    Comprobar_Licencia(Clave, Flag_Permitir_Reset, True)
                    End
                Else
                    MessageBox.Show("Clave errónea", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPass.Text = ""
                    Me.Close()
                    Exit Sub
                End If

        End Select

    End Sub
End Class
