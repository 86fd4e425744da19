Imports System.Drawing.Drawing2D
Public Class Login

    Dim cUsuario As clsUsuarios

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        ' cUsuario is set only by cbUsuarios_SelectedIndexChanged, so this also stops a login when
        ' no item was ever selected.
        If cbUsuarios.Text = "" OrElse IsNothing(cUsuario) Then
            MessageBox.Show("Seleccione un usuario", "Usuarios", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' On a match, the user's Id and Tipo go into IdUsuario and TipoUsuario before closing; a
        ' mismatch only clears the box for another try.
        If PasswordTextBox.Text = cUsuario.Password Then
            IdUsuario = cUsuario.Id
            TipoUsuario = cUsuario.Tipo
            cUsuario = Nothing
            Me.Close()
        Else
            MessageBox.Show("Contraseña de acceso incorrecta", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PasswordTextBox.Text = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' End stops the whole application, not just this form.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        End

    End Sub

    Private Sub Login_Load(sender As Object, e As EventArgs) Handles Me.Load
        CARGAR_USUARIOS(cbUsuarios)
        ' With exactly two items, index 1 is picked, which raises SelectedIndexChanged and builds
        ' cUsuario.
        If cbUsuarios.Items.Count = 2 Then
            cbUsuarios.SelectedIndex = 1
            OK.Focus()
        End If
    End Sub

    Private Sub cbUsuarios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUsuarios.SelectedIndexChanged
        ' The user is rebuilt from the selected text on each change, so OK_Click always checks the
        ' current selection.
        cUsuario = New clsUsuarios(0, cbUsuarios.Text, False)
    End Sub
End Class
