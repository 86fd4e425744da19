''' <summary>
''' Records stock received from suppliers for a shop. The user enters a supplier id, a delivery note
''' and an article barcode, and Enter moves focus from field to field. On the barcode field, Enter
''' loads the product into cProducto and fills its cost, price and margin boxes; Calcular_Importe
''' recomputes the tax and price boxes from those. btnAnyadirLinea then writes one movement row,
''' creates or updates the shop's stock row, updates the price if it was changed, and appends the
''' line to ListView1. btnVerTienda reloads ListView1 from the stored movements of the selected
''' shop.
''' </summary>
Public Class EntradaStock
    ''' <summary>
    ''' Row currently marked in ListView1. StateImageIndex 0 marks it, and SelectedIndexChanged sets
    ''' the previous row back to 1.
    ''' </summary>
    Private lwItemActual As ListViewItem
    ''' <summary>
    ''' Product last loaded by Carga_Articulo. It stays Nothing until then, and Calcular_Importe
    ''' checks for that before using it.
    ''' </summary>
    Dim cProducto As clsProductos

    Private Sub EntradaStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(5, 75)
        Me.Fecha.Value = Now()
        ' Fills cbTiendas. Both btnAnyadirLinea and btnVerTienda refuse to run while no shop is
        ' selected.
        Call CARGAR_CB_TIENDAS(cbTiendas)
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            ' A click with nothing selected throws an index error, which is shown in a message
            ' box. This handler does not reset the previously marked row.
            lwItemActual = ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorts ascending by the clicked column. colorearListView runs again because the row order
        ' has changed.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        Call colorearListView(ListView1)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' On the first selection lwItemActual is Nothing and is skipped. When the selection
            ' clears SelectedItems is empty, which throws, and the empty Catch ignores it.
            If lwItemActual IsNot Nothing Then lwItemActual.StateImageIndex = 1
            lwItemActual = ListView1.SelectedItems(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub btnProveedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProveedores.Click
        ' Opens the supplier form as an owned form, on tab 1 with selector 2, loads its suppliers
        ' and shows its btnEntradaStock button.
        Dim f As New Proveedores()
        Me.AddOwnedForm(f)
        f.TabControlAdv1.SelectedIndex = 1
        f.cbSelector.SelectedIndex = 2
        f.Cargar_Proveedores()
        f.btnEntradaStock.Visible = True
        f.Show()
    End Sub

    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        ' Enter moves focus to the delivery note field. Handled stops the key from being processed
        ' further.
        If e.KeyChar = ChrW(Keys.Return) Then
            TextBoxExt_01.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxExt_00_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.Leave
        If TextBoxExt_00.Text <> "" Then
            ' Non-numeric text or values beyond the Integer range, which twelve digits can reach,
            ' leave the supplier name unset.
            Dim idProveedor As Integer
            If Integer.TryParse(TextBoxExt_00.Text, idProveedor) Then
                lblNombreProveedor.Text = NOMBRE_PROVEEDOR(idProveedor)
            End If
        End If
    End Sub

    Private Sub TextBoxExt_00_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.TextChanged
        ' Any edit resets the supplier name to "...". The name is filled again only when the field
        ' is left holding a parseable id.
        lblNombreProveedor.Text = "..."
    End Sub

    Private Sub TextBoxExt_01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_01.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            TextBoxExt_02.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxExt_02_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_02.KeyPress
        ' A typed "$" is discarded by replacing it with a null character.
        If e.KeyChar = "$" Then
            e.KeyChar = vbNullChar
            Exit Sub
        End If

        If e.KeyChar = ChrW(Keys.Return) Then
            ' Focus moves to the quantity box before the article is loaded. With ckEntradaDirecta
            ' checked, Carga_Articulo moves focus back to the barcode field.
            CurrencyTextBox_06.Focus()
            CurrencyTextBox_06.SelectAll()
            Call Carga_Articulo()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Declared Friend, so other code in the assembly can call it, not only the Enter handler. It
    ''' loads the product for the barcode, fills the stock, cost and price boxes, derives the
    ''' margin, and defaults the quantity to 1.
    ''' </summary>
    Friend Sub Carga_Articulo()
        If ES_ATTR_CORRECTO(TextBoxExt_02.Text, False) = True Then
            cProducto = New clsProductos(TextBoxExt_02.Text, 0, False)

            lblNombreArticulo.Text = cProducto.Nombre
            CurrencyTextBox_03.DecimalValue = cProducto.Cantidad
            CurrencyTextBox_04.DecimalValue = cProducto.Coste
            CurrencyTextBox_05.DecimalValue = cProducto.Precio
            ' The new sale price starts equal to the current price. btnAnyadirLinea compares _05
            ' with _12 to decide whether to call Modificar_Precio.
            CurrencyTextBox_12.DecimalValue = cProducto.Precio

            ' Both values must be nonzero, or the division below would be by zero. Otherwise
            ' PercentTextBox_01 is reset to 0.
            If CurrencyTextBox_04.DecimalValue <> 0 And CurrencyTextBox_05.DecimalValue <> 0 Then
                ' The stored price is treated as tax-inclusive and divided by 1 + TxcIva/100. For
                ' example, price 12.10 with TxcIva 21 gives 10; with cost 8, m is 2 and the margin
                ' is 2*100/8 = 25%.
                Dim iva As Double = Convert.ToDouble(CurrencyTextBox_05.DecimalValue) / (1 + cProducto.TxcIva / 100)
                Dim m As Double = iva - Convert.ToDouble(CurrencyTextBox_04.DecimalValue)

                PercentTextBox_01.PercentValue = (m * 100) / Convert.ToDouble(CurrencyTextBox_04.DecimalValue)
            Else
                PercentTextBox_01.PercentValue = 0
            End If
            ' Copies the margin into PercentTextBox_03. Its TextChanged event also triggers
            ' Calcular_Importe.
            PercentTextBox_03.PercentValue = PercentTextBox_01.PercentValue

            CurrencyTextBox_08.DecimalValue = cProducto.Coste
            ' Setting _08 to the cost raises TextChanged only if the text actually changed. The
            ' explicit call makes the totals recalculate even when it did not.
            Call Calcular_Importe()
            CurrencyTextBox_06.DecimalValue = 1

            ' In direct-entry mode the line is added at once. DoEvents lets pending UI messages
            ' run, and focus returns to the barcode field ready for the next scan.
            If ckEntradaDirecta.Checked Then
                btnAnyadirLinea.PerformClick()
                Application.DoEvents()
                TextBoxExt_02.Focus()
                TextBoxExt_02.SelectAll()
            End If

        Else
            TextBoxExt_02.Focus()
            TextBoxExt_02.SelectAll()
            ' "..." is the marker that btnAnyadirLinea treats as no article loaded. Resetting _12
            ' clears the price left from the previous article.
            lblNombreArticulo.Text = "..."
            CurrencyTextBox_12.DecimalValue = 0
        End If
    End Sub

    Private Sub Calcular_Importe()
        If cProducto Is Nothing Then Exit Sub
        ' Sets _09 to the tax and surcharge on the cost. For example, cost 10 with TxcIva 21 and
        ' TxcRE 5.2 gives 2.10 + 0.52 = 2.62.
        CurrencyTextBox_09.DecimalValue = Convert.ToDouble(CurrencyTextBox_08.DecimalValue) * (cProducto.TxcIva / 100) + Convert.ToDouble(CurrencyTextBox_08.DecimalValue) * (cProducto.TxcRE / 100)
        ' Sets _10 to the cost plus the margin. For example, cost 8 with a 25% margin gives 10.
        CurrencyTextBox_10.DecimalValue = Convert.ToDouble(CurrencyTextBox_08.DecimalValue) + Convert.ToDouble(CurrencyTextBox_08.DecimalValue) * (PercentTextBox_03.PercentValue / 100)
        ' When both the computed price and the new price are zero, the new price falls back to the
        ' current price in _05.
        If CurrencyTextBox_10.DecimalValue = 0 And CurrencyTextBox_12.DecimalValue = 0 Then
            CurrencyTextBox_12.DecimalValue = CurrencyTextBox_05.DecimalValue
        End If
    End Sub

    Private Sub TextBoxExt_02_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_02.TextChanged
        lblNombreArticulo.Text = "..."
    End Sub

    Private Sub btnArticulos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArticulos.Click
        Dim f As New Productos
        Me.AddOwnedForm(f)
        f.TabControl.SelectedIndex = 1
        f.btnEntradaStock.Visible = True
        f.Show()
    End Sub

    Private Sub CurrencyTextBox_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Return) Then
            CurrencyTextBox_06.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the quantity box, CurrencyTextBox_06. Enter moves focus to the new price box.
    ''' </summary>
    Private Sub CurrencyTextBox_01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CurrencyTextBox_06.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            CurrencyTextBox_12.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A change to either the cost or the margin recomputes the derived amounts.
    ''' </summary>
    Private Sub CurrencyTextBox_08_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_08.TextChanged, PercentTextBox_03.TextChanged
        Call Calcular_Importe()
    End Sub

    Private Sub CurrencyTextBox_10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_10.TextChanged

    End Sub

    ''' <summary>
    ''' Prepares text for a quoted MySQL literal by doubling each backslash and each single quote.
    ''' For example, O'Neil\ becomes O''Neil\\. A Nothing argument gives "".
    ''' </summary>
    Private Function TextoSQL(ByVal texto As String) As String
        If texto Is Nothing Then Return ""
        Return texto.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub btnAnyadirLinea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnyadirLinea.Click
        ' Any runtime error below jumps to L0, including a database failure or Integer.Parse on
        ' non-numeric supplier text. Steps already executed are not undone, so a movement row
        ' inserted before a later failure remains.
        On Error GoTo L0

        'TEST LINEAS PEDIDO
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' "..." means Carga_Articulo did not load a valid article.
        If lblNombreArticulo.Text = "..." Then
            MessageBox.Show("Seleccione articulo", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If TextBoxExt_00.Text = "" Then
            ' An empty supplier id becomes "0", so Integer.Parse succeeds and the row is stored
            ' with IdProveedor 0.
            TextBoxExt_00.Text = 0
        End If

        Call COMPROBAR_CONEXION()

        ' A separate instance of the product, read again for the barcode. It supplies Categoria
        ' and Modificar_Precio.
        Dim c As New clsProductos(TextBoxExt_02.Text, 0, False)
        Dim l As ListViewItem

        ' Builds a MySQL INSERT ... SET statement. Text goes through TextoSQL, amounts through
        ' MySqlNumero, and the date through FechaMySQL.
        With dbCommand
            .CommandText = "INSERT INTO tpv_mov_entrada SET IdProveedor=" & Integer.Parse(TextBoxExt_00.Text) & _
            ",Proveedor='" & TextoSQL(lblNombreProveedor.Text) & "'" & _
            ",Albaran='" & TextoSQL(TextBoxExt_01.Text) & "'" & _
            ",FechaEntrada='" & FechaMySQL(Fecha.Value.Date) & "'" & _
            ",ImporteAlbaran=" & MySqlNumero(CurrencyTextBox_00.DecimalValue) & _
            ",IVAalbaran=" & MySqlNumero(CurrencyTextBox_01.DecimalValue) & _
            ",TotalAlbaran=" & MySqlNumero(CurrencyTextBox_02.DecimalValue) & _
            ",CodBarras='" & TextoSQL(TextBoxExt_02.Text) & "'" & _
            ",Producto='" & TextoSQL(lblNombreArticulo.Text) & "'" & _
            ",Coste=" & MySqlNumero(CurrencyTextBox_08.DecimalValue) & _
            ",Cantidad=" & MySqlNumero(CurrencyTextBox_06.DecimalValue) & _
            ",PVP=" & MySqlNumero(CurrencyTextBox_12.DecimalValue) & _
            ",Tienda='" & TextoSQL(cbTiendas.Text) & "'"
        End With

        dbCommand.ExecuteNonQuery()

        ':::ACTUALIZAR STOCK ACTUAL SI NO EXISTE LO CREA
        Dim dsSet As New DataSet
        ' Reads the shop's existing stock row for this barcode and shop.
        dsSet = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & TextoSQL(TextBoxExt_02.Text) & "' AND tienda= '" & TextoSQL(cbTiendas.Text) & "'")

        ' With no row yet, a new one is created whose quantity is the received quantity.
        If dsSet.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & ID_PRODUCTO(TextBoxExt_02.Text) & _
            ",ean13='" & TextoSQL(TextBoxExt_02.Text) & "'" & _
            ",nombre='" & TextoSQL(lblNombreArticulo.Text) & "'" & _
            ",cantidad=" & MySqlNumero(CurrencyTextBox_06.DecimalValue) & _
            ",categoria=" & c.Categoria & _
            ",tienda='" & TextoSQL(cbTiendas.Text) & "'"
            dbCommand.ExecuteNonQuery()

        Else
            With dsSet.Tables(0).Rows(0)
                Dim i As Integer = CInt(.Item("cantidad"))
                ' Passes the received quantity negated and converted with CInt. For example, 5
                ' received is passed as -5, and fractional quantities are rounded by CInt.
                Call ACTUALIZAR_STOCK(TextBoxExt_02.Text, CInt(-CurrencyTextBox_06.DecimalValue), False, cbTiendas.Text)
            End With
        End If
        dsSet = Nothing

        ':::ACTUALIZAR PVP SI HAY VARIACION
        If CurrencyTextBox_05.DecimalValue <> CurrencyTextBox_12.DecimalValue Then
            c.Modificar_Precio(CurrencyTextBox_12.DecimalValue)
        End If

        l = New ListViewItem()
        ' Builds the row in the same column order btnVerTienda uses: supplier id, supplier name,
        ' note, date, the three note amounts, barcode, product, cost, quantity, price and shop.
        l = New ListViewItem(TextBoxExt_00.Text)
        l.SubItems.Add(lblNombreProveedor.Text)
        l.SubItems.Add(TextBoxExt_01.Text)
        l.SubItems.Add(CStr(Fecha.Value.Date))
        l.SubItems.Add(CStr(CurrencyTextBox_00.DecimalValue))
        l.SubItems.Add(CStr(CurrencyTextBox_01.DecimalValue))
        l.SubItems.Add(CStr(CurrencyTextBox_02.DecimalValue))
        l.SubItems.Add(TextBoxExt_02.Text)
        l.SubItems.Add(lblNombreArticulo.Text)
        l.SubItems.Add(CStr(CurrencyTextBox_08.DecimalValue))
        l.SubItems.Add(CStr(CurrencyTextBox_06.DecimalValue))
        l.SubItems.Add(CStr(CurrencyTextBox_12.DecimalValue))
        l.SubItems.Add(cbTiendas.Text)
        ListView1.Items.Add(l)

        Call colorearListView(ListView1)

        c = Nothing

        Exit Sub

