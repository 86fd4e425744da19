''' <summary>
''' Records a seller's clock-in or clock-out for the current store. On load, the form fills a list
''' with the sellers of store nTienda and starts showing the time and date, which a timer keeps
''' refreshing. Clicking a seller puts that name into lVendedor. The Entrada and Salida buttons then
''' insert one row with type 'E' or 'S' through the shared dbCommand, stop the timer and close the
''' form.
''' </summary>
Public Class RegistroIO
    Dim lwItemActual As ListViewItem
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Refrescar_Fecha()
    End Sub

    Private Sub Refrescar_Fecha()
        ' The 24-hour "HH:mm" format always gives two-digit fields, so the button handlers can
        ' take the first and last two characters as hour and minute; for example, 09:05 gives hour
        ' 9 and minute 5.
        lHora.Text = Format(DateTime.Now, "HH:mm")
        lFecha.Text = Microsoft.VisualBasic.Now.Date.ToLongDateString
    End Sub

    Private Sub RegistroIO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rsVendedores As DataSet
        Dim i As DataRow
        Dim lvw As ListViewItem


        Refrescar_Fecha()

        ListView1.Items.Clear()
        ' Each seller's Descripcion becomes one list item, and that text is later stored as the
        ' name.
        rsVendedores = DATOS_TABLA("SELECT Descripcion FROM tpv_vendedores WHERE tienda= '" & nTienda & "'")

        If rsVendedores.Tables(0).Rows.Count > 0 Then
            For Each i In rsVendedores.Tables(0).Rows
                lvw = New ListViewItem()
                lvw = New ListViewItem(i("Descripcion").ToString)
                ListView1.Items.Add(lvw)
            Next
        End If
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        lVendedor.Text = ListView1.SelectedItems(0).Text
    End Sub
    Private Sub btnEntrada_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEntrada.ClickButtonArea
        ' Until a seller is clicked, the label still holds this prompt text, so the insert is
        ' refused.
        If lVendedor.Text = "seleccione vendedor" Then
            MessageBox.Show("seleccione vendedor", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The ? placeholders are positional, so the AddWithValue calls must stay in the same order
        ' as they appear in this SQL.
        dbCommand.CommandText = "INSERT INTO tpv_entradassalidas" & " SET nombre=?,hora= ?,minuto= ?,fecha=?,tipo='" & "E" & "',tienda=?"
        dbCommand.Parameters.Clear()
        Try
            dbCommand.Parameters.AddWithValue("nombre", lVendedor.Text)
            dbCommand.Parameters.AddWithValue("hora", CInt(Microsoft.VisualBasic.Left(lHora.Text, 2)))
            dbCommand.Parameters.AddWithValue("minuto", CInt(Microsoft.VisualBasic.Right(lHora.Text, 2)))
            dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(lFecha.Text))
            dbCommand.Parameters.AddWithValue("tienda", nTienda)
            dbCommand.ExecuteNonQuery()
        Finally
            ' Clearing again in Finally means no parameters stay on the shared command, even if
            ' the insert throws.
            dbCommand.Parameters.Clear()
        End Try
        Timer1.Enabled = False
        Me.Close()
    End Sub

    Private Sub btnSalida_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSalida.ClickButtonArea
        If lVendedor.Text = "seleccione vendedor" Then
            MessageBox.Show("seleccione vendedor", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' This matches the entry handler except that the type is fixed as 'S'.
        dbCommand.CommandText = "INSERT INTO tpv_entradassalidas" & " SET nombre=?,hora= ?,minuto= ?,fecha=?,tipo='" & "S" & "',tienda=?"
        dbCommand.Parameters.Clear()
        Try
            dbCommand.Parameters.AddWithValue("nombre", lVendedor.Text)
            dbCommand.Parameters.AddWithValue("hora", CInt(Microsoft.VisualBasic.Left(lHora.Text, 2)))
            dbCommand.Parameters.AddWithValue("minuto", CInt(Microsoft.VisualBasic.Right(lHora.Text, 2)))
            dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(lFecha.Text))
            dbCommand.Parameters.AddWithValue("tienda", nTienda)
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try
        Timer1.Enabled = False
        Me.Close()

    End Sub

End Class
