''' <summary>
''' Lists orders from the shop database's `_orders` table, shows one order's lines and customer,
''' shipping, carrier and state details, and copies those lines into a sales form. Load sets the
''' date pickers and the language id `cod_LANG`, then calls Cargar_Datos, which fills ListView1.
''' Clicking a row writes "Pedido: &lt;id&gt;" into lblnPedido, and Boton_Ver strips that prefix to
''' get the id it queries into ListView2 and the detail panel. btnAVentas_Click reads ListView2 and
''' ClienteSeleccionado, both filled by Boton_Ver, so Boton_Ver must run first. A non-empty
''' FlagCargarAuto makes the load search and open that order, and it sets FlagDesdeVentas, which
''' decides whether lines go to the owning Ventas form or to a new one.
''' </summary>
Public Class Pedidos
    ''' <summary>
    ''' Empty means a normal load; any other text is searched as an order number during Load and
    ''' then cleared, so later loads are normal.
    ''' </summary>
    Friend FlagCargarAuto As String = ""
    ''' <summary>
    ''' True only after an automatic load; btnAVentas_Click then casts Owner to Ventas, so in that
    ''' case this form must be owned by a Ventas form.
    ''' </summary>
    Friend FlagDesdeVentas As Boolean
    ''' <summary>
    ''' Set by Boton_Ver from the order's id_customer and read by btnAVentas_Click; it stays 0 until
    ''' an order has been viewed.
    ''' </summary>
    Friend ClienteSeleccionado As Integer 'para poder abrir desde Ventas

    Private Sub Pedidos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsEmp As DataSet
        Dim rowEmp As Object
        'Situa el formulario a la izquierda de la pantalla
        Me.DesktopLocation = New Point(0, 75)
        Try
            ' With both dates on today, the first list shows today's orders.
            fDesde.Value = Now
            fHasta.Value = Now

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
            cbCampo.Items.Add("Pedido")
            cbCampo.Items.Add("Fecha")
            ' Items are added as Pedido then Fecha, so index 1 picks "Fecha", which Cargar_Datos
            ' maps to date_add and filters by the two pickers.
            cbCampo.SelectedIndex = 1
            'Guardo el código de idioma de la tienda online 
            dsEmp = Mod_ADO_Utilidades.DATOS_TABLA("SELECT id_lang, iso_code FROM " & Mod_Variables.PrefijoBDAPS & "_lang WHERE iso_code= 'es'")
            ' If no 'es' row exists, cod_LANG keeps whatever value it already had, and the
            ' state-name lookups in Cargar_Datos use that.
            If dsEmp.Tables(0).Rows.Count > 0 Then
                For Each rowEmp In dsEmp.Tables(0).Rows
                    cod_LANG = rowEmp(0) 'Solo habrá un registro.
                Next
            End If
            dsEmp = Nothing
            ' Cargar_Datos is called directly, because a button's PerformClick does nothing while
            ' the form is still loading and not yet visible. With "Contenga" on id_order, LIKE
            ' '%12%' also matches 112 or 120, but ordering by id_order ascending puts 12 first,
            ' because any other id holding those digits is larger.
            If FlagCargarAuto <> "" Then
                ' Index 0 picks "Pedido", so the text is matched against id_order using whatever
                ' cbSelector currently holds.
                cbCampo.SelectedIndex = 0
                TextBoxExt_00.Text = FlagCargarAuto
                Cargar_Datos()
                System.Windows.Forms.Application.DoEvents()
                ' Throws if the search found nothing; the Catch then shows the message and the
                ' flags below are left unchanged.
                lblnPedido.Text = "Pedido: " & ListView1.Items(0).SubItems(0).Text
                ' Boton_Ver reads the order id from lblnPedido, so the label must be set before
                ' this call; Boton_Ver also toggles the panel, so this opens the details only if
                ' the panel is hidden.
                Call Boton_Ver()
                FlagCargarAuto = ""
                FlagDesdeVentas = True
            Else
                Cargar_Datos()
                FlagDesdeVentas = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the query from cbCampo and cbSelector, fills ListView1 with one row per order, then
    ''' makes tpv_parametros.n_pedido equal to the highest id_order. sqlCadena and losDATOS are not
    ''' local, so if the selector text matches none of the three cases, the previous query runs
    ''' again.
    ''' </summary>
    Private Sub Cargar_Datos()
        Dim dsTotal, ds As DataSet
        Dim rowTotal As DataRow
        Dim Campo, CadenaBuscada, SelectorTexto As String
        Dim Pedido As Integer 'número de pedido actual (id_order)
        Dim ParamTable As Integer 'para trabajar con la tabla de paraámetros
        Dim itmX As ListViewItem
        'Coloca en primera posición siempre el idioma de la BD PrestaShop que se este utilizando
        Dim docRoot As Object
        Dim nombreEstado As DataRow
        Dim rowSumador As DataRow

        Try
            ' The caption is set back to "Procesar" on both the success path and the Catch path;
            ' DoEvents lets "Espere" paint before the queries block the UI thread.
            btnBuscar.Text = "Espere"
            System.Windows.Forms.Application.DoEvents()
            ' The upper bound is midnight at the end of fHasta's day, so the end date is included.
            ' Example: 25/10 to 25/10 is 25/10 00:00 to 26/10 00:00.

            Campo = cbCampo.Text
            ' Display names become column names; any other text passes through unchanged and goes
            ' into the SQL as a column name.
            Select Case Campo
                Case "Pedido"
                    Campo = "id_order"
                Case "Fecha"
                    Campo = "date_add"
            End Select

            'Antes comprobaba si el campo es "total_paid_real" y cambiaba el signo del valor, para que se adaptase a lo pedido
            ' pero al subir de PHP 5.2 a 5.4 el separador de decimales pasó a ser el punto, no afectando el return value
            SelectorTexto = cbSelector.Text

            If SelectorTexto = "Contenga" Then
                CadenaBuscada = MySql.Data.MySqlClient.MySqlHelper.EscapeString(TextBoxExt_00.Text)
                'REPASAR ESTO, despreciado el BETWEEN porque no funciona, mejor comprobar el año, mes y día por separado
                If Campo = "date_add" Then
                    sqlCadena = "SELECT * FROM " & PrefijoBDAPS & "_orders WHERE date_add>= '" & FechaMySQL(fDesde.Value.Date) & "' and date_add<  '" & FechaMySQL(fHasta.Value.Date.AddDays(1)) & "' ORDER BY date_add DESC, id_order DESC"
                Else
                    ' LIKE compares the text form of the column, so '%12%' on id_order matches 12,
                    ' 112 and 120.
                    sqlCadena = "SELECT * FROM " & PrefijoBDAPS & "_orders WHERE " & Campo & " LIKE '%" & CadenaBuscada & "%' ORDER BY " & Campo
                End If
            ElseIf SelectorTexto = "Empiece" Then
                CadenaBuscada = MySql.Data.MySqlClient.MySqlHelper.EscapeString(TextBoxExt_00.Text)
                ' Prefix match: '12%' on id_order matches 12, 120 and 1234; on date_add it matches
                ' the start of its 'YYYY-MM-DD hh:mm:ss' text.
                sqlCadena = "SELECT * FROM " & PrefijoBDAPS & "_orders WHERE " & Campo & " LIKE '" & CadenaBuscada & "%' ORDER BY " & Campo
            ElseIf SelectorTexto = "Ver todos" Then
                ' No filter at all; Campo only chooses the sort order, newest first.
                Select Case Campo
                    Case "date_add"
                        sqlCadena = "SELECT * FROM " & PrefijoBDAPS & "_orders ORDER BY date_add DESC, id_order DESC"
                    Case "id_order"
                        sqlCadena = "SELECT * FROM " & PrefijoBDAPS & "_orders ORDER BY id_order DESC"
                End Select
            End If
            losDATOS = Mod_ADO_Utilidades.DATOS_TABLA(sqlCadena)

            ListView1.Items.Clear()

            For Each docRoot In losDATOS.Tables(0).Rows
                ' One extra query per order fetches the state name in cod_LANG; if a state has no
                ' name in that language, Rows(0) throws and the Catch leaves the list partly
                ' filled.
                ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT name FROM " & PrefijoBDAPS & "_order_state_lang WHERE id_lang= " & cod_LANG & " AND id_order_state= " & docRoot("current_state")) 'El último nodo
                nombreEstado = ds.Tables(0).Rows(0)

                itmX = New ListViewItem()
                itmX = New ListViewItem(docRoot("id_order").ToString)
                itmX.SubItems.Add(NOMBRE_CLIENTE_PRESTASHOP(docRoot("id_customer")))
                ' Keeps the first 10 characters of the date's string form and parses them again,
                ' so only the date part shows, e.g. "dd/MM/yyyy hh:mm:ss" becomes "dd/MM/yyyy".
                itmX.SubItems.Add(Format(Date.Parse(Strings.Left(docRoot("date_add").ToString, 10)), "dd/MM/yyyy"))
                itmX.SubItems.Add(Format(docRoot("total_paid_real"), Formato2mil))
                itmX.SubItems.Add(nombreEstado("name"))
                ListView1.Items.Add(itmX)
            Next
            Call colorearListView(ListView1)
            dsTotal = New DataSet()
            ' If tpv_parametros has no row, ParamTable stays 0.
            dsTotal = Mod_ADO_Utilidades.DATOS_TABLA("SELECT n_pedido FROM tpv_parametros")
            If dsTotal.Tables(0).Rows.Count > 0 Then
                rowTotal = dsTotal.Tables(0).Rows(0)
                ParamTable = rowTotal("n_pedido")
            End If
            dsTotal = Nothing
            ' MAX returns NULL on an empty table, which is treated as 0 below.
            dsTotal = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(id_order) AS MAXIMO FROM " & PrefijoBDAPS & "_orders")
            If dsTotal.Tables(0).Rows.Count > 0 Then
                rowSumador = dsTotal.Tables(0).Rows(0)
                If IsDBNull(rowSumador("MAXIMO")) Then
                    Pedido = 0
                Else
                    Pedido = rowSumador("MAXIMO")
                End If
            Else
                Pedido = 0
            End If
            ' Writes only when the values differ, e.g. stored 150 and highest order 152 updates
            ' n_pedido to 152; dbCommand must already have an open connection.
            If Pedido <> ParamTable Then
                dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET n_pedido=" & Pedido
                dbCommand.ExecuteNonQuery()
            End If
            btnBuscar.Text = "Procesar"
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnBuscar.Text = "Procesar"
        End Try
    End Sub
    'Permite que se seleccione todo el contenido del texto escrito en el campo de búsqueda
    Private Sub TextBoxExt_00_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.Enter
        Me.TextBoxExt_00.SelectAll()
    End Sub
    'Cambia la cadena a buscar dependiendo de si selecciona "contenga, empiece o ver todos
    Private Sub cbSelector_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSelector.SelectedValueChanged
        If cbSelector.Text = "Ver todos" Then
            cbCampo.Enabled = False
            TextBoxExt_00.Enabled = False
            Cargar_Datos()
        Else
            cbCampo.Enabled = True
            TextBoxExt_00.Enabled = True
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
        End If
    End Sub
    'Pulsación de botón de búsqueda
    Friend Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        ' Friend, so code outside the form can also start a search.
        Cargar_Datos()
    End Sub
    'Selección de cliente en el campo de texto
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Boton_Ver and the auto-load rebuild the id by removing "Pedido: ", so this label format
        ' must stay the same.
        lblnPedido.Text = "Pedido: " & ListView1.SelectedItems(0).Text
    End Sub
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Each header click installs a new comparer for that column index, and the list is sorted
        ' again with it.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        cbCampo.SelectedIndex = 0
        cbSelector.SelectedIndex = 2
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub btnVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer.Click
        Boton_Ver()
    End Sub
    ''' <summary>
    ''' If the detail panel is shown, hides it and disables btnAVentas; otherwise loads the order
    ''' named in lblnPedido into ListView2 and the detail controls.
    ''' </summary>
    Friend Sub Boton_Ver()
        Dim dsTL, ds As DataSet
        Dim row, row3 As DataRow
        Dim itmX As ListViewItem
        Dim AtributoName As String = Nothing
        If PanelLineas.Visible = True Then
            PanelLineas.Visible = False
            btnAVentas.Enabled = False
        Else
            'REPASAR ESTE TROZO DE CÓDIGO ANTES DE PONERLO EN FUNCIONAMIENTO -------------------------------------
            If lblnPedido.Text = "Seleccione pedido" Then
                MessageBox.Show("Seleccione pedido", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ListView2.Items.Clear()
            PanelLineas.Visible = True

            Try
                dsTL = Mod_ADO_Utilidades.DATOS_TABLA("SELECT product_id, product_attribute_id, product_name, product_quantity, unit_price_tax_incl, product_ean13 FROM " & PrefijoBDAPS & "_order_detail WHERE id_order= " & Replace(lblnPedido.Text, "Pedido: ", ""))
                For Each row In dsTL.Tables(0).Rows
                    If row("product_attribute_id") = 0 Then
                        AtributoName = ""
                    End If
                    itmX = New ListViewItem()
                    ' Column 0 holds the EAN13 that btnAVentas_Click uses to build each
                    ' clsProductos; SubItems 3 and 4 (quantity and price) are copied to the sales
                    ' grid.
                    itmX = New ListViewItem(row("product_ean13").ToString)
                    itmX.SubItems.Add(row("product_name"))
                    itmX.SubItems.Add(AtributoName)
                    itmX.SubItems.Add(row("product_quantity"))
                    itmX.SubItems.Add(Format(row("unit_price_tax_incl"), Formato2mil))
                    ListView2.Items.Add(itmX)
                Next
                dsTL = Nothing
                Call colorearListView(ListView2)
                'Muestra estado
                If ListView1.SelectedItems.Count > 0 Then
                    lblEstado.Text = ListView1.SelectedItems(0).SubItems(4).Text
                Else
                    lblEstado.Text = ListView1.Items(0).SubItems(4).Text
                End If
                dsTL = Mod_ADO_Utilidades.DATOS_TABLA("SELECT id_customer, id_address_delivery, payment, gift, gift_message, current_state, id_carrier FROM " & PrefijoBDAPS & "_orders WHERE id_order= " & Replace(lblnPedido.Text, "Pedido: ", ""))
                row = dsTL.Tables(0).Rows(0)
                ' Kept for btnAVentas_Click, which puts this customer on the sale.
                ClienteSeleccionado = row("id_customer")
                txtFormaPago.Text = row("payment")
                If row("gift") = 1 Then
                    ckEsRegalo.Checked = True
                    If row("gift_message") <> "" Then
                        txtMsgRegalo.Text = row("gift_message")
                    End If
                Else
                    ckEsRegalo.Checked = False
                    txtMsgRegalo.Text = ""
                End If
                'Cliente e Email
                ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT firstname, lastname, email FROM " & PrefijoBDAPS & "_customer WHERE id_customer= " & row("id_customer"))
                row3 = ds.Tables(0).Rows(0)
                lblClienteMail.Text = row3("firstname") & " " & row3("lastname") & "  (" & row3("email") & ")"
                ds = Nothing
                'Dirección de envío
                ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT id_address, id_customer, alias, company, lastname, firstname, address1, address2, postcode, city, other, phone, phone_mobile, dni FROM " & PrefijoBDAPS & "_address WHERE id_address= " & row("id_address_delivery"))
                row3 = ds.Tables(0).Rows(0)
                ' The delivery address fields are joined with line breaks in a fixed order: name,
                ' company and alias, address lines, postcode and city, dni, phones, other.
                txtEnvio.Text = row3("firstname") & " " & row3("lastname") & vbNewLine & row3("company") & " " & row3("alias") & vbNewLine & row3("address1") & vbNewLine & row3("address2") & vbNewLine & row3("postcode") & " " & row3("city") & vbNewLine & row3("dni") & vbNewLine & row3("phone") & " " & row3("phone_mobile") & vbNewLine & row3("other")
                ds = Nothing
                'Método transporte
                ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT name FROM " & PrefijoBDAPS & "_carrier WHERE id_carrier= " & row("id_carrier"))
                row3 = ds.Tables(0).Rows(0)
                lblTransportista.Text = "Transporte: " & row3("name")
                ds = Nothing
                'Estados pedido
                ds = Mod_ADO_Utilidades.DATOS_TABLA("SELECT delivery, shipped, paid FROM " & PrefijoBDAPS & "_order_state WHERE id_order_state= " & row("current_state"))
                row3 = ds.Tables(0).Rows(0)
                ' The order state's delivery, shipped and paid flags set the three checkboxes; any
                ' value other than 1 clears a checkbox.
                If row3("delivery") = 1 Then
                    ckEntregado.Checked = True
                Else
                    ckEntregado.Checked = False
                End If
                If row3("shipped") = 1 Then
                    ckEnviado.Checked = True
                Else
                    ckEnviado.Checked = False
                End If
                If row3("paid") = 1 Then
                    ckPagado.Checked = True
                Else
                    ckPagado.Checked = False
                End If

                ' Reached only if every query above succeeded; an exception leaves the button as
                ' it was.
                btnAVentas.Enabled = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub btnVer_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVer.ClickButtonArea

    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Mod_Excel.Exportar_Tickets(ListView1)
    End Sub

    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        ' Replacing the key with Chr(0) stops the text box from taking it, so "$" cannot be typed
        ' into the search text.
        If CStr(e.KeyChar) = "$" Then e.KeyChar = Chr(0)
    End Sub

    Private Sub btnAVentas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAVentas.Click
        ' Disabled at once, so a second click cannot add the lines again until Boton_Ver enables
        ' the button.
        btnAVentas.Enabled = False
        Dim producto As clsProductos
        Dim i, CLiClienteActual As Integer
        Dim laNuevaVenta As Ventas
        Dim EANactual As String = Nothing
        ' Both branches fill the grid the same way; this one writes into the Ventas form that owns
        ' this one, and any other owner makes the cast throw.
        If FlagDesdeVentas = True Then
            For i = 0 To ListView2.Items.Count - 1
                ' Each product is rebuilt from the EAN13 in column 0 of ListView2.
                producto = New clsProductos(ListView2.Items(i).Text, 0, False)
                ' RowCount is raised first, and the new last row has index RowCount, so every cell
                ' below is written to that new row.
                CType(Owner, Ventas).GridControl1.RowCount += 1
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 0).Text = producto.Id
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 1).Text = producto.EAN13
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 2).Text = producto.Nombre
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 3).CellValue = ListView2.Items(i).SubItems(3).Text
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 4).CellValue = ListView2.Items(i).SubItems(4).Text
                ' Column 5 gets the combination id looked up by EAN13 and column 6 starts at 0.
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 5).CellValue = ID_COMBINACION(producto.EAN13)
                CType(Owner, Ventas).GridControl1.Item(CType(Owner, Ventas).GridControl1.RowCount, 6).CellValue = 0
                EANactual = producto.EAN13
                producto = Nothing
            Next
            ' EANactual holds the last line's EAN13, or Nothing if ListView2 was empty.
            CType(Owner, Ventas).Foto_Venta(EANactual)
            CType(Owner, Ventas).lblStockRemoto.Visible = False
            CType(Owner, Ventas).lblPuntosGratis.Visible = False
            'Saco la suma, los impuestos y el número de artículos.
            CType(Owner, Ventas).Calcular_Total()
            CType(Owner, Ventas).Fin_Anyadir_Articulo()
            CType(Owner, Ventas).lblCodCliente.Text = ClienteSeleccionado
            CType(Owner, Ventas).lblCliente.Text = NOMBRE_CLIENTE(ClienteSeleccionado, "")
            Dim PtosCliente As Integer
            ' Points times EurosPuntos gives their money value, e.g. 200 points at 0.05 shows
            ' 10.00 €.
            PtosCliente = PUNTOS_CLIENTE(ClienteSeleccionado, EurosPuntos)
            CType(Owner, Ventas).lblPuntos.Text = PtosCliente & " puntos acumulados. " & Format(PtosCliente * EurosPuntos, Formato2) & " €"

        Else
            'Aquí hay algo raro, laNuevaVenta puede referirse a la propia Form Ventas o a otra independiente
            'ACTUADO Ser realiza diferente en Ventas, ahora guarda los datos de la BD prestashop en memoria (siempre están cargados) y, cuando se abre Ventas (Boton_NuevaVenta_Click) se 
            ' llama a Borrar(). En este otro formulario se llama desde Pedidos.vb para cargar un pedido previamente ingresado, directamente, con los datos vaciados
            laNuevaVenta = New Ventas
            ' The new sales form is owned by this form, and its grid is filled before Show, so it
            ' opens already holding the order's lines.
            Me.AddOwnedForm(laNuevaVenta)

            For i = 0 To ListView2.Items.Count - 1
                producto = New clsProductos(ListView2.Items(i).Text, 0, False)
                laNuevaVenta.GridControl1.RowCount += 1
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 0).Text = producto.Id
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 1).Text = producto.EAN13
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 2).Text = producto.Nombre
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 3).CellValue = ListView2.Items(i).SubItems(3).Text
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 4).CellValue = ListView2.Items(i).SubItems(4).Text
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 5).CellValue = ID_COMBINACION(producto.EAN13)
                laNuevaVenta.GridControl1.Item(laNuevaVenta.GridControl1.RowCount, 6).CellValue = 0
                EANactual = producto.EAN13
                producto = Nothing
            Next
            laNuevaVenta.Foto_Venta(EANactual)
            laNuevaVenta.lblStockRemoto.Visible = False
            laNuevaVenta.lblPuntosGratis.Visible = False
            'Saco la suma, los impuestos y el número de artículos.
            laNuevaVenta.Calcular_Total()
            laNuevaVenta.Fin_Anyadir_Articulo()
            laNuevaVenta.lblCodCliente.Text = ClienteSeleccionado
            laNuevaVenta.lblCliente.Text = NOMBRE_CLIENTE(ClienteSeleccionado, "")
            CLiClienteActual = PUNTOS_CLIENTE(ClienteSeleccionado, EurosPuntos)
            laNuevaVenta.lblPuntos.Text = CLiClienteActual & " puntos acumulados. " & Format(CLiClienteActual * EurosPuntos, Formato2) & " €"
            TicketDePrestashop = 1 'Para saber que viene de la BD de Prestashop
            laNuevaVenta.Show()
        End If
    End Sub
    Private Sub btnAVentas_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAVentas.ClickButtonArea

    End Sub
End Class
