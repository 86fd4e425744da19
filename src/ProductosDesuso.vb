' Lists products from several queries into ListView1, lets the user check rows, and then acts on
' the checked rows: it deletes them, copies them into tpv_productos_tienda for a chosen store, or
' exports duplicated store codes to an Excel workbook. Every loader clears the list and adds one
' row per product with a fixed layout. Sub-item 1 holds the id, 2 the reference, 3 the name and 4
' the category name. Deletion, copying, filtering and category marking all read those indices.
' Long loops call Application.DoEvents so the form stays responsive and a click on btnDetener can
' set FlagParar, which the loops poll after each step. Every command goes through the single
' shared dbCommand.
Imports System.Data.Odbc
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Public Class ProductosDesuso

    ''' <summary>
    ''' Set by btnDetener and cleared by whichever loop next checks it. Each loop also clears it
    ''' when it starts, so a stop pressed while nothing was loading is dropped. Borrar_Productos
    ''' never checks it.
    ''' </summary>
    Private FlagParar As Boolean 'booleana para parar la carga larga

    ''' <summary>
    ''' Concatenating with "" turns Nothing into an empty string and numbers into text. Every single
    ''' quote is then doubled so the value can sit inside a quoted SQL literal; for example l'aigua
    ''' becomes l''aigua.
    ''' </summary>
    Private Function TextoSql(ByVal valor As Object) As String
        Return Replace(valor & "", "'", "''")
    End Function

    ''' <summary>
    ''' Binds each value, in order, as a positional "?" parameter, so the count and order of values
    ''' must match the placeholders in sql. Parameters are cleared before and again in Finally, so
    ''' nothing is left on the shared dbCommand for the next caller, such as Timer1_Tick, which sets
    ''' only CommandText. An exception from ExecuteNonQuery still reaches the caller.
    ''' </summary>
    Private Sub EjecutarComando(ByVal sql As String, ByVal ParamArray valores() As Object)
        dbCommand.Parameters.Clear()
        dbCommand.CommandText = sql
        For Each valor As Object In valores
            dbCommand.Parameters.AddWithValue("?", valor)
        Next
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try
    End Sub

    Private Sub ProductosDesuso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CARGAR_CB_FAMILIAS(cbCategoria)
        CARGAR_CB_TIENDAS(cbTiendas)
        ' With exactly one store the combo is preselected, so btnIntroducirTienda's "Seleccione
        ' tienda" check passes without any user action.
        If cbTiendas.Items.Count = 1 Then
            cbTiendas.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Shows every product that has no tpv_productos_tienda row for the current store nTienda,
    ''' through the NOT EXISTS subquery. The LEFT JOIN keeps products whose category row is missing;
    ''' their category cell is filled with &amp; "" and ends up empty. This method sets the column
    ''' layout that the rest of the form relies on.
    ''' </summary>
    Private Sub Cargar_Productos()
        Dim contador As Integer
        Dim registro As Object
        Dim item As ListViewItem

        ListView1.Items.Clear()
        ' Resets the flag so a stop pressed before this load doesn't end it at once. DoEvents lets
        ' the label repaint before the query blocks the UI thread.
        FlagParar = False
        lblAviso.Text = "Espere. Cargando datos ..."
        Application.DoEvents()

        Dim datos As DataSet = DATOS_TABLA("SELECT P.id AS ID, P.nombre AS NOMBRE, P.referencia AS REF, P.ean13 AS EAN13, CAT.nombre" & _
                                           " AS NOMBRE_CAT, P.categoria AS ID_CAT" & _
                                           " FROM tpv_productos P" & _
                                           " LEFT JOIN tpv_categorias CAT ON P.categoria = CAT.id" & _
                                           " WHERE NOT EXISTS" & _
                                           " (SELECT * FROM tpv_productos_tienda PT WHERE P.id = PT.id AND tienda= '" & TextoSql(nTienda) & "')" & _
                                           " ORDER BY P.nombre")
        If datos.Tables(0).Rows.Count > 0 Then
            For Each registro In datos.Tables(0).Rows
                If IsDBNull("NOMBRE_CAT") Then
                    MessageBox.Show("Categoría " & registro("ID_CAT") & " inexistente", "Error. Compruebe datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    item = New ListViewItem
                    item = New ListViewItem("")
                    ' Sub-items are added in order, so this one becomes index 1 (id), then 2
                    ' (reference), 3 (name), 4 (category) and 5 (blank).
                    item.SubItems.Add(registro("ID"))
                    item.SubItems.Add(registro("REF"))
                    item.SubItems.Add(registro("NOMBRE"))
                    item.SubItems.Add(registro("NOMBRE_CAT") & "")
                    item.SubItems.Add("")


                    ListView1.Items.Add(item)

                    ' The counter shows how many rows have been added so far; the Integer is
                    ' converted to text implicitly when assigned to Text.
                    contador += 1
                    lblAviso.Text = contador
                End If
                ' DoEvents on every row is what lets the btnDetener click run and set FlagParar
                ' before the check just below. Stopping exits before colorearListView, so a
                ' partial list is left uncoloured.
                Application.DoEvents()
                'si se pulsa el botón Parar se deja de cargar datos y se sale
                If FlagParar Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If
        colorearListView(ListView1)

    End Sub

    ''' <summary>
    ''' Works in two levels. The first query finds references used by more than one product. For
    ''' each one, a second query lists every product with that reference, so a reference shared by
    ''' three products adds three rows. The counter counts references, not rows. The stop flag is
    ''' checked once per reference, so all rows of a reference are added before a stop takes effect.
    ''' </summary>
    Private Sub Cargar_Duplicidades()
        Dim contador As Integer
        Dim registro, registro_p As Object
        Dim datos_p As DataSet
        Dim item As ListViewItem
        Dim datos As DataSet

        ListView1.Items.Clear()
        FlagParar = False
        lblAviso.Text = "Espere. Cargando datos ..."
        Application.DoEvents()

        ' COUNT(referencia) skips NULLs, so products with no reference form a group whose count is
        ' zero and never appear here.
        datos = DATOS_TABLA("SELECT referencia FROM tpv_productos" & _
                                           " GROUP BY referencia " & _
                                           " HAVING COUNT(referencia) > 1" & _
                                           " ORDER BY referencia")
        If datos.Tables(0).Rows.Count > 0 Then
            For Each registro In datos.Tables(0).Rows

                ' The reference is embedded as a quoted literal after TextoSql doubles its quotes.
                datos_p = DATOS_TABLA("SELECT P.id AS ID, P.nombre AS NOMBRE, P.referencia AS REF, CAT.nombre" & _
                                                                   " AS NOMBRE_CAT" & _
                                                                   " FROM tpv_productos P" & _
                                                                   " LEFT JOIN tpv_categorias CAT ON P.categoria = CAT.id" & _
                                                                   " WHERE P.referencia = '" & TextoSql(registro("referencia")) & "' " & _
                                                                   "ORDER BY P.nombre")

                For Each registro_p In datos_p.Tables(0).Rows
                    If IsDBNull("NOMBRE_CAT") Then
                        MessageBox.Show("Categoría " & registro("ID_CAT") & " inexistente", "Error. Compruebe datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else

                        item = New ListViewItem
                        item = New ListViewItem("")
                        item.SubItems.Add(registro_p("ID"))
                        item.SubItems.Add(registro_p("REF"))
                        item.SubItems.Add(registro_p("NOMBRE"))
                        item.SubItems.Add(registro_p("NOMBRE_CAT") & "")
                        item.SubItems.Add("")
                        ListView1.Items.Add(item)

                    End If
                Next

                contador += 1
                lblAviso.Text = contador
                Application.DoEvents()
                'si se pulsa el botón Parar se deja de cargar datos y se sale
                If FlagParar Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If
        colorearListView(ListView1)

    End Sub
    ''' <summary>
    ''' Runs three passes that append to the same list: duplicated ean13 in tpv_productos, then in
    ''' tpv_productos_atributos, then duplicated (ean13, tienda) pairs in tpv_productos_tienda. The
    ''' counter keeps running across passes. A stop in any pass leaves the whole method, so the
    ''' later passes are skipped.
    ''' </summary>
    Private Sub Cargar_Duplicidades_EAN13()
        Dim contador As Integer
        Dim registro, registro_e, registro_p As Object
        Dim datos_e As DataSet
        Dim item As ListViewItem

        ListView1.Items.Clear()
        FlagParar = False
        lblAviso.Text = "Espere. Cargando datos ..."
        Application.DoEvents()

        Dim datos As DataSet = DATOS_TABLA("SELECT ean13 FROM tpv_productos" & _
                                           " GROUP BY ean13 " & _
                                           " HAVING COUNT(ean13) > 1" & _
                                           " ORDER BY nombre")
        'Productos normales
        If datos.Tables(0).Rows.Count > 0 Then
            For Each registro In datos.Tables(0).Rows

                ' Fetches every product carrying this duplicated code, so each group adds as many
                ' rows as products share the code.
                datos_e = DATOS_TABLA("SELECT P.id AS ID, P.nombre AS NOMBRE, P.referencia AS REF, CAT.nombre" & _
                                      " AS NOMBRE_CAT" & _
                                      " FROM tpv_productos P" & _
                                      " LEFT JOIN tpv_categorias CAT ON P.categoria = CAT.id" & _
                                      " WHERE P.ean13 = '" & TextoSql(registro("ean13")) & "' " & _
                                      "ORDER BY P.nombre")

                For Each registro_e In datos_e.Tables(0).Rows
                    If IsDBNull("NOMBRE_CAT") Then
                        MessageBox.Show("Categoría " & registro("ID_CAT") & " inexistente", "Error. Compruebe datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        item = New ListViewItem
                        item = New ListViewItem("")
                        item.SubItems.Add(registro_e("ID"))
                        ' The reference cell carries the code as well; for example, reference A1
                        ' with code 123 shows "A1 (123)". Cargar_Productos_Duplicados_Tienda
                        ' compares this cell with P.referencia, so rows loaded here hold more than
                        ' a bare reference.
                        item.SubItems.Add(registro_e("REF") & " (" & registro("ean13") & ")")
                        item.SubItems.Add(registro_e("NOMBRE"))
                        item.SubItems.Add(registro_e("NOMBRE_CAT") & "")
                        item.SubItems.Add("")
                        ListView1.Items.Add(item)

                    End If
                Next

                contador += 1
                lblAviso.Text = contador
                Application.DoEvents()
                'si se pulsa el botón Parar se deja de cargar datos y se sale
                If FlagParar Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If
        'productos con atributos
        datos = DATOS_TABLA("SELECT ean13, id_producto, descripcion FROM tpv_productos_atributos" & _
                                           " GROUP BY ean13 " & _
                                           " HAVING COUNT(ean13) > 1 ")
        If datos.Tables(0).Rows.Count > 0 Then
            For Each registro In datos.Tables(0).Rows

                ' Starts from the attribute table and LEFT JOINs the product and category, so the
                ' id shown is id_producto.
                datos_e = DATOS_TABLA("SELECT PA.id_producto AS ID_PROD, PA.descripcion AS DESCRIP_ATR, P.nombre AS NOMBRE, P.referencia AS REF, CAT.nombre" & _
                                      " AS NOMBRE_CAT" & _
                                      " FROM tpv_productos_atributos PA" & _
                                      " LEFT JOIN tpv_productos P ON PA.id_producto = P.id" & _
                                      " LEFT JOIN tpv_categorias CAT ON P.categoria = CAT.id" & _
                                      " WHERE PA.ean13= '" & TextoSql(registro("ean13")) & "'")

                For Each registro_e In datos_e.Tables(0).Rows
                    If IsDBNull("NOMBRE_CAT") Then
                        MessageBox.Show("Categoría " & registro("ID_CAT") & " inexistente", "Error. Compruebe datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        item = New ListViewItem
                        item = New ListViewItem("")
                        item.SubItems.Add(registro_e("ID_PROD"))
                        item.SubItems.Add(registro_e("REF") & " (" & registro("ean13") & ")")
                        ' The name cell adds the attribute description in brackets, so rows of one
                        ' product can be told apart.
                        item.SubItems.Add(registro_e("NOMBRE") & " (" & registro_e("DESCRIP_ATR") & ")")
                        item.SubItems.Add(registro_e("NOMBRE_CAT") & "")
                        item.SubItems.Add("")
                        ListView1.Items.Add(item)

                    End If
                Next

                contador += 1
                lblAviso.Text = contador
                Application.DoEvents()
                'si se pulsa el botón Parar se deja de cargar datos y se sale
                If FlagParar Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If
        'lista de tienda
        datos = DATOS_TABLA("SELECT ean13, tienda FROM tpv_productos_tienda" & _
                                           " GROUP BY ean13, tienda " & _
                                           " HAVING COUNT(ean13) > 1 AND COUNT(tienda) > 1" & _
                                           " ORDER BY nombre")
        If datos.Tables(0).Rows.Count > 0 Then
            For Each registro In datos.Tables(0).Rows

                ' The id and name come from the store row itself. The category is joined through
                ' PT.categoria; only the reference comes from tpv_productos.
                datos_e = DATOS_TABLA("SELECT PT.id AS ID, PT.nombre AS NOMBRE, P.referencia AS REF, CAT.nombre" & _
                                      " AS NOMBRE_CAT" & _
                                      " FROM tpv_productos_tienda PT" & _
                                      " LEFT JOIN tpv_productos P ON PT.id = P.id" & _
                                      " LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id" & _
                                      " WHERE PT.ean13 = '" & TextoSql(registro("ean13")) & "' AND PT.tienda = '" & TextoSql(registro("tienda")) & "' " & _
                                      "ORDER BY P.nombre")
                For Each registro_p In datos_e.Tables(0).Rows
                    If IsDBNull("NOMBRE_CAT") Then
                        MessageBox.Show("Categoría " & registro("ID_CAT") & " inexistente", "Error. Compruebe datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        item = New ListViewItem
                        item = New ListViewItem("")
                        item.SubItems.Add(registro_p("ID"))
                        item.SubItems.Add(registro_p("REF") & " (" & registro("ean13") & ")")
                        item.SubItems.Add(registro_p("NOMBRE"))
                        item.SubItems.Add(registro_p("NOMBRE_CAT") & "")
                        item.SubItems.Add("")
                        ListView1.Items.Add(item)

                    End If
                Next

                contador += 1
                lblAviso.Text = contador
                Application.DoEvents()
                'si se pulsa el botón Parar se deja de cargar datos y se sale
                If FlagParar Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If
        colorearListView(ListView1)

    End Sub
    ''' <summary>
    ''' For each checked row, deletes the product's attribute rows, the product and its store rows,
    ''' all by the id in sub-item 1, and then removes the row from the list. The three deletes are
    ''' separate commands. If one throws, the deletes before it have already run, and the exception
    ''' leaves this method.
    ''' </summary>
    Private Sub Borrar_Productos()
        Dim i As Integer

        If MessageBox.Show("¿Está seguro que desea borrar los productos seleccionados definitivamente?. Esta operación es irreversible", _
                            "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If

        ' The stop button is disabled for the whole run, so a deletion cannot be interrupted
        ' partway; the delete button and ckTodos too, so DoEvents cannot start a second deletion
        ' or change the selection.
        btnDetener.Enabled = False
        btnBorrar.Enabled = False
        ckTodos.Enabled = False

        ' The loop runs backwards because Remove shifts every later index. Going from the end
        ' means the rows still to be visited keep their positions.
        For i = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Checked = True Then
                ' Only ATR rows are deleted. Because the join to tpv_productos_combinacion is a
                ' LEFT JOIN, it doesn't drop any attribute row of the product from the set.
                EjecutarComando("DELETE ATR FROM tpv_productos_atributos ATR" & _
                                " LEFT JOIN tpv_productos_combinacion C ON ATR.id_combinacion = C.id_combinacion" & _
                                " WHERE ATR.id_producto= ?", ListView1.Items(i).SubItems(1).Text)
                EjecutarComando("DELETE FROM tpv_productos WHERE id= ?", ListView1.Items(i).SubItems(1).Text)
                EjecutarComando("DELETE FROM tpv_productos_tienda WHERE id= ?", ListView1.Items(i).SubItems(1).Text)

                ListView1.Items(i).Remove()
            End If
            ' The label shows the index being processed, counting down to 0.
            lblAviso.Text = i
            Application.DoEvents()
        Next

        colorearListView(ListView1)
        btnDetener.Enabled = True
        btnBorrar.Enabled = True
        ckTodos.Enabled = True
    End Sub
    ''' <summary>
    ''' Filters the list already on screen rather than loading a new one. It keeps and checks each
    ''' row whose name (sub-item 3) matches a store row's name and whose reference (sub-item 2)
    ''' matches that store row's product reference; it removes every other row. If the list is
    ''' empty, it asks the user to load products first.
    ''' </summary>
    Private Sub Cargar_Productos_Duplicados_Tienda()
        Dim i As Integer
        Dim datos As DataSet

        If ListView1.Items.Count = 0 Then
            MessageBox.Show("Cargue primero productos en desuso", "ATENCIÓN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        FlagParar = False

        ' Walks backwards for the same reason as Borrar_Productos: removing a row must not shift
        ' rows not yet visited. After a stop, rows above index i are already filtered and rows
        ' from i down are untouched.
        For i = ListView1.Items.Count - 1 To 0 Step -1

            ' Each row costs one query, built from the two cell texts after TextoSql doubles their
            ' quotes.
            datos = DATOS_TABLA("SELECT PT.id AS ID, PT.nombre AS NOMBRE, P.referencia AS REF, CAT.nombre" & _
                                " AS NOMBRE_CAT" & _
                                " FROM tpv_productos_tienda PT" & _
                                " LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id" & _
                                " LEFT JOIN tpv_productos P ON PT.id = P.id" & _
                                " WHERE PT.nombre= '" & TextoSql(ListView1.Items(i).SubItems(3).Text) & "' AND P.referencia= '" & TextoSql(ListView1.Items(i).SubItems(2).Text) & "'" & _
                                "ORDER BY P.nombre")

            If datos.Tables(0).Rows.Count > 0 Then
                ListView1.Items(i).Checked = True
            Else
                ListView1.Items(i).Remove()
            End If
            lblAviso.Text = i
            Application.DoEvents()
            'si se pulsa el botón Parar se deja de cargar datos y se sale
            If FlagParar Then
                FlagParar = False
                Exit Sub
            End If
        Next

        colorearListView(ListView1)
        ' After a full pass the count is the number of rows that matched, since every row that
        ' didn't match was removed.
        lblAviso.Text = ListView1.Items.Count & " encontrados"
    End Sub
    ''' <summary>
    ''' Sets or clears the check on every row in the list right now. Rows loaded later are not
    ''' affected until the box is toggled again.
    ''' </summary>
    Private Sub ckTodos_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTodos.CheckStateChanged
        Dim i As Integer

        If ckTodos.Checked Then
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
        End If

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Setting ListViewItemSorter sorts the items at once with a comparer built for the clicked
        ' column. Recolouring follows because row positions have changed.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)

    End Sub

    ''' <summary>
    ''' Checks every row whose category cell (sub-item 4) equals the combo text exactly. It never
    ''' unchecks rows, so marks from earlier runs or other categories stay.
    ''' </summary>
    Private Sub btnMarcar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcar.Click
        Dim i As Integer
        FlagParar = False

        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                ListView1.Items(i).Checked = True
            End If

            ' The status text changes on each row together with DoEvents, so the stop button can
            ' be pressed mid-pass. A stop leaves the label on the last product checked.
            lblAviso.Text = "Comprobando producto: " & ListView1.Items(i).SubItems(3).Text
            Application.DoEvents()

            'si se pulsa el botón Parar se sale del for...next y por tanto deja de cargar datos y sale del bucle
            If FlagParar Then
                FlagParar = False
                Exit Sub
            End If
        Next
        lblAviso.Text = "Categoría seleccionada"
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Mirror of btnMarcar_Click. It unchecks only the rows of the chosen category and leaves every
    ''' other check as it is.
    ''' </summary>
    Private Sub btnDesmarcar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesmarcar.Click
        Dim i As Integer
        FlagParar = False

        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                ListView1.Items(i).Checked = False
            End If
            lblAviso.Text = "Comprobando producto: " & ListView1.Items(i).SubItems(3).Text
            Application.DoEvents()

            'si se pulsa el botón Parar se sale del for...next y por tanto deja de cargar datos y sale del bucle
            If FlagParar Then
                FlagParar = False
                Exit Sub
            End If
        Next
        lblAviso.Text = "Categoría deseleccionada"
        Application.DoEvents()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The UPDATE has no WHERE, so it writes the current time into every row of tpv_log. Only
        ' CommandText is set, so it relies on EjecutarComando leaving the shared command with no
        ' parameters. The tick can also run inside any DoEvents call in the loops above.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now(), "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Disables itself on its first tick and does nothing else, so the timer fires once per
        ' enabling.
        Timer2.Enabled = False

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnDuplicadosTienda and runs the filter on the
    ''' current list.
    ''' </summary>
    Private Sub btnUnidadesSin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuplicadosTienda.Click

        Cargar_Productos_Duplicados_Tienda()

    End Sub

    ''' <summary>
    ''' Wired to btnUnidadesSel and loads duplicated references.
    ''' </summary>
    Private Sub btnUnidadesSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnidadesSel.Click
        Cargar_Duplicidades()
    End Sub

    ''' <summary>
    ''' Wired to btnBorrar and runs the deletion.
    ''' </summary>
    Private Sub btnUnidades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Borrar_Productos()
    End Sub

    Private Sub btnDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetener.Click
        ' Only sets the flag; a loop stops when it next polls FlagParar after a DoEvents.
        FlagParar = True
    End Sub


    ''' <summary>
    ''' Copies each checked product into tpv_productos_tienda for the selected store. A product with
    ''' attribute rows gets one store row per attribute, using that attribute's code and quantity. A
    ''' product without them gets a single row built from tpv_productos. A row is unchecked once
    ''' inserted, so running again doesn't repeat it. A checked row whose id matches nothing stays
    ''' checked. No stop flag is polled here.
    ''' </summary>
    Private Sub btnIntroducirTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntroducirTienda.Click
        Dim i As Integer
        Dim datos As DataSet
        Dim registro As DataRow

        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked Then

                ' Val turns the id text into a number for the unquoted literal; for example "12"
                ' gives 12 and an empty or non-numeric cell gives 0.
                datos = DATOS_TABLA("SELECT ATR.id_producto AS ID, ATR.ean13 AS EAN13, ATR.precio AS PRECIO, ATR.cantidad AS CANTIDAD," & _
                                    " P.categoria AS CAT, P.nombre AS NOMBRE" & _
                                    " FROM tpv_productos_atributos ATR" & _
                                    " LEFT JOIN tpv_productos P ON ATR.id_producto = P.id" & _
                                    " WHERE id_producto= " & Val(ListView1.Items(i).SubItems(1).Text))
                If datos.Tables(0).Rows.Count = 0 Then
                    datos = Nothing
                    datos = DATOS_TABLA("SELECT id, ean13, precio, cantidad, categoria, nombre FROM tpv_productos WHERE id= " & Val(ListView1.Items(i).SubItems(1).Text))
                    If datos.Tables(0).Rows.Count > 0 Then
                        registro = datos.Tables(0).Rows(0)
                        lblAviso.Text = "Preparando " & registro("nombre")
                        Application.DoEvents()
                        ' The store value written is the combo's display text, cbTiendas.Text.
                        ' Ean13 and name pass through & "" so NULLs become empty strings.
                        EjecutarComando("INSERT INTO tpv_productos_tienda SET id=?,ean13=?,nombre=?,cantidad=?,categoria=?,tienda=?", _
                                        registro("id"), registro("ean13") & "", registro("nombre") & "", MySqlNumero(registro("cantidad")), registro("categoria"), cbTiendas.Text)
                        ListView1.Items(i).Checked = False
                    End If
                Else
                    For Each registro In datos.Tables(0).Rows
                        lblAviso.Text = "Preparando " & registro("NOMBRE")
                        Application.DoEvents()
                        ' Uses the aliased column names from the attribute query, unlike the
                        ' branch above, which uses the plain column names.
                        EjecutarComando("INSERT INTO tpv_productos_tienda SET id=?,ean13=?,nombre=?,cantidad=?,categoria=?,tienda=?", _
                                        registro("ID"), registro("EAN13") & "", registro("NOMBRE") & "", MySqlNumero(registro("CANTIDAD")), registro("CAT"), cbTiendas.Text)
                        ListView1.Items(i).Checked = False
                    Next
                End If
            End If
        Next
        datos = Nothing
        lblAviso.Text = "Operación realizada"
    End Sub

    Private Sub btnDesuso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesuso.Click
        Cargar_Productos()
    End Sub


    Private Sub btnEanDuplicado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEanDuplicado.Click
        ' The Excel export is offered only after this load, because btnExcel becomes visible here
        ' and hides itself again when the export ends.
        Cargar_Duplicidades_EAN13()
        btnExcel.Visible = True
    End Sub
    ''' <summary>
    ''' Writes one workbook row per (ean13, tienda) group repeated in tpv_productos_tienda. A code
    ''' duplicated in two stores therefore gives two rows. If the user agrees, after each row it
    ''' deletes every store row with that code in all stores. The groups were fetched beforehand, so
    ''' a later group with the same code is still written. The file is saved under a timestamped
    ''' name and opened only when it has data rows.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click

        Dim registro As Object
        Dim productos As clsProductos
        Dim fila As Integer
        Dim Atr, Color, Talla As String
        Dim ini, fin As Integer
        Dim flBorrar As Boolean

        Dim datos As DataSet
        Dim fecha_sal As String
        Dim textoExcel As String = btnExcel.Text


        If System.Windows.Forms.MessageBox.Show("¿Desea generar un excel listo para importar desde entrada de albaranes con los productos que tienen el ean13 duplicado en alguna tienda?", "Crear Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

            Exit Sub

        End If
        ' The handler is installed after the first question, so answering No exits before Excel is
        ' started. Any later error jumps to Err_Excel; deletes already done stay done.
        On Error GoTo Err_Excel

        If System.Windows.Forms.MessageBox.Show("¿Desea borrar estos productos para importarlos posteriormente?", "Borrar productos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

            flBorrar = False

        Else

            flBorrar = True

        End If

        Dim objetoExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oWb As Microsoft.Office.Interop.Excel.Workbook
        Dim oHoja As Microsoft.Office.Interop.Excel.Worksheet
        'Añadimos el libro y la hoja activa al objeto Excel.
        objetoExcel.Visible = False
        oWb = objetoExcel.Workbooks.Add
        oHoja = oWb.Worksheets(1)

        fila = 1

        oHoja.Cells(fila, 1) = "REFERENCIA"
        oHoja.Cells(fila, 2) = "NOMBRE"
        oHoja.Cells(fila, 3) = "COSTE"
        oHoja.Cells(fila, 4) = "PVP"
        oHoja.Cells(fila, 5) = "CATEGORIA"
        oHoja.Cells(fila, 6) = "CANTIDAD"
        oHoja.Cells(fila, 7) = "COLOR"
        oHoja.Cells(fila, 8) = "TALLA"
        oHoja.Cells(fila, 9) = "EAN13"
        oHoja.Cells(fila, 10) = "PROVEEDOR"

        fila = 2

        ' Text format "@" keeps codes such as ean13 exactly as written, with leading zeros and
        ' without scientific notation. The formats are set before any data row is written.
        oHoja.Range("A:A").NumberFormat = "@"
        oHoja.Range("B:B").NumberFormat = "@"
        oHoja.Range("C:C").NumberFormat = "###,###,##0.00" 'para que coja la coma decimal
        oHoja.Range("D:D").NumberFormat = "###,###,##0.00" 'para que coja la coma decimal
        oHoja.Range("E:E").NumberFormat = "###,###,##0"
        oHoja.Range("F:F").NumberFormat = "###,###,##0"
        oHoja.Range("G:G").NumberFormat = "@"
        oHoja.Range("H:H").NumberFormat = "@"
        oHoja.Range("I:I").NumberFormat = "@"
        oHoja.Range("J:J").NumberFormat = "@"

        datos = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda" & _
                                           " GROUP BY ean13, tienda" & _
                                           " HAVING COUNT(ean13) > 1 AND COUNT(tienda) > 1" & _
                                           " ORDER BY ean13")
        If datos.Tables(0).Rows.Count > 0 Then
            btnExcel.Text = "Espere..."
            For Each registro In datos.Tables(0).Rows

                Color = ""
                Talla = ""
                ' Each row's data is read from a clsProductos built from the group's code.
                productos = New clsProductos(registro("ean13"), 0, False)

                oHoja.Cells(fila, 1) = productos.Referencia
                oHoja.Cells(fila, 2) = productos.Nombre
                oHoja.Cells(fila, 3) = productos.Coste
                oHoja.Cells(fila, 4) = productos.Precio
                oHoja.Cells(fila, 5) = NOMBRE_CATEGORIA(productos.Categoria)
                ' Stock is asked for the form's current store nTienda, not for the tienda of the
                ' duplicated group.
                oHoja.Cells(fila, 6) = STOCK_DISPONIBLE(registro("ean13"), "", nTienda)
                If productos.ConAtributos Then
                    Atr = productos.DescripAttr
                    ' Parses the attribute text for a colour. For example, with Atr = "Color: Rojo
                    ' | Talla: M", ini is 1 and fin, the first "|", is 13. Mid starts at 8 and
                    ' takes 13 - 9 = 4 characters, giving "Rojo". Since fin is the first "|" in
                    ' the whole string, "Color:" must come before it.
                    ini = InStr(Atr, "Color:")
                    If ini <> 0 Then
                        fin = InStr(Atr, "|")
                        If fin <> 0 Then
                            Color = Mid(Atr, ini + 7, Trim(fin - (ini + 8)))
                        End If
                    End If
                    ' Talla is everything after "Talla: " to the end. In the same example ini is
                    ' 15 and Len is 22, so Right takes 22 - 15 - 6 = 1 character, giving "M".
                    ini = InStr(Atr, "Talla:")
                    If ini <> 0 Then
                        fin = Len(Atr)
                        If fin <> 0 Then
                            Talla = Microsoft.VisualBasic.Right(Atr, Len(Atr) - ini - 6)
                        End If
                    End If
                    oHoja.Cells(fila, 7) = Color
                    oHoja.Cells(fila, 8) = Talla
                Else
                    oHoja.Cells(fila, 7) = ""
                    oHoja.Cells(fila, 8) = ""
                End If

                oHoja.Cells(fila, 9) = registro("ean13")
                oHoja.Cells(fila, 10) = NOMBRE_PROVEEDOR(productos.Proveedor)
                fila = fila + 1
                lblAviso.Text = "Preparando excel. Filas " & fila - 1
                Application.DoEvents()

                ' Deletion happens only after this group's row has been written to the sheet, and
                ' it removes the code from every store.
                If flBorrar Then
                    EjecutarComando("DELETE FROM tpv_productos_tienda WHERE ean13=?", registro("ean13") & "")
                End If

            Next
        End If

        ' The second-resolution timestamp gives each export its own file name unless two runs
        ' finish within the same second.
        fecha_sal = Format(Now(), "yyyyMMddHHmmss")

        'Autoajusta el ancho de las columnas
        oHoja.Range("A:J").Columns.AutoFit()
        'Guardamos el libro, dándole un Nombre, indicamos la ruta 
        'donde se va a guardar el libro.
        oWb.SaveAs("C:\EvvoLin\LorroRex\ErroresImportacion" & fecha_sal & ".xlsx", , , , , , Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange)
        ' Quitting, CerrarCOM, dropping the references and the forced collection together release
        ' the interop objects so the hidden Excel process can end.
        objetoExcel.Quit()

        CerrarCOM(objetoExcel)
        oWb = Nothing
        oHoja = Nothing
        objetoExcel = Nothing
        GC.Collect()
        ClearMemory()

        ' fila starts at 2 and grows by one per row written, so a value above 2 means at least one
        ' data row exists.
        If fila > 2 Then
            Process.Start("C:\EvvoLin\LorroRex\ErroresImportacion" & fecha_sal & ".xlsx")
        End If

        btnExcel.Text = textoExcel
        btnExcel.Visible = False
        Exit Sub
' Shows the error text and number, then closes Excel with alerts turned off so no save prompt
' appears. The workbook is not saved, and the button's text and visibility are restored.
Err_Excel:
        MsgBox(Err.Description & " " & Err.Number)
        If objetoExcel IsNot Nothing Then
            objetoExcel.DisplayAlerts = False
            objetoExcel.Quit()
            CerrarCOM(objetoExcel)
            oWb = Nothing
            oHoja = Nothing
            objetoExcel = Nothing
            GC.Collect()
        End If
        btnExcel.Text = textoExcel
        btnExcel.Visible = False
    End Sub
End Class
