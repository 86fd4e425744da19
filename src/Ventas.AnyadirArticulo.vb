' The Ventas form runs a point-of-sale basket held in GridControl1. On load it may swap the
' database connection, sets up an eight-column sales grid, places its hidden panels, chooses sale
' or rental mode and loads categories, articles and sellers. Anyadir_Articulo adds product lines
' by EAN, by product id, or by a chosen attribute combination; when it cannot pick a combination
' it fills ListaAtributos and shows PanelAtributos instead. Each added line recomputes totals
' through Calcular_Total and resets input through Fin_Anyadir_Articulo. The quantity in
' CurrencyTextBox_01 is read by every add path, and btnDevolucion flips its sign to enter returns.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

    Private Sub Ventas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The label only shows when the local connection flag is active; it is never hidden here.
        If ConexionLocalActiva Then 
            lblConexionTemporal.Visible = True
        End If

        ' Without local security the current connection is closed, including a Broken one, and
        ' replaced by defConexion. dbCommand is recreated from the new connection so later
        ' commands don't run against the closed one.
        If FlagSeguridadLocal = False Then
            'cerramos la conexión con la seguridad local y abrimos la conexión remota
            If dbConnection.State = ConnectionState.Open OrElse dbConnection.State = ConnectionState.Broken Then
                dbConnection.Close()
            End If
            dbConnection = defConexion()
            dbCommand = dbConnection.CreateCommand
        End If

        Timer1.Enabled = True

        'Se usa para pasar los textbox al control de arrays estático
        m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
        ' Both control arrays must exist before asignarEventos runs on the next line.
        m_CurrencyTextBox = New ArrayControles(Of TextBox)("CurrencyTextBox", Me)

        asignarEventos()


        'PROPIEDADES GENERALES DEL GRID
        With GridControl1
            ' ColCount 7 plus column 0 gives columns 0 to 7, and all eight widths are set below.
            ' Columns 0, 1, 5, 6 and 7 have width 0, so the id, code, combination id, discount
            ' percent and the column commented "Es devolucion" are stored but never shown.
            .ColCount = 7
            .AllowSelection = 8
            .DefaultColWidth = 75
            .DefaultRowHeight = 18
            .DefaultGridBorderStyle = 6
            .ForeColor = Color.MidnightBlue
            .Font = New Font("Arial", 8)
            .FloatCellsMode = GridFloatCellsMode.OnDemandCalculation
            .BackColor = Color.FromArgb(240, 255, 255)
            .ColWidths(0) = 0 'id
            .ColWidths(1) = 0 'codigo
            .ColWidths(2) = 417 'Descripcion
            .ColWidths(3) = 40 'Unidades
            .ColWidths(4) = 65 'PVP
            .ColWidths(5) = 0 'ID Combi
            .ColWidths(6) = 0 'Descuento
            .ColWidths(7) = 0 'Es devolucion

            .RowHeights(0) = 20

            'CABECERA
            .Item(0, 1).Text = "Código"
            .Item(0, 2).Text = "Descripción"
            .Item(0, 3).Text = "Uni."
            .Item(0, 4).Text = "PVP Uni."
            .Properties.GridLineColor = Color.Silver
            .DefaultGridBorderStyle = 6
            .Model.BaseStylesMap("Header").StyleInfo.Font.Bold = True
            
        End With

        '==========Ajustamos posiciones paneles ocultos haciéndolos visibles o no=========
        PanelDto.Location = New Drawing.Point(467, 433)
        ' PanelAtributos, PanelPantallas, PanelPrestamos and PanelListaReserva share the point
        ' (12,118). They overlap, so whichever one is Visible decides what the user sees.
        PanelAtributos.Location = New Drawing.Point(12, 118)
        PanelCobro.Location = New Drawing.Point(12, 124)
        PanelPantallas.Location = New Drawing.Point(12, 118)
        PanelMultipleRef.Location = New Drawing.Point(244, 162)
        PanelPrestamos.Location = New Drawing.Point(12, 118)
        PanelListaReserva.Location = New Drawing.Point(12, 118)
        lvListaContenido.Location = New Drawing.Point(259, 82)


        ' When rental is hidden, the mode is forced to VENTA and both mode buttons vanish.
        ' Otherwise the form starts in ALQUILER with the rental button marked red.
        ' Anyadir_Articulo reads FlagTipoOperacion to decide whether to add a return-time row.
        If flagOcultarAlquiler Then
            FlagTipoOperacion = "VENTA"
            btnVentaSel.Visible = False
            btnAlquilerSel.Visible = False
        Else
            btnAlquilerSel.ForeColor = Color.Red
            btnVentaSel.ForeColor = Color.White
            FlagTipoOperacion = "ALQUILER"
        End If

        ' DoEvents lets pending window messages, such as painting, run before the loads below.
        System.Windows.Forms.Application.DoEvents()

        Cargar_Categorias()
        ' The category label is read from btnCategoria1 only after Cargar_Categorias has run.
        lblCategoria.Text = btnCategoria1.Text
        Cargar_Articulos()

        ' Cargar_Vendedores_Fijos also sets the default seller labels, so
        ' Cargar_Vendedor_Predeterminado is not needed on load.
        Cargar_Vendedores_Fijos()
    End Sub

    'Consulta el vendedor predeterminado el que tiene el primer orden dentro de la BBDD
    Private Sub Cargar_Vendedor_Predeterminado()
        Dim ds As New DataSet
        ' The seller with the lowest Codigo for the current store is the default. If the store has
        ' no sellers, both labels keep whatever they held before.
        ds = DATOS_TABLA("SELECT * FROM tpv_vendedores WHERE Tienda= '" & nTienda & "' ORDER BY Codigo")
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                lblCodVendedor.Text = .Item("Codigo")
                lblVendedor.Text = .Item("Descripcion")
            End With
        End If
    End Sub

    'Recupera los vendedores y los asigna a los botones
    Private Sub Cargar_Vendedores_Fijos()
        ' The three buttons are hidden and the label cleared first, so a store with no sellers
        ' shows no buttons and no name.
        btnV1.Visible = False
        btnV2.Visible = False
        btnV3.Visible = False
        lblVendedor.Text = ""

        Dim ds As New DataSet
        ds = DATOS_TABLA("SELECT * FROM tpv_vendedores WHERE Tienda= '" & nTienda & "' ORDER BY Codigo")
        If ds.Tables(0).Rows.Count > 0 Then

            'Cargamos el otro vendedor predeterminado si tiene
            With ds.Tables(0).Rows(0)
                ' Row 0 always becomes the default seller in the labels. Rows 1 to 3 map to btnV1
                ' to btnV3, with Tag holding that seller's Codigo.
                lblCodVendedor.Text = .Item("Codigo")
                lblVendedor.Text = .Item("Descripcion")

                ' The row count decides how many buttons to fill. Case 1 leaves all buttons
                ' hidden. With more than four rows only rows 1 to 3 get buttons; for example, six
                ' sellers give row 0 to the labels, rows 1 to 3 to buttons, and rows 4 and 5 are
                ' not shown.
                Select Case ds.Tables(0).Rows.Count
                    Case 1
                    Case 2

                        With ds.Tables(0).Rows(1)
                            btnV1.Text = .Item("Descripcion")
                            btnV1.Tag = .Item("Codigo")
                            btnV1.Visible = True
                        End With

                    Case 3

                        With ds.Tables(0).Rows(1)
                            btnV1.Text = .Item("Descripcion")
                            btnV1.Tag = .Item("Codigo")
                        End With

                        With ds.Tables(0).Rows(2)
                            btnV2.Text = .Item("Descripcion")
                            btnV2.Tag = .Item("Codigo")
                        End With

                        btnV1.Visible = True
                        btnV2.Visible = True
                    Case 4
                        With ds.Tables(0).Rows(1)
                            btnV1.Text = .Item("Descripcion")
                            btnV1.Tag = .Item("Codigo")
                        End With

                        With ds.Tables(0).Rows(2)
                            btnV2.Text = .Item("Descripcion")
                            btnV2.Tag = .Item("Codigo")
                        End With

                        With ds.Tables(0).Rows(3)
                            btnV3.Text = .Item("Descripcion")
                            btnV3.Tag = .Item("Codigo")
                        End With

                        btnV1.Visible = True
                        btnV2.Visible = True
                        btnV3.Visible = True

                    Case Is > 4
                        With ds.Tables(0).Rows(1)
                            btnV1.Text = .Item("Descripcion")
                            btnV1.Tag = .Item("Codigo")
                        End With

                        With ds.Tables(0).Rows(2)
                            btnV2.Text = .Item("Descripcion")
                            btnV2.Tag = .Item("Codigo")
                        End With

                        With ds.Tables(0).Rows(3)
                            btnV3.Text = .Item("Descripcion")
                            btnV3.Tag = .Item("Codigo")
                        End With

                        btnV1.Visible = True
                        btnV2.Visible = True
                        btnV3.Visible = True
                End Select

            End With
        End If
    End Sub

    'Suma el total del total de productos en cesta y el número de productos
    Friend Sub Calcular_Total()
        ' An empty basket shows zero directly instead of looping.
        If GridControl1.RowCount = 0 Then
            CurrencyTextBox_00.DecimalValue = 0
            lblNproductos.Text = "0 productos"
            Exit Sub
        End If
        Dim total As Double = 0
        Dim i As Integer
        Dim unidades As Integer = 0
        With GridControl1
            ' Rows start at 1 because row 0 is the header. Each line adds price times units, so
            ' negative return units subtract. For example, 2 × 3.50 plus -1 × 10 gives a total of
            ' -3 and a label of "1 productos". Rental time rows have 0 units and price 0, so they
            ' add nothing.
            For i = 1 To .RowCount
                total += .Item(i, 4).CellValue * .Item(i, 3).CellValue
                unidades += CInt(.Item(i, 3).CellValue)
            Next

            CurrencyTextBox_00.DecimalValue = total
            lblNproductos.Text = unidades & " productos"
        End With

    End Sub

    Private Sub btnDevolucion_Click(sender As Object, e As EventArgs) Handles btnDevolucion.Click
        ' Pressing twice restores the original sign. Because Fin_Anyadir_Articulo resets the
        ' quantity to 1, a negative sign lasts for one added line only.
        CurrencyTextBox_01.DecimalValue = -CurrencyTextBox_01.DecimalValue    'Pasamos de positivo a negativo o viceversa el importe
        TextBoxExt_00.Focus()
        TextBoxExt_00.SelectAll()
    End Sub
    
    

    Friend Sub Anyadir_Articulo(vId As Integer, vIdCombinacion As Integer, vEan13 As String) 'vId normalmente lo recibira a 0 a no ser que sea una devolucion que dictará su codigo

        Dim producto As clsProductos
        Dim porcDTO As Integer
        Dim pvpDTO As Double
        Dim ds As New DataSet

        ' If the user answers No to a zero quantity, the method exits before the grid is touched.
        ' A recursive call below asks again when the quantity is still 0.
        If CurrencyTextBox_01.DecimalValue = 0 Then
            If MessageBox.Show("¿Desea añadir un producto con cantidad 0 ?", "Posible error", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If

        ' A non-empty EAN takes the direct path: the product is loaded by code and one line is
        ' always added. Otherwise the product is looked up by vId.
        If vEan13 <> "" Then
            producto = New clsProductos(vEan13, 0, False)

            Foto_Venta(producto.EAN13)

            With GridControl1

                'CARGAMOS EL PRODUCTO EN LA TABLA VENTAS
                .RowCount += 1
                .Item(.RowCount, 0).Text = producto.Id
                .Item(.RowCount, 1).Text = producto.EAN13
                .Item(.RowCount, 2).Text = producto.Nombre & " " & producto.DescripAttr
                .Item(.RowCount, 3).CellValue = CurrencyTextBox_01.DecimalValue
                .Item(.RowCount, 5).CellValue = vIdCombinacion
               
                'PRECIO
                porcDTO = DTO_PRODUCTO(producto.EAN13) 'Comprobamos si tiene dto
                ' Price priority is a percentage discount first, then a fixed discounted PVP, then
                ' the list price. For example, price 20 with 15% gives 20 - 3 = 17. Only this EAN
                ' path passes the result to Redondeara099 when RedondearDTO is set. Column 6 keeps
                ' the percent only in the first case and 0 otherwise.
                If porcDTO <> 0 Then
                    Dim preT As Double = producto.Precio
                    If RedondearDTO Then
                        .Item(.RowCount, 4).CellValue = Redondeara099(preT - (preT * (porcDTO / 100)))
                    Else
                        .Item(.RowCount, 4).CellValue = Format(preT - (preT * (porcDTO / 100)), Formato2)
                    End If
                    .Item(.RowCount, 6).CellValue = porcDTO
                Else
                    'Buscamos si tiene un DTO con PVP
                    pvpDTO = DTO_PRODUCTO_PVP(producto.EAN13)
                    If pvpDTO <> 0 Then
                        .Item(.RowCount, 4).CellValue = Format(pvpDTO, Formato2)
                        .Item(.RowCount, 6).CellValue = 0
                    Else
                        .Item(.RowCount, 4).CellValue = producto.Precio
                        .Item(.RowCount, 6).CellValue = 0
                    End If
                End If


                lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(producto.EAN13, "", "") 'Dispone del Stock
                lblStockRemoto.Visible = True
                lblTemporada.Text = "Temporada: " & producto.Temporada
                lblTemporada.Visible = True

                ' The total is recomputed and the input reset before any rental row is added, so
                ' the selection lands on the product line.
                Calcular_Total()
                PanelAtributos.Visible = False

                Fin_Anyadir_Articulo()
            End With

            'Comprobamos si el concepto será con tiempo
            If FlagTipoOperacion = "ALQUILER" Then

                ' For a "Minutos" attribute group, the attribute name is parsed as a whole number
                ' of minutes. Integer.Parse throws if it is not numeric. The due time is now plus
                ' those minutes plus one; for example, "30" at 10:00 shows "Devolución a: 10:31".
                If NOMBRE_GATRIBUTO(ID_GATRIBUTO_DESDE_COMBINACION(vIdCombinacion)) = "Minutos" Then

                    With GridControl1
                        .RowCount += 1
                        .Item(.RowCount, 0).Text = 0
                        .Item(.RowCount, 1).Text = ""
                        .Item(.RowCount, 2).Text = "Devolución a: " & Format(Now.AddMinutes(Integer.Parse(NOMBRE_ATRIBUTO(ID_ATRIBUTO_DESDE_COMBINACION(vIdCombinacion))) + 1), "HH:mm")
                        .Item(.RowCount, 3).CellValue = 0
                        .Item(.RowCount, 4).CellValue = 0
                        .Item(.RowCount, 5).Text = 0
                        .Item(.RowCount, 6).CellValue = 0
                        ' Column 7 of the product line just above the new row is set to 1. The
                        ' time row itself has 0 units and price 0.
                        .Item(.RowCount - 1, 7).CellValue = 1

                    End With
                End If
            End If

        Else
            'COMPROBACIONES NORMALES
            producto = New clsProductos("", vId, False)

            ' An unknown product only shows a warning, and nothing is added.
            If producto.ProductosExistente Then

                If producto.ConAtributos = False Then
                    Foto_Venta(producto.EAN13)

                    With GridControl1
                        'CARGAMOS EL PRODUCTO EN LA TABLA VENTAS
                        .RowCount += 1
                        .Item(.RowCount, 0).Text = producto.Id
                        .Item(.RowCount, 1).Text = producto.EAN13
                        .Item(.RowCount, 2).Text = producto.Nombre
                        .Item(.RowCount, 3).CellValue = CurrencyTextBox_01.DecimalValue
                        ' Columns 4 and 6 get defaults here, and the discount check below
                        ' overwrites them. This path never applies RedondearDTO.
                        .Item(.RowCount, 4).CellValue = producto.Precio
                        .Item(.RowCount, 5).CellValue = 0 'Combinación
                        .Item(.RowCount, 6).CellValue = 0 'descuento
                        
                        'PRECIO
                        porcDTO = DTO_PRODUCTO(producto.EAN13) 'Comprobamos si tiene dto
                        If porcDTO <> 0 Then
                            Dim preT As Double = producto.Precio
                            .Item(.RowCount, 4).CellValue = Format(preT - (preT * (porcDTO / 100)), Formato2)
                            .Item(.RowCount, 6).CellValue = porcDTO
                        Else
                            'Buscamos si tiene un DTO con PVP
                            pvpDTO = DTO_PRODUCTO_PVP(producto.EAN13)
                            If pvpDTO <> 0 Then
                                .Item(.RowCount, 4).CellValue = Format(pvpDTO, Formato2)
                                .Item(.RowCount, 6).CellValue = 0
                            Else
                                .Item(.RowCount, 4).CellValue = producto.Precio
                                .Item(.RowCount, 6).CellValue = 0
                            End If
                        End If


                        lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(producto.EAN13, "", "")
                        lblStockRemoto.Visible = True 'Indica disponibilidad de stock
                        lblTemporada.Text = "Temporada: " & producto.Temporada
                        lblTemporada.Visible = True

                        Calcular_Total()
                        Fin_Anyadir_Articulo()
                    End With

                Else
                    'Este producto presenta atributos
                    If vIdCombinacion <> 0 Then
                        'Si viene de la rejilla principal y es para añadir directamente porque sólo dispone de un Atributo
                        ds = DATOS_TABLA("SELECT ean13, cantidad, precio FROM tpv_productos_atributos WHERE id_producto= " & vId & " AND id_combinacion= " & vIdCombinacion)

                        Dim pvp As Double
                        Dim EAN As String

                        If ds.Tables(0).Rows.Count > 0 Then
                            For Each drw In ds.Tables(0).Rows
                                pvp = drw("precio")
                                EAN = drw("ean13")

                                lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(EAN, "", "")
                                lblStockRemoto.Visible = True
                                lblTemporada.Text = "Temporada: " & producto.Temporada
                                lblTemporada.Visible = True
                            Next
                        End If
                        ds = Nothing

                        'Mostramos la imagen del producto y lo añadimos a la cesta
                        Foto_Venta(EAN)

                        'Añadimos el producto a la rejilla de venta
                        With GridControl1
                            .RowCount += 1
                            .Item(.RowCount, 0).Text = vId
                            .Item(.RowCount, 1).Text = EAN
                            ' The description and the combination id in column 5 come from the
                            ' first selected item in ListaAtributos, not from vIdCombinacion. That
                            ' list must therefore have a selection when this path runs.
                            .Item(.RowCount, 2).Text = producto.Nombre & " " & ListaAtributos.SelectedItems(0).SubItems(1).Text
                            .Item(.RowCount, 3).CellValue = CurrencyTextBox_01.DecimalValue
                            .Item(.RowCount, 4).CellValue = pvp
                            .Item(.RowCount, 5).Text = ListaAtributos.SelectedItems(0).Text
                            .Item(.RowCount, 6).CellValue = 0
                            
                            'PRECIO
                            porcDTO = DTO_PRODUCTO(EAN) 'Comprobamos si tiene dto
                            If porcDTO <> 0 Then
                                Dim preT As Double = pvp
                                .Item(.RowCount, 4).CellValue = Format(preT - (preT * (porcDTO / 100)), Formato2)
                                .Item(.RowCount, 6).CellValue = porcDTO
                            Else
                                'Buscamos si tiene un DTO con PVP
                                pvpDTO = DTO_PRODUCTO_PVP(EAN)
                                If pvpDTO <> 0 Then
                                    .Item(.RowCount, 4).CellValue = Format(pvpDTO, Formato2)
                                    .Item(.RowCount, 6).CellValue = 0
                                Else
                                    .Item(.RowCount, 4).CellValue = pvp
                                    .Item(.RowCount, 6).CellValue = 0
                                End If
                            End If

                        End With
                        PanelAtributos.Visible = False

                        Calcular_Total()
                        Fin_Anyadir_Articulo()

                    Else
                        'Si no viene combinado pero dispone de varios elementos de precios

                        'Almacenamos temporalmente el IdProducto para recuperar las distintas combinaciones en el click del botón btnAceptarAtributos
                        lblIdProducto.Text = producto.Id

                        'MODIFICACION SE USAN LOSR ITEMS PARA LOS HIJOS EN LUGAR DE LAS COLUMNAS

                        Dim UnSoloItem As Boolean
                        Dim IdC As Integer = 0
                        Dim DesAtributo As String
                        Dim cantidad As Integer

                        ' The list is rebuilt for this product: one item per EAN the store holds.
                        ' Each item has text = combination id, subitem 1 = description with store
                        ' units, and subitem 2 = EAN.
                        ListaAtributos.Items.Clear()

                        ds = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda WHERE tienda= '" & nTienda & "' AND id= " & producto.Id)

                        Dim ItemAtri As ListViewItem
                        Dim rowAtri As DataRow
                        Dim dsAtri As New DataSet
                        If ds.Tables(0).Rows.Count > 0 Then
                            For Each drw In ds.Tables(0).Rows

                                dsAtri = DATOS_TABLA("SELECT PA.id_combinacion AS ID_COMBI, PA.descripcion AS DESCRIP_ATTR, PT.cantidad AS CANTIDAD " &
                                                     "FROM tpv_productos_atributos PA LEFT JOIN tpv_productos_tienda PT ON PA.ean13 = PT.ean13 " &
                                                     "WHERE PA.ean13= '" & drw("ean13") & "' AND PT.tienda='" & nTienda & "'")
                                ' Only the first attribute row per EAN is used. EANs with no
                                ' matching row for this store are left out of the list.
                                If dsAtri.Tables(0).Rows.Count > 0 Then
                                    rowAtri = dsAtri.Tables(0).Rows(0)
                                    IdC = rowAtri.Item("ID_COMBI")
                                    cantidad = rowAtri.Item("CANTIDAD")
                                    DesAtributo = rowAtri.Item("DESCRIP_ATTR") & "  || " & cantidad & " uni."

                                    'añadimos el atributo a la lista con el codigo EAN13
                                    ItemAtri = New ListViewItem
                                    ItemAtri = New ListViewItem(IdC.ToString)
                                    ItemAtri.SubItems.Add(DesAtributo)
                                    ItemAtri.SubItems.Add(drw("ean13"))
                                    ListaAtributos.Items.Add(ItemAtri)
                                End If
                            Next

                            ' With exactly one combination, the method calls itself with that
                            ' item's EAN, so the EAN path adds the line and the panel is skipped.
                            If ListaAtributos.Items.Count = 1 Then  'Lo añadimos directamente sin mostrar el panel de combinaciones
                                Anyadir_Articulo(lblIdProducto.Text, ListaAtributos.Items(0).Text, ListaAtributos.Items(0).SubItems(2).Text)
                                UnSoloItem = True
                            End If
                        End If

                        'Ordenamos ascendentemente
                        ListaAtributos.ListViewItemSorter = New ClassListViewItemComparerAsc(1)

                        ' The panel shows when the list has zero or several items, so the user can
                        ' pick one.
                        If UnSoloItem Then
                            PanelAtributos.Visible = False
                        Else
                            PanelAtributos.Visible = True
                        End If
                    End If
                End If
            Else
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            producto = Nothing
        End If

    End Sub

    Friend Sub Fin_Anyadir_Articulo()
        GridControl1.Selections.Clear()
        ' The last row is selected and scrolled into view, since every add path appends at the
        ' end.
        GridControl1.Selections.Add(GridRangeInfo.Row(GridControl1.RowCount)) 'Marcamos la última línea añadida
        GridControl1.ScrollCellInView(GridRangeInfo.Row(GridControl1.RowCount))   'Enfocamos la fila que se ha añadido
        ' The quantity goes back to 1 and both text inputs are cleared, so the next scan starts
        ' clean with focus on the code box.
        CurrencyTextBox_01.DecimalValue = 1
        TextBoxExt_00.Text = ""
        TextBoxExt_01.Text = ""
        TextBoxExt_00.Focus()
    End Sub

    Private Sub GridControl1_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridControl1.CellClick
        'Marca la fila
        GridControl1.Selections.Clear()
        ' A click selects the whole row of the current cell and shows the photo for the code in
        ' hidden column 1.
        GridControl1.Selections.Add(GridRangeInfo.Row(GridControl1.CurrentCell.RowIndex))

        Foto_Venta(GridControl1.Item(GridControl1.CurrentCell.RowIndex, 1).CellValue)
        ' Setting Cancel stops the grid's own handling of the click after the row is selected.
        e.Cancel = True
    End Sub

End Class
