Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With both the note box and the list empty, a click only fills cbAlbaranes with the distinct
    ''' note numbers of shop nTienda and drops it open. A later click, after a pick or with text
    ''' typed, loads that note's lines into ListView1 and totals them.
    ''' </summary>
    Private Sub btnVerAlbaran_Click(sender As System.Object, e As System.EventArgs) Handles btnVerAlbaran.Click
        If TextBoxExt_01.Text = "" And cbAlbaranes.SelectedIndex = -1 Then
            Dim oData_set As DataSet = DATOS_TABLA("SELECT DISTINCT(albaran) " & _
                                                   "FROM tpv_albaranes " & _
                                                   "WHERE tienda= '" & nTienda & "'")
            If oData_set.Tables(0).Rows.Count > 0 Then
                cbAlbaranes.Items.Clear()
                cbAlbaranes.Text = "cargando albaranes ..."
                cbAlbaranes.Visible = True
                ' When the query returns no rows, the old items are kept.
                For Each Row As Object In oData_set.Tables(0).Rows
                    cbAlbaranes.Items.Add(Row("albaran"))
                Next
            End If
            cbAlbaranes.Text = ""
            cbAlbaranes.Focus()
            cbAlbaranes.DroppedDown = True
            Exit Sub
        Else
            ' A picked item overwrites any typed text. The list is then hidden and reset, so the
            ' next empty click rebuilds it.
            If cbAlbaranes.SelectedIndex <> -1 Then TextBoxExt_01.Text = cbAlbaranes.SelectedItem
            cbAlbaranes.Visible = False
            cbAlbaranes.SelectedIndex = -1
        End If
        ListView1.Visible = False
        Application.DoEvents()

        Dim nRows As Integer = 1
        Dim total_coste As Double
        Dim total_pvp As Double
        Dim total_cantidad As Integer
        ListView1.Items.Clear()
        ' Backslashes and single quotes are doubled so the note number stays inside the MySQL
        ' string literal.
        Dim sAlbaran As String = Replace(Replace(TextBoxExt_01.Text, "\", "\\"), "'", "''")
        ' Newest fecha first, so item 0 is the most recent line and supplies the header fields
        ' below.
        Dim oDataSet As DataSet = DATOS_TABLA("SELECT * FROM tpv_albaranes WHERE albaran= '" & sAlbaran & "' ORDER BY fecha DESC")
        If oDataSet.Tables(0).Rows.Count > 0 Then
            For Each Row As Object In oDataSet.Tables(0).Rows
                Dim Item As New ListViewItem
                Item = New ListViewItem(Row("proveedor").ToString)
                Item.SubItems.Add(Row("albaran"))
                Item.SubItems.Add(Row("fecha"))
                Item.SubItems.Add(Row("tienda"))
                Item.SubItems.Add(Row("ean13"))
                Item.SubItems.Add(Row("referencia"))
                Item.SubItems.Add(Row("nombre"))
                Item.SubItems.Add(Format(Row("coste"), Formato3))
                Item.SubItems.Add(Format(Row("pvp"), Formato3))
                Item.SubItems.Add(Row("tipoiva"))
                Item.SubItems.Add(NOMBRE_CATEGORIA(Row("categoria")))
                Item.SubItems.Add(Row("cantidad"))
                Item.SubItems.Add(Row("color"))
                Item.SubItems.Add(Row("talla"))
                Item.SubItems.Add(Row("titulo"))
                Item.SubItems.Add(Row("descripcion_corta"))
                Item.SubItems.Add(Row("descripcion"))
                Item.SubItems.Add(Row("etiquetas"))
                Item.SubItems.Add(Row("meta_titulo"))
                Item.SubItems.Add(Row("meta_descripcion"))
                Item.SubItems.Add(Row("fotos"))
                Item.SubItems.Add(Row("gradonicotina"))
                Item.SubItems.Add(Row("pgvg"))
                Item.SubItems.Add(Row("tamanyo"))
                Item.SubItems.Add(Row("sabor"))
                Item.SubItems.Add(NOMBRE_MARCA(Row("marca")))
                ListView1.Items.Add(Item)

                ' Each line total is turned into Formato3 text and converted back before it is
                ' added. For example, coste 2.5 with cantidad 4 adds 10.
                total_coste = total_coste + Format(Row("coste") * Row("cantidad"), Formato3)
                total_pvp = total_pvp + Format(Row("pvp") * Row("cantidad"), Formato3)
                total_cantidad = total_cantidad + Row("cantidad")
                ' While loading, lblTotales shows a running row count. DoEvents lets it repaint.
                lblTotales.Text = nRows
                Application.DoEvents()
                nRows += 1
            Next
            TextBoxExt_00.Text = ListView1.Items(0).Text
            Dim codigo As Integer
            ' The supplier name is set only when the code parses as an integer.
            If Integer.TryParse(TextBoxExt_00.Text, codigo) Then lblNombreProveedor.Text = NOMBRE_PROVEEDOR(codigo)
            Fecha.Value = ListView1.Items(0).SubItems(2).Text
            ' IndexOf returns -1 when the shop is not listed, which leaves no shop selected.
            cbTiendas.SelectedIndex = cbTiendas.Items.IndexOf(ListView1.Items(0).SubItems(3).Text)
            lblTotales.Text = "Total PVP: " & Format(total_pvp, Formato2mil) & " €   ||   Total coste: " & Format(total_coste, Formato2mil) & " €   ||   " & total_cantidad & " productos."
        End If
        oDataSet = Nothing

        ' This runs even when no rows matched, so the empty list is still shown again.
        colorearListView(ListView1)
        ListView1.Visible = True
    End Sub

End Class
