''' <summary>
''' Looks up per-store stock for a product and lists it in lvStocks, one row per store, when Enter
''' is pressed in the barcode, reference or description box. Each search clears the list, reads rows
''' from tpv_productos_tienda through DATOS_TABLA into losDATOS, and builds items with the columns
''' id, reference, barcode, name plus attributes, available stock and store. It then recolours the
''' list. Clicking a row copies its barcode into txtBarras, and double-click or btnEntradaAlb passes
''' that barcode to the owning Ventas or EntradaAlbaranes form and closes this one. A timer
''' separately writes the current time into tpv_log.
''' </summary>
Public Class Stocks
    Private FlagDetenerCarga As Boolean

    ''' <summary>
    ''' Doubles each backslash and each single quote so that typed text can sit inside the quoted
    ''' SQL literals built below; for example a\'b becomes a\\''b.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress
        Dim ObjProd As clsProductos

        ' Any runtime error, such as a database failure or a missing column, jumps to Err_ and
        ' shows its description and number, skipping the rest of the handler.
        On Error GoTo Err_

        ' The '$' key is swallowed, and the handler leaves without searching.
        If e.KeyChar = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If

        If e.KeyChar = Chr(13) Then
            lvStocks.Items.Clear()
            ' Rows come back ordered by store, so the list reads store by store for the scanned
            ' barcode.
            losDATOS = DATOS_TABLA("SELECT id, nombre, cantidad, tienda FROM tpv_productos_tienda WHERE ean13= '" & TextoSQL(txtBarras.Text) & "' ORDER BY tienda")

            If losDATOS.Tables(0).Rows.Count > 0 Then 'si el producto existe
                Dim Item As ListViewItem
                Dim Campo

                ' lblNombreArticulo is overwritten on every row, so after the loop it holds the
                ' name from the last store row.
                For Each Campo In losDATOS.Tables(0).Rows
                    lblNombreArticulo.Text = Campo.Item("nombre")   'escribe el nombre del articulo

                    ' The product object is built from the typed barcode rather than from the row,
                    ' so id, reference and name are the same on every row; only the stock and
                    ' store columns change per row.
                    ObjProd = New clsProductos(txtBarras.Text, 0, False)

                    Item = New ListViewItem
                    Item = New ListViewItem(ObjProd.Id)
                    Item.SubItems.Add(ObjProd.Referencia)
                    Item.SubItems.Add(txtBarras.Text)
                    Item.SubItems.Add(ObjProd.Nombre & " " & ObjProd.DescripAttr)
                    ' Available stock is asked for separately for each store, using the barcode,
                    ' an empty second argument and the row's store.
                    Item.SubItems.Add(STOCK_DISPONIBLE(ObjProd.EAN13, "", Campo.Item("tienda")))
                    Item.SubItems.Add(Campo.Item("tienda"))

                    lvStocks.Items.Add(Item)

                Next Campo
                ' Recolouring runs once, after all rows are added.
                colorearListView(lvStocks)

            Else 'si el producto no existe..
                lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            txtBarras.Focus()
            txtBarras.SelectAll()
        End If

        ObjProd = Nothing
        Exit Sub

Err_:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub Cantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            txtBarras.Focus()
            txtBarras.SelectAll()
        End If
    End Sub

    Private Sub lvStocks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvStocks.Click
        'cuando se hace click en un item de la lista, agarro el articulo
        If lvStocks.SelectedItems.Count > 0 AndAlso Not IsNothing(lvStocks.SelectedItems.Item(0).SubItems(2).Text) Then
            ' Copies the barcode column (index 2) into the barcode box. This does not search,
            ' because searching needs Enter in txtBarras.
            txtBarras.Text = lvStocks.SelectedItems.Item(0).SubItems(2).Text
        End If
    End Sub

    Private Sub lvstocks_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvStocks.ColumnClick, lvStocks.ColumnClick
        ' Assigning a new comparer for the clicked column makes the ListView re-sort. The rows
        ' change position, so the colouring is applied again.
        lvStocks.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(lvStocks)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Formats Now as 24-hour hours:minutes:seconds. The statement has no WHERE, so every row
        ' of tpv_log gets the same value.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub txtRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRef.KeyPress
        Dim ObjProd As clsProductos

        On Error GoTo Err_

        If e.KeyChar = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If

        If e.KeyChar = Chr(13) Then
            lvStocks.Items.Clear()
            ' The first step finds the distinct product ids that carry the typed reference. The
            ' second step lists the store rows for each id.
            Dim DATAS As DataSet = DATOS_TABLA("SELECT DISTINCT(id) FROM tpv_productos WHERE referencia= '" & TextoSQL(txtRef.Text) & "'")

            If DATAS.Tables(0).Rows.Count > 0 Then 'si el producto existe
                Dim Item As ListViewItem
                Dim Campo

                ' For example, a reference matching ids 7 and 9 with two stores each gives four
                ' rows, grouped by id in the order the first query returns them.
                For Each fila As DataRow In DATAS.Tables(0).Rows
                    Dim id As Integer = fila("id")

                    ' The id comes from an Integer read of the first query's row, so it is
                    ' concatenated without quotes.
                    losDATOS = DATOS_TABLA("SELECT ean13, nombre, cantidad, tienda FROM tpv_productos_tienda WHERE id= " & id & " ORDER BY tienda, nombre")

                    If losDATOS.Tables(0).Rows.Count > 0 Then

                        For Each Campo In losDATOS.Tables(0).Rows

                            lblNombreArticulo.Text = Campo.Item("nombre")

                            ObjProd = New clsProductos(Campo.Item("ean13"), 0, False)

                            Item = New ListViewItem
                            ' Column 0 is the id from the first query, and column 1 echoes the
                            ' typed reference instead of a value read from the product.
                            Item = New ListViewItem(id)
                            Item.SubItems.Add(txtRef.Text)
                            Item.SubItems.Add(Campo.Item("ean13"))
                            Item.SubItems.Add(ObjProd.Nombre & " " & ObjProd.DescripAttr)
                            Item.SubItems.Add(STOCK_DISPONIBLE(ObjProd.EAN13, "", Campo.Item("tienda")))
                            Item.SubItems.Add(Campo.Item("tienda"))

                            lvStocks.Items.Add(Item)

                        Next Campo
                    End If
                Next fila

                colorearListView(lvStocks)

            Else 'si el producto no existe..
                lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            txtRef.Focus()
            txtRef.SelectAll()
        End If
        ObjProd = Nothing
        Exit Sub

