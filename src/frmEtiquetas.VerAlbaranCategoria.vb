' Fills ListView2 with one row per label to print, taken from one of three sources: the lines of a
' delivery note (albaran) picked in cbAlbaranes, every product stocked in store nTienda, or the
' products of the category picked in cbCategorias. Each source row is repeated once per unit,
' using the line quantity, the store quantity or the available stock. Rows hold EAN13, name,
' attribute text, price and reference, and the albaran path adds the product's current price as a
' sixth column. Rows are added to whatever the list already holds. Once the list is filled,
' colorearListView styles it. The three radio buttons set TipoEtiquetas to 1, 2 or 3.
Partial Public Class frmEtiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two clicks. With an empty combo, it loads the distinct albaran values, opens the
    ''' drop-down and exits. With text present, it loads that delivery note's lines into the list.
    ''' </summary>
    Private Sub btnVerAlbaran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerAlbaran.Click
        Dim n As Integer, Atrib As String
        Dim tbAlbaran As DataSet
        Dim fila, fila2 As Object
        Dim LI As ListViewItem

        If (cbAlbaranes.Text = "") Then
            tbAlbaran = DATOS_TABLA("SELECT DISTINCT(albaran) FROM tpv_albaranes")
            If (tbAlbaran.Tables(0).Rows.Count > 0) Then
                cbAlbaranes.Items.Clear()
                ' The placeholder shows while the items load. It is cleared again below so the
                ' combo stays empty until the user picks a value, and that makes the next click
                ' take the loading branch.
                cbAlbaranes.Text = "cargando albaranes ..."
                cbAlbaranes.Visible = True
                For Each fila In tbAlbaran.Tables(0).Rows
                    cbAlbaranes.Items.Add(fila.Item("albaran"))
                Next
            End If
            cbAlbaranes.Text = ""
            cbAlbaranes.Focus()
            cbAlbaranes.DroppedDown = True
            Exit Sub
        Else
            lblInfo.Text = "Espere, cargando datos ..."
            Application.DoEvents()
            ' Backslashes and single quotes in the chosen text are doubled before it is placed
            ' inside the SQL literal. Rows come back sorted by nombre.
            tbAlbaran = DATOS_TABLA("SELECT ean13, color, talla, pvp, nombre, referencia, cantidad FROM tpv_albaranes WHERE albaran= '" & Replace(Replace(cbAlbaranes.Text, "\", "\\"), "'", "''") & "' ORDER BY nombre")
            If (tbAlbaran.Tables(0).Rows.Count > 0) Then
                For Each fila2 In tbAlbaran.Tables(0).Rows
                    ' The four checks cover every empty or non-empty combination of color and
                    ' talla. For example, color "Rojo" with talla "M" gives "Color: Rojo | Talla:
                    ' M", and color "Rojo" with a blank talla gives "Color: Rojo".
                    If (Trim(fila2.Item("color")) <> "" And Trim(fila2.Item("talla")) <> "") Then
                        Atrib = "Color: " & fila2.Item("color") & " | Talla: " & fila2.Item("talla")
                    End If
                    If (Trim(fila2.Item("color")) <> "" And Trim(fila2.Item("talla")) = "") Then
                        Atrib = "Color: " & fila2.Item("color")
                    End If
                    If (Trim(fila2.Item("color")) = "" And Trim(fila2.Item("talla")) <> "") Then
                        Atrib = "Talla: " & fila2.Item("talla")
                    End If
                    If (Trim(fila2.Item("color")) = "" And Trim(fila2.Item("talla")) = "") Then
                        Atrib = ""
                    End If

                    ' One identical row is added per unit, so cantidad 3 produces three rows and
                    ' three labels. A cantidad of 0 or less adds none.
                    For n = 1 To fila2.Item("cantidad")
                        LI = New ListViewItem
                        LI = New ListViewItem(fila2.Item("ean13").ToString)
                        LI.SubItems.Add(fila2.Item("nombre"))
                        LI.SubItems.Add(Atrib)
                        LI.SubItems.Add(Format(fila2.Item("pvp"), Formato2))
                        LI.SubItems.Add(fila2.Item("referencia"))
                        ' The sixth column looks up the product's current price through its EAN13.
                        ' It sits next to the pvp recorded on the delivery note.
                        LI.SubItems.Add(Format(PVP_PRODUCTO(ID_PRODUCTO(fila2.Item("ean13"))), Formato2))
                        ListView2.Items.Add(LI)
                    Next n
                Next
                ' Styling runs once, after every row is added. Earlier rows are not cleared, so
                ' clicking again appends another copy.
                colorearListView(ListView2)
            End If
            tbAlbaran = Nothing
            lblInfo.Text = "Datos cargados ..."
            Application.DoEvents()
        End If
    End Sub

    Private Sub cbAlbaranes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAlbaranes.Click
    End Sub

    Private Sub rdTipo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdTipo1.CheckedChanged
        ' Each radio button writes its own label type number into TipoEtiquetas.
        TipoEtiquetas = 1
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        TipoEtiquetas = 2
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        TipoEtiquetas = 3
    End Sub

    Private Sub txtBarras_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarras.TextChanged
    End Sub

    Private Sub btnTodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodos.Click
        Dim i As Object, Atrib As String, PVP As Double
        Dim tbProductos As DataSet
        Dim fila2 As DataRow
        Dim LI As ListViewItem

        ' The LEFT JOIN keeps products that have no attribute row, and those come back with
        ' ATRIBUTOS as NULL. An ean13 with several attribute rows comes back once per attribute
        ' row. Only rows for store nTienda are returned, with quotes and backslashes escaped as in
        ' the albaran query.
        tbProductos = DATOS_TABLA("SELECT PT.ean13 AS EAN13, PT.id AS ID, PT.nombre AS NOMBRE, PT.cantidad AS CANTIDAD, P.referencia AS REFERENCIA, P.precio AS PVP_PROD, PA.descripcion AS ATRIBUTOS, PA.precio AS PVP_ATTR FROM tpv_productos_tienda PT INNER JOIN tpv_productos P ON PT.id = P.id LEFT JOIN tpv_productos_atributos PA ON PT.ean13 = PA.ean13 WHERE PT.tienda= '" & Replace(Replace(nTienda, "\", "\\"), "'", "''") & "' ORDER BY PT.nombre")
        If (tbProductos.Tables(0).Rows.Count > 0) Then
            For Each fila2 In tbProductos.Tables(0).Rows
                ' A NULL attribute means the base product price and a blank attribute column are
                ' used. Otherwise the attribute's own price and description are used.
                If (IsDBNull(fila2.Item("ATRIBUTOS"))) Then
                    PVP = fila2.Item("PVP_PROD")
                    Atrib = ""
                Else
                    PVP = fila2.Item("PVP_ATTR")
                    Atrib = fila2.Item("ATRIBUTOS")
                End If

                ' Rows repeat CANTIDAD times, the quantity held in the store table.
                For i = 1 To fila2.Item("CANTIDAD")
                    LI = New ListViewItem
                    LI = New ListViewItem(fila2.Item("EAN13").ToString)
                    LI.SubItems.Add(fila2.Item("NOMBRE"))
                    LI.SubItems.Add(Atrib)
                    LI.SubItems.Add(Format(PVP, Formato2))
                    LI.SubItems.Add(fila2.Item("REFERENCIA"))
                    ListView2.Items.Add(LI)
                Next

                ' The button caption shows the product just processed. DoEvents lets the form
                ' repaint during a long load.
                btnTodos.Text = "Cargando " & fila2.Item("NOMBRE")
                Application.DoEvents()
            Next
            colorearListView(ListView2)
            btnTodos.Text = "Operación realizada"
        End If
        tbProductos = Nothing
    End Sub

    Private Sub btnVerCategoria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerCategoria.Click
        Dim tbProductos, tbAttr As DataSet
        Dim fila, fila2 As Object
        Dim LI, LI2 As ListViewItem
        Dim i As Integer
        Dim idCategoria As Integer

        ' SelectedIndex is -1 when nothing is chosen from the list, and that case stops here with
        ' an error message.
        If (cbCategorias.SelectedIndex = -1) Then
            MessageBox.Show("Seleccione una categoría del desplegable", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        lblInfo.Text = "Espere, cargando datos ..."
        Application.DoEvents()
        ' The category name is turned into its numeric id. The id is concatenated straight into
        ' the query as a number.
        idCategoria = ID_CATEGORIA(cbCategorias.Text)
        tbProductos = DATOS_TABLA("SELECT ean13, id, nombre, precio, referencia FROM tpv_productos WHERE categoria= " & idCategoria)
        If (tbProductos.Tables(0).Rows.Count > 0) Then
            For Each fila In tbProductos.Tables(0).Rows
                ' One attribute query runs per product. When a product has attributes, each
                ' attribute's own ean13 gets rows equal to its available stock in nTienda.
                tbAttr = DATOS_TABLA("SELECT ean13, descripcion FROM tpv_productos_atributos WHERE id_producto= " & fila.Item("id"))
                If (tbAttr.Tables(0).Rows.Count > 0) Then
                    For Each fila2 In tbAttr.Tables(0).Rows
                        For i = 1 To STOCK_DISPONIBLE(fila2.Item("ean13"), "", nTienda)
                            LI = New ListViewItem
                            LI = New ListViewItem(fila2.Item("ean13").ToString)
                            LI.SubItems.Add(fila.Item("nombre"))
                            LI.SubItems.Add(fila2.Item("descripcion"))
                            LI.SubItems.Add(Format(fila.Item("precio"), Formato2))
                            LI.SubItems.Add(fila.Item("referencia"))
                            ListView2.Items.Add(LI)
                        Next
                    Next
                Else
                    ' With no attributes, the product's own ean13 stock sets the repeat count and
                    ' the attribute column is left blank. This path fills five columns, with no
                    ' current-price column.
                    For i = 1 To STOCK_DISPONIBLE(fila.Item("ean13"), "", nTienda)
                        LI2 = New ListViewItem
                        LI2 = New ListViewItem(fila.Item("ean13").ToString)
                        LI2.SubItems.Add(fila.Item("nombre"))
                        LI2.SubItems.Add("")
                        LI2.SubItems.Add(Format(fila.Item("precio"), Formato2))
                        LI2.SubItems.Add(fila.Item("referencia"))
                        ListView2.Items.Add(LI2)
                    Next
                End If
            Next
            colorearListView(ListView2)
        End If
        ' Both DataSets are released whichever branch ran. tbAttr stays Nothing when no products
        ' were found.
        tbProductos = Nothing
        tbAttr = Nothing
        lblInfo.Text = "Datos cargados ..."
        Application.DoEvents()
    End Sub

End Class
