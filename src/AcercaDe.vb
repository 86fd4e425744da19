''' <summary>
''' Shows the application version when the form loads and closes the form when Aceptar is clicked.
''' </summary>
Public Class AcercaDe

    Private Sub AcercaDe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = "Versión " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub

End Class