Err_:
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    Private Sub btnDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetener.Click
        FlagDetenerCarga = True
    End Sub

    Private Sub txtBarras_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarras.TextChanged

    End Sub

    Private Sub txtRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRef.TextChanged

    End Sub

    Private Sub txtDescrip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvStocks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvStocks.DoubleClick
        ' A hidden btnEntradaAlb marks picker mode for a sale. Owner must then be a Ventas form,
        ' or the DirectCast below fails and the error is not trapped here.
        If btnEntradaAlb.Visible = False AndAlso lvStocks.SelectedItems.Count > 0 Then   'si estoy en modo seleccion de producto
            ' Fills the sale form's barcode box and runs its barcode handler, just as if the code
            ' had been entered there.
            DirectCast(Owner, Ventas).TextBoxExt_00.Text = lvStocks.SelectedItems.Item(0).SubItems(2).Text   'inserto el codigo
            DirectCast(Owner, Ventas).Barras_Keypress() 'y lo mando
            Close() 'cierro el form
        End If
    End Sub

    Private Sub lvStocks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvStocks.SelectedIndexChanged

    End Sub

    Private Sub txtDescrip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescrip.KeyPress
        Dim ObjProd As clsProductos

        On Error GoTo Err_

        If e.KeyChar = Chr(13) Then
            Dim DESCR As String = txtDescrip.Text
            lvStocks.Items.Clear()
            ' The LIKE pattern matches the text anywhere in the name. Empty text gives '%%', which
            ' matches every row with a non-null name. No ORDER BY is given, so the row order is
            ' left to the database.
            losDATOS = DATOS_TABLA("SELECT id, nombre, ean13, cantidad, tienda FROM tpv_productos_tienda WHERE nombre LIKE '%" & TextoSQL(DESCR) & "%'")

            ' Unlike the barcode and reference searches, no match shows no message and simply
            ' leaves the list empty.
            If losDATOS.Tables(0).Rows.Count > 0 Then 'si el producto existe
                Dim Item As ListViewItem
                Dim Campo

                For Each Campo In losDATOS.Tables(0).Rows
                    lblNombreArticulo.Text = Campo.Item("nombre")   'escribe el nombre del articulo

                    ObjProd = New clsProductos(Campo.Item("ean13"), 0, False)

                    Item = New ListViewItem
                    Item = New ListViewItem(ObjProd.Id)
                    Item.SubItems.Add(ObjProd.Referencia)
                    Item.SubItems.Add(Campo.Item("ean13"))
                    Item.SubItems.Add(ObjProd.Nombre & " " & ObjProd.DescripAttr)
                    Item.SubItems.Add(STOCK_DISPONIBLE(ObjProd.EAN13, "", Campo.Item("tienda")))
                    Item.SubItems.Add(Campo.Item("tienda"))

                    lvStocks.Items.Add(Item)

                Next Campo
                colorearListView(lvStocks)
            End If

            txtDescrip.Focus()
            txtDescrip.SelectAll()
        End If
        ObjProd = Nothing
        Exit Sub

Err_:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub txtDescrip_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescrip.TextChanged

    End Sub

    Private Sub btnEntradaAlb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntradaAlb.Click
        ' The check looks at txtBarras, but the value sent is the barcode column of the selected
        ' row, which can differ if txtBarras was edited after the click.
        If txtBarras.Text = "" OrElse lvStocks.SelectedItems.Count = 0 Then
            MsgBox("Seleccione el producto de la lista", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Owner must be an EntradaAlbaranes form. Its Carga_Articulo is called only after the code
        ' is placed in TextBoxExt_02, so it reads the new value.
        DirectCast(Owner, EntradaAlbaranes).TextBoxExt_02.Text = lvStocks.SelectedItems.Item(0).SubItems(2).Text   'inserto el codigo
        DirectCast(Owner, EntradaAlbaranes).Carga_Articulo()    'y lo mando
        Close() 'cierro el form

    End Sub
End Class
