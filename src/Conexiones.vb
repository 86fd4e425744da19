' Looks up the active licences for a licence number and, when several client rows match, lets the
' user pick one in a modal dialog. The choice is left in ValorDevuelto, which is emptied when the
' dialog is skipped.
Imports System.Data.Odbc
Public Class Conexiones

    ''' <summary>
    ''' End terminates the whole application, not just this dialog.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        End
    End Sub

    Friend Sub Cargar(NumLic As String)
        Dim dtsConexion As New DataSet
        Dim DtaConexiones As OdbcDataAdapter
        Dim Conexion_ As OdbcConnection


        Conexion_ = New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};" & _
                                     "Server=" & IPServidor & ";Port=3306;" & _
                                     "Database=alritor_control;" & _
                                     "User=alritor_ucontro;" & _
                                     "Password=YOUR_DB_PASSWORD;Option=3;")

        Conexion_.Open()

        DtaConexiones = New OdbcDataAdapter("SELECT cliente FROM lorrorex_licencias WHERE num_licencia= ? AND activa=1", Conexion_)
        ' ODBC binds the "?" placeholders by position, so the parameter name is not used for
        ' matching; Nothing is sent as an empty string.
        DtaConexiones.SelectCommand.Parameters.AddWithValue("num_licencia", If(NumLic, ""))
        DtaConexiones.Fill(dtsConexion)

        ' With zero or one matching row no choice is offered and ValorDevuelto becomes empty.
        If dtsConexion.Tables(0).Rows.Count > 1 Then
            For Each FilaConexiones In dtsConexion.Tables(0).Rows
                cbConexion.Items.Add(FilaConexiones("cliente"))
            Next
            ' Blocks until btnConectar closes the form after storing the selection.
            Me.ShowDialog()
        Else
            ValorDevuelto = ""
        End If

        dtsConexion = Nothing
        Conexion_.Close()

    End Sub

    Private Sub btnConectar_Click(sender As Object, e As EventArgs) Handles btnConectar.Click
        ' An empty selection keeps the dialog open.
        If cbConexion.Text = "" Then
            MessageBox.Show("Seleccione conexión", "Falta conexión", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ValorDevuelto = cbConexion.Text
        Me.Close()
    End Sub
End Class