L0:
        ' Shows the error description and number. c is released on this path too.
        MessageBox.Show(Err.Description & " " & Err.Number, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        c = Nothing
    End Sub

    Private Sub CurrencyTextBox_01_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_01.GotFocus
        If CurrencyTextBox_01.DecimalValue = 0 Then
            ' When left at zero, the VAT amount defaults to 21% of the note amount. For example,
            ' 100 gives 21.
            CurrencyTextBox_01.DecimalValue = Convert.ToDouble(CurrencyTextBox_00.DecimalValue) * 0.21
        End If
    End Sub

    Private Sub CurrencyTextBox_02_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_02.GotFocus
        If CurrencyTextBox_02.DecimalValue = 0 Then
            ' When left at zero, the total defaults to the note amount plus the VAT amount.
            CurrencyTextBox_02.DecimalValue = CurrencyTextBox_00.DecimalValue + CurrencyTextBox_01.DecimalValue
        End If
    End Sub

    Private Sub CurrencyTextBox_02_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_02.TextChanged

    End Sub

    Private Sub btnVerTienda_Click(sender As System.Object, e As System.EventArgs) Handles btnVerTienda.Click
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Clears the list first, so only the selected shop's movements are shown, newest first.
        ListView1.Items.Clear()

        Dim dsSet As DataSet = DATOS_TABLA("SELECT * FROM tpv_mov_entrada WHERE Tienda= '" & TextoSQL(cbTiendas.Text) & "' ORDER BY FechaEntrada DESC")
        Dim l As ListViewItem

        If dsSet.Tables(0).Rows.Count > 0 Then
            For Each dataR As Object In dsSet.Tables(0).Rows
                l = New ListViewItem()
                ' Fills the columns in the same order as the lines added by btnAnyadirLinea, so
                ' sorting and colouring treat both kinds of row alike.
                l = New ListViewItem(dataR("IdProveedor").ToString)
                l.SubItems.Add(dataR("Proveedor"))
                l.SubItems.Add(dataR("Albaran"))
                l.SubItems.Add(dataR("Fechaentrada"))
                l.SubItems.Add(dataR("ImporteAlbaran"))
                l.SubItems.Add(dataR("IVAalbaran"))
                l.SubItems.Add(dataR("TotalAlbaran"))

                l.SubItems.Add(dataR("CodBarras"))
                l.SubItems.Add(dataR("Producto"))
                l.SubItems.Add(dataR("Coste"))
                l.SubItems.Add(dataR("Cantidad"))
                l.SubItems.Add(dataR("PVP"))
                l.SubItems.Add(dataR("Tienda"))
                ListView1.Items.Add(l)
            Next
        End If
        dsSet = Nothing
        ' Re-colours the list once, after all rows have been added.
        Call colorearListView(ListView1)
    End Sub

    Friend Sub Limpiar_pantalla()

    End Sub
End Class
