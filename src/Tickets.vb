''' <summary>
''' Lists the current store's sales tickets and lets the user look at, reprint, cancel, re-pay or
''' return the lines of one of them. Cargar_Datos builds a query from the mode in cbSelector, the
''' field in cbCampo and the search text, then fills ListView1. Clicking a row stores its barcode in
''' lblnBarras, and the view, print, cancel and return handlers all read that label; "." means no
''' ticket is chosen. Boton_Ver loads the chosen ticket's lines into ListView2, and the return
''' buttons copy those lines with negated quantity into the owning Ventas form's grid, so Owner must
''' be a Ventas. Payment edits rewrite the tpv_tickets row and then reload the list.
''' </summary>
Public Class Tickets
    ''' <summary>
    ''' Sub-item indexes of a ListView1 row, which must follow the order of the SubItems.Add calls
    ''' in Cargar_Datos. The Tarjeta and AMEX columns are both filled from the single Tarjeta field,
    ''' and the EsAMEX flag decides which one gets it.
    ''' </summary>
    Const Columna_Barras = 0
    Const Columna_Ticket = 1
    Const Columna_Fecha = 2
    Const Columna_Vendedor = 3
    Const Columna_Cliente = 4
    Const Columna_Total = 5
    Const Columna_Efectivo = 6
    Const Columna_Tarjeta = 7
    Const Columna_AMEX = 8
    Const Columna_Vale = 9
    Const Columna_Paypal = 10
    Const Columna_TarjetaTienda = 11
    Const Columna_Devolucion = 12

    ''' <summary>
    ''' When a caller sets this to a barcode before the form loads, Tickets_Load searches for that
    ''' ticket and opens its lines at once. It is cleared afterwards, so any later load shows the
    ''' normal date view.
    ''' </summary>
    Friend FlagCargarAuto As String = ""
    Dim cCeC As String = "", cCeS As String = ""  'Para STOCK_DISPONIBLE: sin Prestashop y en la tienda actual

    Private Sub Tickets_Load(sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.DesktopLocation = New Point(0, 75)

        Try
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()


            'CARGAR COMBO DE CAMPOS
            'Campos
            cbCampo.Items.Add("CodigoBarras")
            cbCampo.Items.Add("Ticket")
            cbCampo.Items.Add("Fecha")
            cbCampo.Items.Add("Vendedor")
            cbCampo.Items.Add("Cliente")

            'SELECCIONAMOS EL PRIMER ELEMENTO DEL COMBO
            cbSelector.SelectedIndex = 0

            ' Auto-open path: field index 0 is CodigoBarras, so the barcode in the text box is
            ' matched against that column.
            If FlagCargarAuto <> "" Then
                cbCampo.SelectedIndex = 0
                TextBoxExt_00.Text = FlagCargarAuto
                ' Cargar_Datos is called directly, because a button's PerformClick does nothing
                ' while the form is still loading and not yet visible. Row 0 is then the searched
                ' ticket.
                Cargar_Datos()
                ' Lets pending window messages run before row 0 of the freshly filled list is
                ' read.
                Application.DoEvents()
                ' If the search finds no row, Items(0) raises an error and the Catch shows its
                ' message, so the return buttons stay hidden.
                lblnBarras.Text = ListView1.Items(0).Text
                lblnTicket.Text = "Ticket: " & ListView1.Items(0).SubItems(1).Text
                Boton_Ver()
                ' The return buttons are made visible only on this auto-open path.
                btnDevolverProducto.Visible = True
                btnDevolverTodos.Visible = True
                FlagCargarAuto = ""
            Else
                ' Default view: the Fecha field with today's date typed as dd/MM/yy, which
                ' Cargar_Datos checks with IsDate before querying.
                cbCampo.SelectedIndex = 2
                TextBoxExt_00.Text = Format(Now(), "dd/MM/yy")
                Cargar_Datos()
            End If


            ' User type 3 can neither cancel tickets nor open the cancelled-ticket list, and type
            ' 4 loses the Excel export.
            If TipoUsuario = 3 Then
                btnCancelar.Enabled = False
                btnVerCancelados.Enabled = False
            End If

            If TipoUsuario = 4 Then
                btnExcel.Visible = False
            End If
            
        Catch ex As Exception
            MsgBox(ex.Message, , Nothing)
        End Try
       
    End Sub


    'rutinas asociadas a las cajas de busqueda
    Private Sub Cargar_Datos()
        Dim sCampo As String
        Dim sValor As String
        Dim item As ListViewItem
        Dim rew
        
        Try
            
            'Si seleccionador es contenga
            If cbSelector.Text = "Contenga" Then
               
                sCampo = cbCampo.Text


                sValor = TextBoxExt_00.Text

                'Si el dato a buscar es numerico..
                If sCampo = "Fecha" Then

                    ' An invalid date stops the search before the list is cleared, so the previous
                    ' results stay on screen.
                    If Not IsDate(sValor) Then
                        MessageBox.Show("No ha introducido una fecha en formato correcto. Ej.: 01/01/2000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    sqlCadena = "SELECT * FROM tpv_tickets " & _
                        "WHERE Tienda= '" & nTienda & "' AND " & _
                        sCampo & "= '" & FechaMySQL(CDate(sValor)) & _
                        "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"

                ElseIf sCampo = "Cliente" Then

                    sqlCadena = "SELECT * FROM tpv_tickets " & _
                        "WHERE Tienda= '" & nTienda & "' AND " & _
                        sCampo & "= '" & EscaparSQL(sValor) & "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"

                Else
                    ' The field name goes into the SQL unquoted, which relies on every cbCampo
                    ' item being a real tpv_tickets column.
                    sqlCadena = "SELECT * FROM tpv_tickets " & _
                        "WHERE Tienda= '" & nTienda & "' AND " & _
                        sCampo & " LIKE '%" & EscaparSQL(sValor) & "%'" & _
                        " ORDER BY " & sCampo
                End If

                If sCampo = "Cliente" Then
                    sqlCadena = "SELECT * FROM tpv_tickets WHERE Tienda= '" & nTienda & "' AND " & sCampo & "= '" & EscaparSQL(sValor) & "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"
                End If

                'si el selector es empieza
            ElseIf cbSelector.Text = "Empiece" Then

                sCampo = cbCampo.Text
                sValor = TextBoxExt_00.Text

                ' A valid date is converted to the database date text so that a prefix match works
                ' on the stored format; any other text is matched exactly as typed.
                If sCampo = "Fecha" AndAlso IsDate(sValor) Then sValor = FechaMySQL(CDate(sValor))
                sqlCadena = "SELECT * FROM tpv_tickets WHERE Tienda= '" & nTienda & "' AND " & sCampo & " LIKE '" & EscaparSQL(sValor) & "%'" & " ORDER BY " & sCampo

                'si el selector es ver todos
            ElseIf cbSelector.Text = "Ver todos" Then

                sCampo = cbCampo.Text
                ' Date and ticket listings come newest first; any other field is sorted ascending.
                Select Case sCampo
                    Case "Fecha"
                        sqlCadena = "SELECT * FROM tpv_tickets WHERE Tienda= '" & nTienda & "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"
                    Case "Ticket"
                        sqlCadena = "SELECT * FROM tpv_tickets WHERE Tienda= '" & nTienda & "' ORDER BY Ticket DESC"
                    Case Else
                        sqlCadena = "SELECT * FROM tpv_tickets WHERE Tienda= '" & nTienda & "' ORDER BY " & sCampo
                End Select
            End If


            'CARGAMOS LA TABLA LOCAL CON ARREGLO AL SQL 
            losDATOS = DATOS_TABLA(sqlCadena)

            'RECORREMOS TABLA LOCAL PARA AÑADIR AL LIST VIEW
            ListView1.Items.Clear()
            ' rew is untyped, so rew("Campo") is resolved late against each DataRow.
            For Each rew In losDATOS.Tables(0).Rows

                item = New ListViewItem()
                item = New ListViewItem(rew("CodigoBarras").ToString())
                item.SubItems.Add(rew("Ticket"))
                item.SubItems.Add(rew("Fecha") & " - " & rew("Hora"))
                ' The seller and client names are looked up once for each row.
                item.SubItems.Add(NOMBRE_VENDEDOR(rew("Vendedor")))
                item.SubItems.Add(NOMBRE_CLIENTE(rew("Cliente"), ""))
                item.SubItems.Add(Format(rew("Total"), Formato2mil))
                item.SubItems.Add(Format(rew("Efectivo"), Formato2mil))
                ' The card amount goes to the AMEX column when EsAMEX is 1 and to the card column
                ' otherwise, with 0 in the other column. For example, Tarjeta 20 with EsAMEX 1
                ' shows 0 under card and 20 under AMEX.
                If rew("EsAMEX") = 1 Then
                    item.SubItems.Add(Format(0, Formato2mil))
                    item.SubItems.Add(Format(rew("Tarjeta"), Formato2mil))
                Else
                    item.SubItems.Add(Format(rew("Tarjeta"), Formato2mil))
                    item.SubItems.Add(Format(0, Formato2mil))
                End If
                item.SubItems.Add(Format(rew("Vale"), Formato2mil))
                item.SubItems.Add(Format(rew("Paypal"), Formato2mil))
                item.SubItems.Add(Format(rew("TarjetaTienda"), Formato2mil))
                item.SubItems.Add(Format(rew("Devolucion"), Formato2mil))
                ListView1.Items.Add(item)


            Next


            ' The list is recoloured after every refill, because the rows are rebuilt from
            ' scratch.
            colorearListView(ListView1)


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TextBoxExt_00_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.Enter
        TextBoxExt_00.SelectAll()
    End Sub

    Private Sub cbSelector_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSelector.SelectedValueChanged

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

    Friend Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Cargar_Datos()
    End Sub

    ''' <summary>
    ''' The barcode and ticket number of the clicked row become the current ticket for every button
    ''' that checks lblnBarras.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        lblnBarras.Text = ListView1.SelectedItems(0).Text
        lblnTicket.Text = "Ticket: " & ListView1.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A new comparer is set on each header click, and assigning it re-sorts the list by that
        ' column.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    ''' <summary>
    ''' Runs once because it turns itself off first. The selector change it makes fires
    ''' cbSelector_SelectedValueChanged, which may reload the list.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        cbCampo.SelectedIndex = 0
        cbSelector.SelectedIndex = 2
        Application.DoEvents()
    End Sub

    Private Sub btnTicketNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketNormal.Click
        ' "." is the label's value when no ticket is chosen; cancelling a ticket resets it to this
        ' value.
        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Imprimir_Ticket_Normal(lblnBarras.Text)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub btnVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer.Click
        Boton_Ver()
    End Sub


    ''' <summary>
    ''' Acts as a toggle. If the lines panel is showing, it hides both panels and returns. Otherwise
    ''' it loads the lines of the ticket in lblnBarras into ListView2, ordered by Linea. The panel
    ''' is shown before the query runs, so it stays open even if loading fails.
    ''' </summary>
    Friend Sub Boton_Ver()
        Dim item As ListViewItem
        Dim rew

        If PanelLineas.Visible Then
            panelModPago.Visible = False
            PanelLineas.Visible = False
            Exit Sub
        End If

        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ListView2.Items.Clear()
        PanelLineas.Visible = True

        Try

            'Cargamos las lineas de tickets
            losDATOS = DATOS_TABLA("SELECT Linea, CodigoBarras, Descripcion, PVP, Cantidad, PrecioVenta FROM tpv_tickets_lineas" & _
                " WHERE Tienda= '" & nTienda & "' AND BarrasTicket= '" & EscaparSQL(lblnBarras.Text) & "' ORDER BY Linea")
            For Each rew In losDATOS.Tables(0).Rows
                item = New ListViewItem()
                ' The line number sits in the first column, and the return handlers parse it back
                ' to an Integer to fetch the line.
                item = New ListViewItem(rew("Linea").ToString())
                item.SubItems.Add(rew("CodigoBarras"))
                item.SubItems.Add(rew("Descripcion"))
                ' ListView2 columns: line, barcode, description, quantity, sale price, PVP.
                item.SubItems.Add(rew("Cantidad"))
                item.SubItems.Add(Format(rew("PrecioVenta"), Formato2mil))
                item.SubItems.Add(Format(rew("PVP"), Formato2mil))
                ListView2.Items.Add(item)
            Next

            colorearListView(ListView2)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnVer_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVer.ClickButtonArea
        
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Exportar_Tickets(ListView1)
    End Sub

    Private Sub btnTicketRegalo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketRegalo.Click
        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Imprimir_Ticket_Regalo(lblnBarras.Text)
    End Sub

    ''' <summary>
    ''' Appends the selected ticket line to the owning sale as a return. The handler treats error 5
    ''' as "no line selected in ListView2"; any other error is shown with its number.
    ''' </summary>
    Private Sub btnDevolverProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevolverProducto.Click
        On Error GoTo L0

        'cargamos la linea de venta en la clase
        Dim lTickLin As New clsTicketsLinea(lblnBarras.Text, CType(ListView2.SelectedItems(0).Text, Integer), False)

        CType(Owner, Ventas).Foto_Venta(lTickLin.CodigoBarras)
        ''meter linea en grid venta
        Dim Linea As Integer
        ''Creamos nueva columna
        With CType(Owner, Ventas)
            ' The new row's index equals the new RowCount, so this grid's data rows are addressed
            ' from 1.
            .GridControl1.RowCount += 1
            Linea = .GridControl1.RowCount

            .GridControl1(Linea, 0).Text = "" & lTickLin.Id
            .GridControl1(Linea, 1).Text = lTickLin.CodigoBarras
            .GridControl1(Linea, 2).Text = lTickLin.Descripcion
            ' The quantity is negated so the sale grid holds it as a return; for example, 2 units
            ' sold become -2.
            .GridControl1(Linea, 3).CellValue = -lTickLin.Cantidad
            .GridControl1(Linea, 4).CellValue = lTickLin.PrecioVenta
            .GridControl1(Linea, 5).CellValue = lTickLin.IdCombinacion
            .GridControl1(Linea, 6).CellValue = lTickLin.Descuento

            'Mostramos el stock
            .lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(lTickLin.CodigoBarras, cCeC, cCeS)
            .lblStockRemoto.Visible = True

            'Mostrar los puntos
            .lblPuntosGratis.Text = "Puntos gratis: " & PUNTOS_PRODUCTO(lTickLin.Id)
            .lblPuntosGratis.Visible = True

            ' The sale total is recalculated after the row and labels are set, and before
            ' Fin_Anyadir_Articulo.
            .Calcular_Total()

            .Fin_Anyadir_Articulo()


        End With

        Exit Sub

        'rutina de errores
L0:
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione linea a devolver", "Devolución de productos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Cancelling needs both a stored barcode and a selected row, because the confirmation text
        ' reads the ticket number from the selection.
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("¿Está seguro que desea cancelar el ticket " & ListView1.SelectedItems(0).SubItems(1).Text & "?. Está operación es irreversible.", "Cancelar ticket", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' clsTickets performs the cancel in the database; only the local row is removed
        ' afterwards, without reloading the list.
        Dim cTicket As New clsTickets(lblnBarras.Text, False)
        cTicket.CancelarTicket()
        cTicket = Nothing

        ListView1.SelectedItems(0).Remove()
        lblnBarras.Text = "."
        colorearListView(ListView1)

    End Sub

    Private Sub btnVerCancelados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerCancelados.Click
        ' This form closes before the cancelled-ticket list opens as a modal dialog.
        Me.Close()
        Dim tickCanc As New TicketsCancelados
        tickCanc.ShowDialog()
    End Sub

    Private Sub btnAnyadirCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnyadirCliente.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("¿Está seguro que desea añadir o cambiar un cliente al ticket " & ListView1.SelectedItems(0).SubItems(1).Text & "?. Está operación es irreversible.", "Añadir cliente", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Opens the client finder as a non-modal form owned by this one; the vFormulario tag
        ' "Clientes-TICKET" tells the finder where the chosen client goes.
        Dim BuscadorG As New Buscador_G
        Me.AddOwnedForm(BuscadorG)
        BuscadorG.lblBuscador.Text = "Fichero de clientes"
        BuscadorG.vFormulario = "Clientes-TICKET"
        BuscadorG.Show()
    End Sub

    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        'elimina el simbolo del dolar añadido a la entrada por la pistola
        If CStr(e.KeyChar) = "$" Then
            ' Setting the key to character 0 drops it from the text box.
            e.KeyChar = ChrW(0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Toggles the payment panel, filling it from the selected row when it opens.
    ''' </summary>
    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        If panelModPago.Visible Then
            panelModPago.Visible = False
        Else
            Abrir_Panel_Cambio_Pago()
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected row's shown amounts into the editors. The column text must parse as a
    ''' decimal, so the Columna_ indexes must match the list layout.
    ''' </summary>
    Private Sub Abrir_Panel_Cambio_Pago()
        If ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        'llevamos los datos al panel
        cEfectivo.DecimalValue = ListView1.SelectedItems(0).SubItems(Columna_Efectivo).Text
        cTarjeta.DecimalValue = ListView1.SelectedItems(0).SubItems(Columna_Tarjeta).Text
        cAmex.DecimalValue = ListView1.SelectedItems(0).SubItems(Columna_AMEX).Text
        cVale.DecimalValue = ListView1.SelectedItems(0).SubItems(Columna_Vale).Text
        cPaypal.DecimalValue = ListView1.SelectedItems(0).SubItems(Columna_Paypal).Text

        panelModPago.Visible = True
    End Sub

    Private Sub btnModificar_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnModificar.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Saves a new split of the payment for the selected ticket. The five editable amounts plus the
    ''' read-only store-card amount must equal the Total column; for example, a total of 50 passes
    ''' with cash 30 and card 20.
    ''' </summary>
    Private Sub btnGuardarCambios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarCambios.Click
        If ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        'comprobamos que la suma de las cantidades sea igual al total del pago
        If Not CDbl(cEfectivo.DecimalValue + _
                    cTarjeta.DecimalValue + _
                    cVale.DecimalValue + _
                    cPaypal.DecimalValue + _
                    cAmex.DecimalValue + _
                    CDec(ListView1.SelectedItems(0).SubItems(Columna_TarjetaTienda).Text)) = ListView1.SelectedItems(0).SubItems(Columna_Total).Text Then

            MessageBox.Show("La suma de las cantidades no coincide con el total", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        ' Any AMEX amount marks the ticket as AMEX, and the card and AMEX amounts are stored
        ' together in Tarjeta. So card 10 plus AMEX 5 is saved as Tarjeta 15 with EsAMEX 1 and
        ' reloads as 15 under AMEX.
        Dim pagadoEsAMEX As Integer
        If cAmex.DecimalValue <> 0 Then
            pagadoEsAMEX = 1
        Else
            pagadoEsAMEX = 0
        End If

        'Cambiamos la tabla de pagos en la base de datos
        dbCommand.CommandText = "UPDATE tpv_tickets FIELDS" & _
        " SET Efectivo=" & MySqlNumero(cEfectivo.DecimalValue) & _
        ",Tarjeta=" & MySqlNumero(cTarjeta.DecimalValue + cAmex.DecimalValue) & _
        ",Vale=" & MySqlNumero(cVale.DecimalValue) & _
        ",Paypal=" & MySqlNumero(cPaypal.DecimalValue) & _
        ",EsAMEX=" & pagadoEsAMEX & _
        " WHERE CodigoBarras= '" & EscaparSQL(ListView1.SelectedItems(0).Text) & "'" & _
        " AND Ticket= " & ListView1.SelectedItems(0).SubItems(1).Text
        ' The row is matched by barcode and ticket number, and the query runs on the shared
        ' dbCommand.
        dbCommand.ExecuteNonQuery()

        'recargamos la tabla
        panelModPago.Visible = False
        PanelLineas.Visible = False
        ' The list is reloaded so it shows the amounts just stored.
        Cargar_Datos()

    End Sub

    Private Sub btnDevolverProducto_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDevolverProducto.ClickButtonArea
       
    End Sub

    ''' <summary>
    ''' Returns every line of the open ticket, with no selection needed. Each line gets its own grid
    ''' row and Fin_Anyadir_Articulo call, while stock, points and the total are updated once after
    ''' the loop. If ListView2 is empty, lTickLin stays Nothing and the error handler reports it.
    ''' </summary>
    Private Sub btnDevolverTodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevolverTodos.Click
        Dim lTickLin As clsTicketsLinea
        On Error GoTo L0
        Dim i As Integer
        ' The lines come from ListView2 in display order, so it must hold the lines of the ticket
        ' in lblnBarras.
        For i = 0 To ListView2.Items.Count - 1
            'cargamos la linea de venta en la clase
            lTickLin = New clsTicketsLinea(lblnBarras.Text, CType(ListView2.Items(i).Text, Integer), False)
            CType(Owner, Ventas).Foto_Venta(lTickLin.CodigoBarras)
            ''meter linea en grid venta
            Dim Linea As Integer
            ''Creamos nueva columna
            With CType(Owner, Ventas)
                .GridControl1.RowCount += 1
                Linea = .GridControl1.RowCount

                .GridControl1(Linea, 0).Text = "" & lTickLin.Id
                .GridControl1(Linea, 1).Text = lTickLin.CodigoBarras
                .GridControl1(Linea, 2).Text = lTickLin.Descripcion
                .GridControl1(Linea, 3).CellValue = -lTickLin.Cantidad
                .GridControl1(Linea, 4).CellValue = lTickLin.PrecioVenta
                .GridControl1(Linea, 5).CellValue = lTickLin.IdCombinacion
                .GridControl1(Linea, 6).CellValue = lTickLin.Descuento

                .Fin_Anyadir_Articulo()
            End With
        Next

        'Mostramos el stock (solo el del último)
        With CType(Owner, Ventas)
            ' lTickLin is the last line handled, so the stock and points shown belong to that
            ' product only.
            .lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(lTickLin.CodigoBarras, cCeC, cCeS)
            .lblStockRemoto.Visible = True

            'Mostrar los puntos (solo del último)
            .lblPuntosGratis.Text = "Puntos gratis: " & PUNTOS_PRODUCTO(lTickLin.Id)
            .lblPuntosGratis.Visible = True
            .Calcular_Total()

        End With
        Exit Sub

        'rutina de errores
L0:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    'escapa un valor de texto para incluirlo entre comillas en una consulta MySQL
    Private Function EscaparSQL(ByVal valor As String) As String
        ' A missing value becomes an empty string, so the quoted SQL literal is empty.
        If valor Is Nothing Then Return ""
        ' Backslashes are doubled and single quotes doubled, so a'b\c becomes a''b\\c and stays
        ' inside the quotes.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
