' Runs the touch-screen sales form: ticket lines are added to or removed from GridControl1, and
' on-screen keypad buttons type into whichever input box last had focus. Vendor, client and
' product pickers open a Buscador_G window owned by this form. btnCobrar opens the payment panel
' with preset amounts. Crear_Ticket then walks the grid to save each line, update stock, rentals
' and gift cards, save the ticket header, credit loyalty points and optionally issue a voucher.
' Cargar_Categorias pages category or brand names across eight buttons, keeping its position in
' IndiceCategorias.
Imports CButtonLib.CButton
Imports System.Data.Odbc
Imports Syncfusion.Windows.Forms.Grid
Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

#Region "Botones teclado numérico"

    Private Sub btnBorrarLinea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarLinea.Click

        ' Row 0 is the grid header, and an empty column 0 means the current row holds no product,
        ' so neither can be deleted.
        If GridControl1.CurrentCell.RowIndex = 0 Or GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue = "" Then
            MessageBox.Show("Seleccione línea a borrar", "Selección", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The question shows column 2 (description) with column 0 (id) in brackets. Answering No
        ' leaves the grid untouched.
        If MessageBox.Show("¿Desea borrar la línea: " & GridControl1.Item(GridControl1.CurrentCell.RowIndex, 2).CellValue & " (" & GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue & ") ?", "Quitar producto", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Start and end are the same index, so exactly one row, the current one, is removed.
        Me.GridControl1.Model.Rows.RemoveRange(Me.GridControl1.CurrentCell.RowIndex, Me.GridControl1.CurrentCell.RowIndex)
        Me.GridControl1.Selections.Clear()
        ' After the removal the selection moves to the last remaining row. On an empty grid
        ' nothing is selected.
        If Me.GridControl1.RowCount > 0 Then
            Me.GridControl1.Selections.Add(GridRangeInfo.Row(Me.GridControl1.RowCount))
            Me.GridControl1.ScrollCellInView(GridRangeInfo.Row(Me.GridControl1.RowCount))
        End If
        ' The total is recomputed after every removal, so the payment figures never use the
        ' deleted line.
        Calcular_Total()
        TextBoxExt_00.Focus()
    End Sub

    ''' <summary>
    ''' Clicking a keypad button takes focus away from the input box. FocoActivo names the box that
    ''' last had focus; it gets focus back first, so the SendKeys call below types into that box and
    ''' not into the button.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, _
        btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click, _
        btnENTER.Click, btnRetroceso.Click, btnSuprimir.Click, btnPunto.Click, btn0.Click

        'Según se pulsen los diferentes botones, los textos se incorporaran al foco correspondiente
        Select Case FocoActivo
            ' With no box recorded, focus is not moved and the keystroke goes to whatever control
            ' holds focus.
            Case Nothing
            Case "TextBoxExt_00"
                TextBoxExt_00.Focus()
            Case "TextBoxExt_01"
                TextBoxExt_01.Focus()
            Case "TextBoxExt_02"
                TextBoxExt_02.Focus()
            Case "CurrencyTextBox_00"
                CurrencyTextBox_00.Focus()
            Case "CurrencyTextBox_01"
                CurrencyTextBox_01.Focus()
            Case "CurrencyTextBox_02"
                CurrencyTextBox_02.Focus()
            Case "CurrencyTextBox_03"
                CurrencyTextBox_03.Focus()
            Case "CurrencyTextBox_04"
                CurrencyTextBox_04.Focus()
            Case "CurrencyTextBox_05"
                CurrencyTextBox_05.Focus()
            Case "CurrencyTextBox_06"
                CurrencyTextBox_06.Focus()
            Case "CurrencyTextBox_08"
                CurrencyTextBox_08.Focus()
            Case "CurrencyTextBox_09"
                CurrencyTextBox_09.Focus()
            Case "CurrencyTextBox_10"
                CurrencyTextBox_10.Focus()
            Case "CurrencyTextBox_11"
                CurrencyTextBox_11.Focus()
            Case "CurrencyTextBox_12"
                CurrencyTextBox_12.Focus()
        End Select

        ' Special keys are picked by the button's Tag. Any other button sends its own caption, a
        ' digit or the decimal point, as typed text.
        Select Case sender.tag
            Case "ENTER"
                SendKeys.Send("{ENTER}")
            Case "RETROCESO"
                SendKeys.Send("{BACKSPACE}")
            Case "SUPRIMIR"
                SendKeys.Send("{DELETE}")
            Case Else
                SendKeys.Send(CType(sender, CButtonLib.CButton).Text)
        End Select

    End Sub

#End Region

    Private Sub btnVendedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendedores.Click

        ' The picker is shown modeless and owned by this form, so it stays in front of the sales
        ' screen and closes with it. This handler returns at once, and the pick is handled by the
        ' picker.
        Dim nBuscador As New Buscador_G
        Me.AddOwnedForm(nBuscador)
        nBuscador.lblBuscador.Text = "Fichero de vendedores"
        ' vFormulario is the string that tells Buscador_G which list it serves and which form
        ' asked for it.
        nBuscador.vFormulario = "Vendedores-VENTAS"

        nBuscador.Show()

    End Sub

    Private Sub btnClientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClientes.Click

        Dim nBuscador As New Buscador_G
        Me.AddOwnedForm(nBuscador)
        nBuscador.lblBuscador.Text = "Fichero de clientes"
        ' Same pattern as the vendor picker, with the client list.
        nBuscador.vFormulario = "Clientes-VENTAS"

        nBuscador.Show()

    End Sub
    Private Sub btnArticulos_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles btnArticulos.ChangeUICues

    End Sub

#Region "Cobrar"
    Private Sub btnCobrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobrar.Click

        ' A sale cannot be charged without a vendor. This is checked before the grid is checked
        ' for lines.
        If Trim(lblVendedor.Text) = "" Then
            MessageBox.Show("Seleccione vendedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        FlagOperacionRealizada = True

        If GridControl1.RowCount = 0 Then
            MessageBox.Show("No hay artículos para cobrar", "???", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' All four ticket-type buttons are enabled again each time the panel opens, and any
        ' earlier voucher number is cleared.
        btnTicketAmbos.Enabled = True
        btnTicketNormal.Enabled = True
        btnTicketRegalo.Enabled = True
        btnNoTicket.Enabled = True
        lblnVale.Text = ""

        ' For a negative total (more returned than bought), the cash box is preset to that
        ' negative amount and the change box to 0. For a positive total, cash starts at 0 and box
        ' 07 holds the negated total. For example, a 25.00 total shows -25.00 until payments cover
        ' it.
        If CurrencyTextBox_00.DecimalValue < 0 Then
            CurrencyTextBox_02.DecimalValue = CurrencyTextBox_00.DecimalValue
            CurrencyTextBox_07.DecimalValue = 0
        Else
            CurrencyTextBox_02.DecimalValue = 0
            CurrencyTextBox_07.DecimalValue = -CurrencyTextBox_00.DecimalValue
            If CurrencyTextBox_02.DecimalValue > 0 Then
                CurrencyTextBox_02.DecimalValue = CurrencyTextBox_00.DecimalValue
            End If
        End If

        ' Card, voucher, PayPal and store-card amounts start at zero, so only what the cashier
        ' types is recorded for this sale.
        CurrencyTextBox_03.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0
        CurrencyTextBox_05.DecimalValue = 0
        CurrencyTextBox_06.DecimalValue = 0

        PanelCobro.Visible = True
        ' The cash amount is selected, so keypad input replaces it instead of being added to it.
        CurrencyTextBox_02.SelectAll()
        CurrencyTextBox_02.Focus()

    End Sub
#End Region

#Region "Compras"

    Private Sub btnArticulos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulos.ClickButtonArea

        Dim nBuscador As New Buscador_G
        Me.AddOwnedForm(nBuscador)
        nBuscador.lblBuscador.Text = "Fichero de productos"
        ' Same picker pattern, with the product list, opened from the button's own click area.
        nBuscador.vFormulario = "Productos-VENTAS"

        nBuscador.Show()

    End Sub

#End Region


    ''' <summary>
    ''' Saves the sale shown in the grid. nBarras returns the ticket barcode used by the caller, or
    ''' an empty string if anything fails.
    ''' </summary>
    Private Sub Crear_Ticket(ByRef nBarras As String)

        Dim nLinea As clsTicketsLinea

        Dim i As Integer
        Dim Producto As clsProductos

        ' The ticket barcode is the store prefix followed by 15 digits of the current time: day,
        ' month, two-digit year, hour, minute, second, millisecond. All lines, rentals and the
        ' header share it.
        Dim BarrasTicket As String = Mod_Variables.MarcaTienda & CStr(Format(Now, "ddMMyyHHmmssfff"))

        nBarras = BarrasTicket
        Dim nId As Integer
        Dim nPrecio, nDescuento As Double
        Dim nIdCombinacion As Integer
        Dim nCantidad As Double
        Dim nCodigoBarras, nDescripcion As String

        Dim nPuntos As Integer = 0
        Dim aPuntos As Double

        Try
            Dim nParametro As New clsParametros
            ' The ticket number is read and the stored counter is raised before any line is
            ' written, so this sale keeps its number even if a later step fails.
            Dim nNumeroTicket As Integer = nParametro.NumeroTicket
            nParametro.Aumentar_NumeroTicket()
            nParametro = Nothing

            ' Grid rows are 1-based. The columns are: 0 id, 1 barcode, 2 description, 3 quantity,
            ' 4 price, 5 combination id, 6 discount, 7 rental flag. Parse throws on empty or
            ' non-numeric text, which sends control to the Catch.
            For i = 1 To Me.GridControl1.RowCount

                nId = Integer.Parse(Me.GridControl1.Item(i, 0).Text)
                nCodigoBarras = Me.GridControl1.Item(i, 1).Text
                nDescripcion = Me.GridControl1.Item(i, 2).Text
                nCantidad = Double.Parse(Me.GridControl1.Item(i, 3).Text)
                nPrecio = Double.Parse(Me.GridControl1.Item(i, 4).Text)
                nIdCombinacion = Integer.Parse(Me.GridControl1.Item(i, 5).Text)
                nDescuento = Double.Parse(Me.GridControl1.Item(i, 6).Text)

                ' Each line is keyed by the ticket barcode and its row position i.
                nLinea = New clsTicketsLinea(BarrasTicket, i, True)
                nLinea.Ticket = nNumeroTicket
                nLinea.Fecha = Now.Date
                nLinea.Cliente = lblCodCliente.Text

                nLinea.CodigoBarras = nCodigoBarras
                nLinea.CodigoArticulo = ""
                nLinea.Referencia = ""
                nLinea.Descripcion = nDescripcion
                nLinea.Cantidad = nCantidad
                nLinea.PrecioVenta = nPrecio
                nLinea.Descuento = nDescuento
                nLinea.Id = nId
                nLinea.IdCombinacion = nIdCombinacion
                nLinea.Tienda = nTienda
                nLinea.Caja = nCaja

                ' Barcode "0" marks a line with no catalogue product. It gets VAT type 1, zero
                ' cost, family and supplier, uses the charged price as list price, and stock is
                ' not touched.
                If nCodigoBarras = "0" Then

                    nLinea.Familia = 0
                    nLinea.Proveedor = 0
                    nLinea.Coste = 0
                    nLinea.TipoIVA = 1
                    nLinea.PVP = nPrecio
                Else
                    ' For catalogue products, the line takes family, supplier, cost, VAT and list
                    ' price from the product record, and stock is reduced by the sold quantity.
                    Producto = New clsProductos(nCodigoBarras, 0, False)

                    nLinea.Familia = Producto.Categoria
                    nLinea.Proveedor = Producto.Proveedor
                    nLinea.Coste = Producto.Coste
                    nLinea.TipoIVA = Producto.IVA
                    nLinea.PVP = Producto.Precio
                    nLinea.Referencia = Producto.Referencia

                    Mod_Funciones.ACTUALIZAR_STOCK(nCodigoBarras, nCantidad, False, nTienda)
                End If

                nLinea.GrabarNuevo()


                'CALCULO DE PUNTOS PARA ESTE TICKET
                If nCodigoBarras <> "0" Then
                    ' Points accrue only when the client chose to accumulate and neither the
                    ' charged price nor the list price is zero, which also keeps the division
                    ' below away from zero.
                    If Not (nPrecio = 0 Or Producto.Precio = 0) Then
                        If ckAcumular.Checked Then
                            aPuntos = 0
                            If Producto.Puntos <> 0 Then
                                If Not IsNumeric(Producto.Precio) Then
                                    aPuntos = Producto.Puntos
                                ElseIf Producto.Precio = nPrecio Then
                                    aPuntos = Producto.Puntos
                                Else
                                    ' Points scale with the discount. For example, a product worth
                                    ' 10 points with a list price of 20.00 sold at 15.00 gives 15
                                    ' * 10 / 20 = 7.5 points per unit.
                                    aPuntos = (nPrecio * Producto.Puntos) / Producto.Precio
                                End If
                                ' nPuntos is an Integer, so each addition is rounded. Two units of
                                ' the example give 7.5 * 2 = 15.
                                nPuntos = nPuntos + aPuntos * nCantidad
                            End If
                        End If
                    End If
                End If

                Producto = Nothing
                nLinea = Nothing

                ' Lets the form repaint while long tickets are saved.
                System.Windows.Forms.Application.DoEvents()

                'grabar los datos del producto alquilado si procede
                If Me.GridControl1.Item(i, 7).Text = "1" Then
                    ' Date, time, price and ids are built into the SQL text, and the text fields
                    ' use "?" placeholders. ODBC binds placeholders by position, so the
                    ' AddWithValue calls below must stay in the same order as the "?" marks; their
                    ' names are ignored.
                    dbCommand.CommandText = "INSERT INTO tpv_productos_alquilados SET " & _
                        "BarrasTicket=?," & _
                        "Ticket=" & nNumeroTicket & "," & _
                        "Fecha='" & FechaMySQL(Now.Date) & "'," & _
                        "Hora='" & Format(Now, "HH:mm") & "'," & _
                        "HoraDevolucion=?," & _
                        "Cliente=?," & _
                        "CodigoBarras=?," & _
                        "Descripcion=?," & _
                        "PrecioVenta=" & MySqlNumero(nPrecio) & "," & _
                        "Id=" & nId & "," & _
                        "Id_combinacion=" & nIdCombinacion & "," & _
                        "Tienda=?," & _
                        "Caja=?"
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@BarrasTicket", BarrasTicket)
                    ' The return time is read from the next grid row, whose description holds
                    ' "Devolución a: " followed by the time. So a rental row is expected to be
                    ' followed by that row.
                    dbCommand.Parameters.AddWithValue("@HoraDevolucion", Replace(Me.GridControl1.Item(i + 1, 2).Text, "Devolución a: ", ""))
                    dbCommand.Parameters.AddWithValue("@Cliente", lblCodCliente.Text)
                    dbCommand.Parameters.AddWithValue("@CodigoBarras", nCodigoBarras)
                    dbCommand.Parameters.AddWithValue("@Descripcion", nDescripcion)
                    dbCommand.Parameters.AddWithValue("@Tienda", nTienda)
                    dbCommand.Parameters.AddWithValue("@Caja", nCaja)

                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If

                'grabar los datos de la tarjeta regalo 
                If Strings.Left(Me.GridControl1.Item(i, 2).Text, 8) = "T.Regalo" Then
                    ' The gift card code is the description with the "T.Regalo " prefix removed.
                    ' The card's stored value grows by the line price.
                    Dim nValor As String = Replace(Me.GridControl1.Item(i, 2).Text, "T.Regalo ", "")
                    dbCommand.CommandText = "UPDATE tpv_tarjetas_regalo FIELDS SET " & _
                        "valor= valor + " & MySqlNumero(nPrecio) & _
                        " WHERE codigo=?"
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@codigo", nValor)

                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If

            Next

            TicketDePrestashop = 0

            '------------------------------------------------------------------
            'Grabar los datos de cobro del cliente en el ticket general
            '------------------------------------------------------------------

            Dim nTicket As New clsTickets(BarrasTicket, True)
            ' The header stores the total and each payment method exactly as left in the payment
            ' panel's boxes, under the same barcode and ticket number as the lines.
            With nTicket
                .Ticket = nNumeroTicket
                .Fecha = Now.Date
                .Hora = Format(Now, "HH:mm").ToString
                .Vendedor = lblCodVendedor.Text
                .Cliente = lblCodCliente.Text
                .Total = CurrencyTextBox_00.DecimalValue
                .Efectivo = CurrencyTextBox_02.DecimalValue
                .Tarjeta = CurrencyTextBox_03.DecimalValue
                .Vale = CurrencyTextBox_04.DecimalValue
                .Paypal = CurrencyTextBox_05.DecimalValue
                .TarjetaTienda = CurrencyTextBox_06.DecimalValue
                .Devolucion = CurrencyTextBox_07.DecimalValue
                .Tienda = nTienda
                .Caja = nCaja
                .EsAMEX = TipoTarjeta

                .GrabarNuevo()

            End With

            ' A ticket numbered 0 is still saved; the cashier is only warned to check the counter
            ' settings.
            If nNumeroTicket = 0 Then MessageBox.Show("Atención, se ha grabado un ticket con el número 0. Revise los datos y acceda a Ficheros - Parámetros para comprobarlo.", "ATENCIÓN", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Points go only to a named client that exists in the client file, and only when the
            ' sale earned a non-zero amount.
            If lblCliente.Text <> "Venta mostrador" Then
                Dim nCliente As New clsClientes(lblCodCliente.Text, False)
                If nCliente.ClienteExistente Then
                    If nPuntos <> 0 Then
                        nCliente.Acumular_Puntos(nPuntos)
                    End If
                End If
                nCliente = Nothing
            End If

            ' A voucher is offered only for a refund sale (negative total) that leaves a positive
            ' amount in box 07. Its value is that amount.
            If CurrencyTextBox_00.DecimalValue < 0 And CurrencyTextBox_07.DecimalValue > 0 Then
                If MessageBox.Show("¿Desea generar un vale?", "Vales", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The voucher key is the time to the second. Its voucher number reuses the
                    ' ticket number, and its date and time are copied from the header.
                    Dim nVale As New clsVales(Format(Now, "ddMMyyHHmmss").ToString, 0, True)
                    nVale.Vale = nNumeroTicket
                    nVale.Fecha = nTicket.Fecha
                    nVale.Hora = nTicket.Hora
                    nVale.Vendedor = lblCodVendedor.Text
                    nVale.Cliente = lblCodCliente.Text
                    nVale.Total = CurrencyTextBox_07.DecimalValue
                    nVale.Tienda = nTienda
                    nVale.Caja = nCaja
                    nVale.GrabarNuevo()
                    nVale = Nothing

                    ' One voucher print per configured copy; DoEvents keeps the screen responsive
                    ' between copies.
                    For i = 1 To nCopiasVale
                        Mod_Funciones.Imprimir_Vale(nNumeroTicket)
                        Application.DoEvents()
                    Next
                End If
            End If

            nTicket = Nothing
            ' Closes the payment panel through its cancel button, the same way the cashier would.
            btnAnularCobro.PerformClick()

        Catch ex As Exception
            ' Lines, stock changes and gift card updates saved before the failing step stay saved.
            ' The caller gets an empty barcode, so it prints nothing and keeps the sale on screen.
            MsgBox(ex.Message)
            nBarras = ""
        End Try


    End Sub

    Private Sub btnAnularCobro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnularCobro.Click
        PanelCobro.Visible = False
    End Sub


#Region "Categorias"
    Private Sub btnTicketNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketNormal.Click
        ' Every ticket-type button ends the sale through Finalizar_Venta, and each passes its own
        ' mode string.
        Finalizar_Venta("NORMAL")
    End Sub

    Private Sub btnTicketNormal_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTicketNormal.ClickButtonArea

    End Sub


    Private Sub Cargar_Categorias()
        Dim Catego As DataTable
        Dim nPosicion As Integer

        Try

            ' IndiceCategorias holds the index of the first name not yet shown, so each call shows
            ' the next page of eight.
            nPosicion = IndiceCategorias.IntegerValue

            'Tablas de categorias y marcas para la parte izquierda de la venta
            If MarcasEnVentas = 0 Then
                losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_categorias ORDER BY nombre")
            Else
                losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_marcas ORDER BY nombre")
            End If

            ' Each table in the returned set is paged the same way and writes to the same eight
            ' buttons.
            For Each Catego In losDATOS.tables
                Dim Ultimo As Integer = Catego.Rows.Count - 1

                ' An empty table means no names or no connection; the user is told and the form is
                ' asked to close.
                If Ultimo = -1 Then
                    MessageBox.Show("No existen productos o la conexión no ha sido establecida", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                End If

                ' Past the last name, the buttons and the index stay as they are, so pressing
                ' "more" on the last page does nothing.
                If nPosicion > Ultimo Then Exit Sub

                ' Buttons are cleared first, so on a short last page the unused buttons stay
                ' blank. btnCategoriasMenos counts those blanks.
                Me.btnCategoria1.Text = ""
                Me.btnCategoria2.Text = ""
                Me.btnCategoria3.Text = ""
                Me.btnCategoria4.Text = ""
                Me.btnCategoria5.Text = ""
                Me.btnCategoria6.Text = ""
                Me.btnCategoria7.Text = ""
                Me.btnCategoria8.Text = ""

                If nPosicion <= Ultimo Then
                    Me.btnCategoria1.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

                If nPosicion <= Ultimo Then
                    Me.btnCategoria2.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

                If nPosicion <= Ultimo Then
                    Me.btnCategoria3.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If
                If nPosicion <= Ultimo Then
                    Me.btnCategoria4.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If
                If nPosicion <= Ultimo Then
                    Me.btnCategoria5.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

                If nPosicion <= Ultimo Then
                    Me.btnCategoria6.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

                If nPosicion <= Ultimo Then
                    Me.btnCategoria7.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

                If nPosicion <= Ultimo Then
                    Me.btnCategoria8.Text = Catego.Rows(nPosicion).Item(0)
                    nPosicion = nPosicion + 1
                End If

            Next

            ' Example with 20 names: index 0 shows 0-7 and stores 8, then 8-15 and stores 16, then
            ' 16-19 with four blanks and stores 20.
            Me.IndiceCategorias.IntegerValue = nPosicion
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnCategoriasMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCategoriasMenos.Click
        ' An index of 8 or less means the first page is showing, so there is nothing to go back
        ' to.
        If Me.IndiceCategorias.IntegerValue <= 8 Then Exit Sub

        Dim i As Integer = 0
        If Me.btnCategoria8.Text = "" Then i = i + 1
        If Me.btnCategoria7.Text = "" Then i = i + 1
        If Me.btnCategoria6.Text = "" Then i = i + 1
        If Me.btnCategoria5.Text = "" Then i = i + 1
        If Me.btnCategoria4.Text = "" Then i = i + 1
        If Me.btnCategoria3.Text = "" Then i = i + 1
        If Me.btnCategoria2.Text = "" Then i = i + 1
        If Me.btnCategoria1.Text = "" Then i = i + 1

        ' Going back moves over the page on screen plus one full page. Filled buttons count as 8
        ' minus the blanks. With 20 names on the last page, index 20 and 4 blanks give 20 - (16 -
        ' 4) = 8, so names 8-15 are shown again.
        Me.IndiceCategorias.IntegerValue = Me.IndiceCategorias.IntegerValue - (16 - i)

        ' Keeps the index from going below the first name.
        If Me.IndiceCategorias.IntegerValue < 0 Then Me.IndiceCategorias.IntegerValue = 0

        Call Cargar_Categorias()

    End Sub

    Private Sub btnCategoriasMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCategoriasMas.Click
        ' Shows the next page; Cargar_Categorias itself stops at the end of the list.
        Call Cargar_Categorias()

    End Sub

#End Region

End Class
