''' <summary>
''' Maintains one store's stock list in a checkbox ListView: rows are loaded by barcode, by
''' reference, by name fragment or as the whole store, then edited one quantity at a time or deleted
''' in bulk. Every loader fills the same seven columns (blank, id, reference, EAN13, description,
''' stock, photo mark), and the edit and delete code read the quantity at index 5 and the EAN13 at
''' index 3, so column order is a contract between methods. The selected store's text keys every
''' query. FlagDetenerCarga links the stop button to the long loops, which call Application.DoEvents
''' so that click can run mid-load.
''' </summary>
Public Class Inventario_Sel

    ''' <summary>
    ''' Set only by btnDetener_Click. Read and reset to False by the loops in Cargar_datos and
    ''' txtDescrip_KeyPress, and also cleared before each new load so an earlier click cannot abort
    ''' it.
    ''' </summary>
    Private FlagDetenerCarga As Boolean

    ''' <summary>
    ''' Doubles every backslash and every single quote so the value can sit inside a single-quoted
    ''' SQL literal, e.g. O'Hara\1 becomes O''Hara\\1. Neither replacement creates the other's
    ''' character, so their order does not matter.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' If nTienda is not among the loaded items, IndexOf returns -1 and no store is selected, so
    ''' the search handlers stop at their "Seleccione tienda" warning until the user picks one.
    ''' </summary>
    Private Sub Inventario_Sel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CARGAR_CB_TIENDAS(Me.cbTiendas)
        Me.cbTiendas.SelectedIndex = Me.cbTiendas.Items.IndexOf(nTienda)

        COMPROBAR_CONEXION()

    End Sub

    ''' <summary>
    ''' Enter looks up a single product by barcode and replaces the whole list with that one row.
    ''' Any runtime error jumps to ERROR_ and is shown with its number.
    ''' </summary>
    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress

        On Error GoTo ERROR_

        Dim oArticulo As clsProductos

        ' Setting KeyChar to Chr(0) swallows the keystroke, so a "$" never reaches the text box.
        If e.KeyChar = "$" Then
            e.KeyChar = Chr(0)
            Exit Sub
        End If

        'Consultar artículo
        If e.KeyChar = Chr(13) Then

            If Me.cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The barcode text is passed as typed. ProductosExistente then decides between showing
            ' the row and the INEXISTENTE path.
            oArticulo = New clsProductos(Me.txtBarras.Text, 0, False)

            'El artículo existe
            If oArticulo.ProductosExistente = True Then

                Me.lvInventario.Items.Clear()

                Me.lblNombreArticulo.Text = oArticulo.Nombre

                ' Create the ListViewItem object and add an ID
                Dim lvInv As New ListViewItem

                ' Add the text for the columns, including
                ' the ID you entered.
                lvInv = New ListViewItem("")
                ' Same column order as Cargar_datos: id, reference, EAN13, description, stock. The
                ' stock here comes from STOCK_DISPONIBLE for the selected store rather than from a
                ' table column.
                lvInv.SubItems.Add(oArticulo.Id)
                lvInv.SubItems.Add(oArticulo.Referencia)
                lvInv.SubItems.Add(oArticulo.EAN13)
                lvInv.SubItems.Add(oArticulo.Nombre & " " & oArticulo.DescripAttr & " (" & oArticulo.CategoriaNombre & ")")
                lvInv.SubItems.Add(STOCK_DISPONIBLE(oArticulo.EAN13, "", Me.cbTiendas.Text))

                ' Dir returns an empty string when no file matches, so "x" marks a .jpg in the
                ' fixed image folder. Here the file name is the typed text, not oArticulo.EAN13.
                If Dir("C:\EvvoLin\LorroRex\Imagenes\" & Me.txtBarras.Text & ".jpg") <> "" Then
                    lvInv.SubItems.Add("x")
                Else
                    lvInv.SubItems.Add(" ")
                End If

                Me.lvInventario.Items.Add(lvInv)

                Me.txtBarras.Focus()
                Me.txtBarras.SelectAll()
            Else
                Me.lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtBarras.Focus()
                Me.txtBarras.SelectAll()
            End If
        End If

        oArticulo = Nothing

        Exit Sub
ERROR_:
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler. Enter sends focus
    ''' back to the barcode box with its text selected for the next scan.
    ''' </summary>
    Private Sub Cantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Me.txtBarras.Focus()
            Me.txtBarras.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every checked row's product from the selected store after a Yes/No confirmation. Any
    ''' answer other than No proceeds.
    ''' </summary>
    Private Sub btnBorrarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarProducto.Click

        'Borrar artículo

        On Error GoTo ERROR_

        Dim i As Integer

        If MessageBox.Show("¿Está seguro que desea borrar estos productos de la tienda " & Me.cbTiendas.Text & "?", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Iterates by index because items are not removed inside the loop. The list is cleared
        ' only once all deletes have run.
        For i = 0 To Me.lvInventario.Items.Count - 1
            If Me.lvInventario.Items(i).Checked Then
                'Delete from tabla productos_tienda
                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE tienda= ? AND ean13= ?"
                ' dbCommand is shared with other code, so parameters are cleared before and after
                ' use. The ? placeholders are filled in the order the values are added, tienda
                ' first and then ean13.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@tienda", Me.cbTiendas.Text)
                ' Index 3 is the EAN13 column in every loader.
                dbCommand.Parameters.AddWithValue("@ean13", Me.lvInventario.Items(i).SubItems(3).Text)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            End If
        Next

        ' Unchecked rows are cleared too, so the user must reload to see what remains.
        Me.lvInventario.Items.Clear()

        Me.lblNumerador.Text = "Eliminado ..."

        Application.DoEvents()

        Exit Sub
ERROR_:
        ' Clearing here keeps the parameters of a failed delete from staying attached to the
        ' shared command.
        dbCommand.Parameters.Clear()
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    Private Sub btnVerTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerTienda.Click
        ' Resets any stop request left over from a click made while nothing was loading.
        Me.FlagDetenerCarga = False
        Me.Cargar_datos()
    End Sub

    ''' <summary>
    ''' Loads every product of the selected store, ordered by name, one row per result row. Each row
    ''' yields to the message loop so the stop button can end the load early.
    ''' </summary>
    Private Sub Cargar_datos()

        Dim i As Integer

        On Error GoTo ERROR_

        ' The single-product fields are reset because the list is about to show the whole store.
        Me.txtBarras.Text = ""
        Me.lblNombreArticulo.Text = "..."

        If Me.cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.lblNumerador.Text = "Cargando ..."
        Application.DoEvents()

        ' Disabled while loading because DoEvents could otherwise let a second click start a
        ' nested load into the same list. Every exit path below re-enables it.
        Me.btnVerTienda.Enabled = False
        Me.lvInventario.Items.Clear()

        'Obtenemos todos los artículos de la tienda seleccionada
        Dim dsDatos As DataSet = DATOS_TABLA("" & _
                               "SELECT PT.ean13 AS EAN13, " & _
                               "PT.id AS ID, " & _
                               "CAT.nombre AS NOMBRE_CAT, " & _
                               "P.referencia AS REF, " & _
                               "PT.nombre AS NOMBRE_PROD, " & _
                               "ATR.descripcion AS ATRIBUTOS, " & _
                               "P.prestashop AS ES_PRESTA, " & _
                               "PT.cantidad AS CANT_PROD, " & _
                               "ATR.id_stock_prestashop AS ID_STOCK " & _
                               "FROM tpv_productos_tienda PT " & _
                               "LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id " & _
                               "LEFT JOIN tpv_productos P ON PT.id = P.id " & _
                               "LEFT JOIN tpv_productos_atributos ATR ON PT.ean13 = ATR.ean13 " & _
                               "WHERE PT.tienda= '" & TextoSQL(Me.cbTiendas.Text) & _
                               "' ORDER BY PT.nombre")

        Dim DR As DataRow

        If dsDatos.Tables(0).Rows.Count > 0 Then
            For Each DR In dsDatos.Tables(0).Rows
                ' Create the ListViewItem object and add an ID
                Dim lvInv As New ListViewItem

                ' Add the text for the columns, including the ID
                lvInv = New ListViewItem("")

                lvInv.SubItems.Add(DR("ID"))
                ' REF comes through a LEFT JOIN and may be null. Prefixing "" makes the & operator
                ' turn a null into empty text.
                lvInv.SubItems.Add("" & DR("REF"))
                lvInv.SubItems.Add(DR("EAN13"))
                lvInv.SubItems.Add(DR("NOMBRE_PROD") & " " & DR("ATRIBUTOS") & " (" & DR("NOMBRE_CAT") & ")")
                lvInv.SubItems.Add(DR("CANT_PROD"))

                'Hay foto
                If Dir("C:\EvvoLin\LorroRex\Imagenes\" & DR("EAN13") & ".jpg") <> "" Then
                    lvInv.SubItems.Add("x")
                Else
                    lvInv.SubItems.Add(" ")
                End If

                Me.lvInventario.Items.Add(lvInv)

                ' The counter shows i before it is incremented, so it lags by one: after the third
                ' row it shows 2. i starts at 0 as an Integer default.
                Me.lblNumerador.Text = i
                i = i + 1

                'ESTO IMPORTANTE
                Application.DoEvents()
                ' A stop leaves the rows loaded so far in place and returns before
                ' colorearListView runs.
                If Me.FlagDetenerCarga = True Then
                    Me.FlagDetenerCarga = False
                    Me.btnVerTienda.Enabled = True
                    Exit Sub
                End If
                'Fin importante.
            Next
        End If

        ' Runs only after a complete load, and again after each re-sort in
        ' lvInventario_ColumnClick.
        colorearListView(Me.lvInventario)

        Me.btnVerTienda.Enabled = True

        Exit Sub
ERROR_:
        MsgBox(Err.Description & " " & Err.Number)
        Me.btnVerTienda.Enabled = True
    End Sub

    ''' <summary>
    ''' Assigning ListViewItemSorter makes the ListView re-sort immediately with a new comparer
    ''' built for the clicked column.
    ''' </summary>
    Private Sub lvInventario_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvInventario.ColumnClick
        ' Perform the sort with these new sort options. 
        Me.lvInventario.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        ' Called again because the row order has just changed.
        Call colorearListView(Me.lvInventario)
    End Sub

    ''' <summary>
    ''' Double-clicking a row asks for a new quantity, writes it to the cell and the stock, and then
    ''' flips that row's check mark. SelectedItems(0) requires a selected row.
    ''' </summary>
    Private Sub lvInventario_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvInventario.DoubleClick
        Dim NuevaCantidad As String
        Dim EanProducto As String
        Dim CantidadProducto As Integer

        ' The prompt is prefilled with the current quantity from column 5. Cancel returns an empty
        ' string, which fails IsNumeric below, so nothing changes.
        NuevaCantidad = InputBox("Introduzca la nueva cantidad:", "Cambio de cantidad", Me.lvInventario.SelectedItems(0).SubItems(5).Text)

        ' The range test keeps CInt from overflowing. "12.5" rounds to 12 and passes, while
        ' "3000000000" fails and is ignored silently.
        If IsNumeric(NuevaCantidad) AndAlso Math.Round(CDbl(NuevaCantidad)) >= Integer.MinValue AndAlso Math.Round(CDbl(NuevaCantidad)) <= Integer.MaxValue Then
            EanProducto = Me.lvInventario.SelectedItems(0).SubItems(3).Text
            CantidadProducto = CInt(NuevaCantidad)

            Me.lvInventario.SelectedItems(0).SubItems(5).Text = CantidadProducto

            ' The new value is stored through ACTUALIZAR_STOCK for this EAN13 and store, with the
            ' True flag as given.
            ACTUALIZAR_STOCK(EanProducto, CantidadProducto, True, Me.cbTiendas.Text)

            ' The check mark is toggled only after a successful edit, never when the input is
            ' rejected.
            If Me.lvInventario.Items(Me.lvInventario.SelectedItems(0).Index).Checked = True Then
                Me.lvInventario.Items(Me.lvInventario.SelectedItems(0).Index).Checked = False
            Else
                Me.lvInventario.Items(Me.lvInventario.SelectedItems(0).Index).Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flips every row's check mark after confirmation, e.g. 2 checked out of 5 becomes the other 3
    ''' checked.
    ''' </summary>
    Private Sub btnInvertir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvertir.Click
        Dim i As Integer

        If MessageBox.Show("¿Está seguro que desea invertir la selección?", "Invertir selección", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For i = 0 To Me.lvInventario.Items.Count - 1
                If Me.lvInventario.Items(i).Checked = True Then
                    Me.lvInventario.Items(i).Checked = False
                Else
                    Me.lvInventario.Items(i).Checked = True
                End If
            Next i
        End If
    End Sub


    ''' <summary>
    ''' Each tick writes the current time as HH:mm:ss into hora. The statement has no WHERE, so it
    ''' applies to every row of tpv_log.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Enter lists every product of the selected store whose reference equals the typed text. This
    ''' is a two-step lookup: first the distinct product ids for the reference, then the EAN13 codes
    ''' of each id in the store.
    ''' </summary>
    Private Sub txtRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRef.KeyPress

        On Error GoTo ERROR_

        Dim oArticulo As clsProductos
        Dim Fila As DataRow

        ' Same "$" suppression as the barcode box.
        If e.KeyChar = "$" Then
            e.KeyChar = Chr(0)
            Exit Sub
        End If

        'Consultar artículo
        If e.KeyChar = Chr(13) Then

            If Me.cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Me.lvInventario.Items.Clear()

            ' Only this first query decides the INEXISTENTE message. A reference that exists but
            ' has no products in this store just leaves the list empty.
            Dim dsReferencias As DataSet = DATOS_TABLA("SELECT DISTINCT(id) FROM tpv_productos WHERE referencia= '" & TextoSQL(Me.txtRef.Text) & "'")

            If dsReferencias.Tables(0).Rows.Count > 0 Then
                For Each Fila In dsReferencias.Tables(0).Rows
                    Dim IDReferencia As Integer
                    Dim losProductos As Object

                    IDReferencia = Fila("id")
                    ' losDATOS is not a local. It is also overwritten by txtDescrip_KeyPress, so
                    ' it holds only the latest query's result.
                    losDATOS = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda WHERE tienda= '" & TextoSQL(Me.cbTiendas.Text) & "' AND id= " & IDReferencia)

                    If losDATOS.Tables(0).Rows.Count > 0 Then
                        For Each losProductos In losDATOS.Tables(0).Rows
                            ' Each EAN13 is looked up again through clsProductos, so the stock
                            ' shown comes from STOCK_DISPONIBLE rather than the table's quantity.
                            oArticulo = New clsProductos(losProductos("ean13"), 0, False)
                            'El artículo existe
                            If oArticulo.ProductosExistente = True Then
                                Me.lblNombreArticulo.Text = oArticulo.Nombre

                                Dim lvInv As New ListViewItem
                                lvInv = New ListViewItem("")
                                lvInv.SubItems.Add(oArticulo.Id)
                                lvInv.SubItems.Add(oArticulo.Referencia)
                                lvInv.SubItems.Add(oArticulo.EAN13)
                                ' The category name comes from NOMBRE_CATEGORIA on the category
                                ' id, unlike the barcode lookup, which uses CategoriaNombre.
                                lvInv.SubItems.Add(oArticulo.Nombre & " " & oArticulo.DescripAttr & " (" & NOMBRE_CATEGORIA(oArticulo.Categoria) & ")")
                                lvInv.SubItems.Add(STOCK_DISPONIBLE(oArticulo.EAN13, "", Me.cbTiendas.Text))

                                If Dir("C:\EvvoLin\LorroRex\Imagenes\" & losProductos("ean13") & ".jpg") <> "" Then
                                    lvInv.SubItems.Add("x")
                                Else
                                    lvInv.SubItems.Add(" ")
                                End If

                                Me.lvInventario.Items.Add(lvInv)
                            End If
                            'Fin existencia producto
                        Next
                    End If
                    'Fin datos productos con esta referencia en esta tienda
                Next
            Else
                Me.lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The jump skips colorearListView and only puts focus back in the reference box.
                GoTo CARGAR_PRODUCTOS
            End If
            'Fin hay datos, referencia existe

            'Pintamos la lista.
            colorearListView(Me.lvInventario)

CARGAR_PRODUCTOS:
            Me.txtRef.Focus()
            Me.txtRef.SelectAll()
        End If
        'Fin pulsación tecla

        oArticulo = Nothing

        Exit Sub

ERROR_:
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    Private Sub txtRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRef.TextChanged

    End Sub

    Private Sub btnDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetener.Click
        Me.FlagDetenerCarga = True
    End Sub

    ''' <summary>
    ''' Enter lists the selected store's products whose name contains the typed text. It loads in
    ''' the same stoppable way as Cargar_datos but does not disable btnVerTienda or update the
    ''' counter.
    ''' </summary>
    Private Sub txtDescrip_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescrip.KeyPress

        On Error GoTo ERROR_

        Dim oArticulo As clsProductos

        'Consultar artículo
        If e.KeyChar = Chr(13) Then

            If Me.cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim labusqueda As String
            ' TextoSQL escapes quotes and backslashes only, so a % or _ typed here acts as a LIKE
            ' wildcard. An empty search becomes '%%' and matches every row that has a name.
            labusqueda = Me.txtDescrip.Text

            ' Clears any stop requested while nothing was loading.
            Me.FlagDetenerCarga = False

            ' The filter is on P.nombre from the LEFT JOIN, so store rows with no matching
            ' tpv_productos row never appear, even though the name shown is PT.nombre.
            Me.lvInventario.Items.Clear()

            Dim DR As Object

            'Obtenemos todos los artículos de la tienda seleccionada
            losDATOS = DATOS_TABLA("" & _
                               "SELECT PT.ean13 AS EAN13, " & _
                               "PT.id AS ID, " & _
                               "CAT.nombre AS NOMBRE_CAT, " & _
                               "P.referencia AS REF, " & _
                               "PT.nombre AS NOMBRE_PROD, " & _
                               "ATR.descripcion AS ATRIBUTOS, " & _
                               "P.prestashop AS ES_PRESTA, " & _
                               "PT.cantidad AS CANT_PROD, " & _
                               "ATR.id_stock_prestashop AS ID_STOCK " & _
                               "FROM tpv_productos_tienda PT " & _
                               "LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id " & _
                               "LEFT JOIN tpv_productos P ON PT.id = P.id " & _
                               "LEFT JOIN tpv_productos_atributos ATR ON PT.ean13 = ATR.ean13 " & _
                               "WHERE PT.tienda= '" & TextoSQL(Me.cbTiendas.Text) & "' AND P.nombre LIKE '%" & TextoSQL(labusqueda) & "%'" & _
                               " ORDER BY PT.nombre")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each DR In losDATOS.Tables(0).Rows
                    ' Create the ListViewItem object and add an ID
                    Dim lvInv As New ListViewItem

                    ' Add the text for the columns, including the ID
                    lvInv = New ListViewItem("")

                    lvInv.SubItems.Add(DR("ID"))
                    lvInv.SubItems.Add("" & DR("REF"))
                    lvInv.SubItems.Add(DR("EAN13"))
                    lvInv.SubItems.Add(DR("NOMBRE_PROD") & " " & DR("ATRIBUTOS") & " (" & DR("NOMBRE_CAT") & ")")
                    lvInv.SubItems.Add(DR("CANT_PROD"))

                    'Hay foto
                    If Dir("C:\EvvoLin\LorroRex\Imagenes\" & DR("EAN13") & ".jpg") <> "" Then
                        lvInv.SubItems.Add("x")
                    Else
                        lvInv.SubItems.Add(" ")
                    End If

                    Me.lvInventario.Items.Add(lvInv)

                    'ESTO IMPORTANTE
                    Application.DoEvents()
                    ' A stop leaves the partial list unpainted and also skips the refocus on the
                    ' search box.
                    If Me.FlagDetenerCarga = True Then
                        Me.FlagDetenerCarga = False
                        Exit Sub
                    End If
                    'Fin importante.
                Next
            End If

            'Pintamos la lista.
            colorearListView(Me.lvInventario)

            ' Focusing and selecting the text lets the next search be typed straight over the
            ' previous one.
            Me.txtDescrip.Focus()
            Me.txtDescrip.SelectAll()
        End If

        oArticulo = Nothing

        Exit Sub
ERROR_:
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    Private Sub lvInventario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvInventario.SelectedIndexChanged

    End Sub

    Private Sub txtBarras_TextChanged(sender As Object, e As EventArgs) Handles txtBarras.TextChanged

    End Sub

    Private Sub txtDescrip_TextChanged(sender As Object, e As EventArgs) Handles txtDescrip.TextChanged

    End Sub
End Class
