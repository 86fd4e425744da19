' Handles the sales screen's button events. Category buttons reset the shared IndiceArticulos
' counter and page article buttons through Cargar_Articulos, and article or attribute choices add
' lines through Anyadir_Articulo. Discount and points buttons rewrite the price and discount
' columns of GridControl1 rows and then call Calcular_Total. The four ticket buttons all go
' through Finalizar_Venta, which checks the amounts, creates the ticket, records any unpaid part,
' prints or opens the drawer, settles a used voucher and clears the screen with Limpiar_Pantalla.
' Other buttons open owned non-modal forms or panels.
#Region "Imports"

#Region "Imports de VB.NET"
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Threading
#End Region

#Region "Imports de Sincfusion"
Imports Syncfusion.Windows.Forms
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Printing
Imports Syncfusion.Drawing
#End Region

#Region "Imports de LorroRex"
Imports LorroRex.Mod_Funciones
Imports LorroRex.Mod_Inicial
Imports LorroRex.Mod_Variables
Imports LorroRex.Mod_ADO_Utilidades
#End Region

#End Region

Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the eight category buttons passes its own caption as the category, so the button
    ''' text must match the category name exactly.
    ''' </summary>
    Private Sub btnCategoria1_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria1.Click
        btnCategorias(Me.btnCategoria1.Text)
    End Sub
    Private Sub btnCategoria2_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria2.Click
        btnCategorias(Me.btnCategoria2.Text)
    End Sub
    Private Sub btnCategoria3_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria3.Click
        btnCategorias(Me.btnCategoria3.Text)
    End Sub
    Private Sub btnCategoria4_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria4.Click
        btnCategorias(Me.btnCategoria4.Text)
    End Sub
    Private Sub btnCategoria5_Click(sender As Object, e As System.EventArgs) Handles btnCategoria5.Click
        btnCategorias(Me.btnCategoria5.Text)
    End Sub
    Private Sub btnCategoria6_Click(sender As Object, e As System.EventArgs) Handles btnCategoria6.Click
        btnCategorias(Me.btnCategoria6.Text)
    End Sub
    Private Sub btnCategoria7_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria7.Click
        btnCategorias(Me.btnCategoria7.Text)
    End Sub
    Private Sub btnCategoria8_Click(sender As System.Object, e As System.EventArgs) Handles btnCategoria8.Click
        btnCategorias(Me.btnCategoria8.Text)
    End Sub

    ''' <summary>
    ''' IndiceArticulos is reset before Cargar_Articulos runs, so a newly chosen category starts
    ''' from its first article and not from the page reached in the previous category.
    ''' </summary>
    Private Sub btnCategorias(ByVal vCategoria As String)
        IndiceArticulos.IntegerValue = 0
        lblCategoria.Text = vCategoria
        'CARGAR ARTICULOS

        Cargar_Articulos()

    End Sub
    ''' <summary>
    ''' Goes back one page of the 16 article buttons by moving IndiceArticulos back before
    ''' reloading.
    ''' </summary>
    Private Sub btnArticulosMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArticulosMenos.Click
        Dim Vaciosr As Integer
        ' At 16 or below only the first page has been shown, so there is no earlier page and
        ' nothing is reloaded.
        If IndiceArticulos.IntegerValue <= 16 Then Exit Sub

        ' Counts the article buttons left blank on the current page, which happens when the last
        ' page is not full.
        Vaciosr = 0
        'ARTICULOS
        If Me.btnArticulo1.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo2.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo3.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo4.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo5.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo6.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo7.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo8.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo9.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo10.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo11.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo12.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo13.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo14.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo15.Text = "" Then Vaciosr = Vaciosr + 1
        If Me.btnArticulo16.Text = "" Then Vaciosr = Vaciosr + 1

        ' Steps back over the buttons filled on this page (16 − Vaciosr) plus one full earlier
        ' page of 16, which is 32 − Vaciosr in total. For example, index 40 with 8 blank buttons
        ' becomes 40 − 24 = 16, and Cargar_Articulos then reloads from there.
        IndiceArticulos.IntegerValue = IndiceArticulos.IntegerValue - (32 - Vaciosr)
        ' Clamps at zero so a short history can never give a negative start index.
        If IndiceArticulos.IntegerValue < 0 Then IndiceArticulos.IntegerValue = 0

        Cargar_Articulos()

    End Sub
    ''' <summary>
    ''' Does not touch IndiceArticulos, unlike btnArticulosMenos, so moving forward depends entirely
    ''' on the index left by the previous Cargar_Articulos call.
    ''' </summary>
    Private Sub btnArticulosMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArticulosMas.Click
        Cargar_Articulos()
    End Sub

    ''' <summary>
    ''' Shared handler for all 16 article buttons. The clicked button's Tag holds the product code,
    ''' and it is added with sub-index 0 and empty attribute text, meaning no attribute combination.
    ''' </summary>
    Private Sub btnArticulo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArticulo1.Click, btnArticulo16.Click, btnArticulo15.Click, btnArticulo14.Click, btnArticulo13.Click, btnArticulo12.Click, btnArticulo11.Click, btnArticulo10.Click, btnArticulo9.Click, btnArticulo8.Click, btnArticulo7.Click, btnArticulo6.Click, btnArticulo5.Click, btnArticulo4.Click, btnArticulo3.Click, btnArticulo2.Click
        Dim c As CButtonLib.CButton = CType(sender, CButtonLib.CButton)
        ' A blank caption marks an unused slot on a short page, so clicking it does nothing. This
        ' also keeps CInt away from an empty Tag.
        If c.Text = "" Then Exit Sub
        Anyadir_Articulo(CInt(c.Tag), 0, "")
        ' DoEvents lets the grid and totals repaint before the next click is processed.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The Tickets form is owned by this form and shown non-modally, so sales can continue while it
    ''' is open.
    ''' </summary>
    Private Sub btnTickets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTickets.Click
        Dim objTickets As Tickets
        objTickets = New Tickets
        Me.AddOwnedForm(objTickets)
        objTickets.Show()

    End Sub
    ''' <summary>
    ''' Shows the photo for a barcode. The image in use is kept aside and disposed only after a new
    ''' one has been assigned, so the picture box never holds a disposed image.
    ''' </summary>
    Sub Foto_Venta(ByVal vBarras As String)
        Dim Vieja As Image = Me.Foto_articulo.Image
        On Error GoTo MyError
        ' The file name is the barcode plus ".jpg" inside the fixed images folder.
        Me.Foto_articulo.Image = System.Drawing.Image.FromFile("C:\EvvoLin\LorroRex\Imagenes\" & vBarras & ".jpg")
        If Vieja IsNot Nothing Then Vieja.Dispose()

        Exit Sub

MyError:
        ' Error 53 is VB's file-not-found error. A missing photo is normal and passes silently,
        ' while any other failure is reported before the placeholder is shown.
        If Err.Number <> 53 Then MsgBox(Err.Description & " " & Err.Number)
        ' Falls back to sin_imagen.jpg beside the executable so the box is never left empty.
        Me.Foto_articulo.Image = System.Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, "sin_imagen.jpg"))
        If Vieja IsNot Nothing Then Vieja.Dispose()

    End Sub

    Private Sub btnCerrarPanelAtributos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCerrarPanelAtributos.ClickButtonArea
        Me.PanelAtributos.Visible = False
    End Sub

    ''' <summary>
    ''' Adds the product shown in lblIdProducto with the attribute combination chosen in
    ''' ListaAtributos. The row's first column is the sub-index and SubItems(2) supplies the text
    ''' passed on.
    ''' </summary>
    Private Sub btnSeleccionarAtributos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSeleccionarAtributos.ClickButtonArea
        Dim Codigo As Integer
        Dim SubIndice As Integer


        On Error GoTo MyError
        Codigo = CInt(Me.lblIdProducto.Text)
        ' With nothing selected, SelectedItems.Item(0) raises an argument error, which VB reports
        ' as error 5. That is handled below as a missing selection.
        SubIndice = CInt(Me.ListaAtributos.SelectedItems.Item(0).Text)
        Anyadir_Articulo(Codigo, SubIndice, Me.ListaAtributos.SelectedItems.Item(0).SubItems(2).Text)
        Exit Sub

MyError:
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione combinación", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Enabled on btnTicketNormal serves as the flag for a sale in progress. Finalizar_Venta
    ''' disables it, and while it stays disabled this button refuses to run.
    ''' </summary>
    Private Sub btnNoTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoTicket.Click
        If Me.btnTicketNormal.Enabled = True Then Finalizar_Venta("NO")
    End Sub


    ''' <summary>
    ''' vTipo is "NORMAL", "REGALO", "AMBOS" or "NO" and only picks the print step. All validation
    ''' prompts run first, and any No answer leaves the screen untouched.
    ''' </summary>
    Private Sub Finalizar_Venta(ByVal vTipo As String)
        Dim Respuesta As DialogResult
        Dim PasarAPendiente As Boolean
        Dim i As Integer
        Dim cBar, sSQL As String
        Dim objTicket As clsTickets
        Dim Historia As clsParametros
        Dim DatosVale As clsVales

        ' CurrencyTextBox_07 going negative is treated as a short payment. Its magnitude becomes
        ' the pending amount below.
        PasarAPendiente = False
        'EN EL CASO DE QUE ENTREGUE MENOS
        If Me.CurrencyTextBox_07.DecimalValue < 0 Then
            Respuesta = MessageBox.Show("El importe entregado es menor que el total de la compra." & vbCrLf & _
                                "¿Desea introducir en PENDIENTES DE PAGO?", "ATENCIÓN", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = DialogResult.Yes Then
                ' A pending debt needs a real client. Limpiar_Pantalla sets the code to "000000",
                ' which parses to 0, so counter sales are refused here.
                If Integer.Parse(Me.lblCodCliente.Text) = 0 Then
                    MessageBox.Show("Debe seleccionar el cliente que desea introducir en pendientes de pago", "ATENCIÓN, faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                PasarAPendiente = True
            Else
                ' Declining the pending option and then answering No to cancelling lets the sale
                ' go on without any pending record.
                Respuesta = MessageBox.Show("¿Desea CANCELAR el proceso de venta?", _
                                   "ATENCIÓN, ENTREGA INSUFICIENTE", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Respuesta = DialogResult.Yes Then Exit Sub

            End If
        End If
        ' Asks for confirmation when CurrencyTextBox_07 equals a non-zero total while
        ' CurrencyTextBox_02 to _06 are all zero. And is used instead of AndAlso, so every box is
        ' read regardless.
        If CDbl(Me.CurrencyTextBox_00.Text) <> 0 AndAlso (Me.CurrencyTextBox_07.DecimalValue = Me.CurrencyTextBox_00.DecimalValue And Me.CurrencyTextBox_02.DecimalValue = 0 And Me.CurrencyTextBox_03.DecimalValue = 0 And Me.CurrencyTextBox_04.DecimalValue = 0 And Me.CurrencyTextBox_05.DecimalValue = 0 And Me.CurrencyTextBox_06.DecimalValue = 0) Then
            Respuesta = MessageBox.Show("El importe devuelto es igual al total de la compra." & vbCrLf & _
                                "¿Desea continuar?", "ATENCIÓN", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If Respuesta = DialogResult.No Then Exit Sub
        End If


        'REVISAR IMPORTES CON NUMEROS GRANDES
        If Me.CurrencyTextBox_00.DecimalValue > 10000 Then

            Respuesta = MessageBox.Show("El total de la compra es un número elevado." & vbCrLf & "¿Es correcto?", "ATENCIÓN", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = DialogResult.No Then Exit Sub
        End If

        If Me.CurrencyTextBox_00.DecimalValue > 1000 Or Me.CurrencyTextBox_02.DecimalValue > 1000 _
           Or Me.CurrencyTextBox_03.DecimalValue > 1000 Or Me.CurrencyTextBox_04.DecimalValue > 1000 _
           Or Me.CurrencyTextBox_05.DecimalValue > 1000 Or Me.CurrencyTextBox_06.DecimalValue > 1000 Then
            Respuesta = MessageBox.Show("Hay importes entregados con números elevados." & vbCrLf & "¿Son correctos?", "ATENCIÓN", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = DialogResult.No Then Exit Sub
        End If

        'DESHABILITO LOS BOTONES
        btnTicketAmbos.Enabled = False
        ' The ticket buttons are disabled before the ticket is created so a second click cannot
        ' start another sale. This method does not enable them again.
        btnTicketNormal.Enabled = False
        btnTicketRegalo.Enabled = False
        btnNoTicket.Enabled = False
        'CREAR PRODUCTOS y CREAR TICKET
        Crear_Ticket(cBar)

        ' The payment panel is hidden before the cBar check, so it closes even when no ticket was
        ' produced.
        Me.PanelCobro.Visible = False
        If cBar = "" Then Exit Sub

        ' Test sales never write pending records. The ticket is removed further down.
        If FlagVentaTest = False Then
            'Si se ha entregado menos de lo requerido, inserto en pendientes
            If PasarAPendiente = True Then
                ' The ticket is reloaded from its barcode to get its number and total for the
                ' pending row.
                objTicket = New clsTickets(cBar, False)
                ' The ? placeholders are positional, so the parameters must be added in exactly
                ' the column order written here, whatever names they are given.
                dbCommand.CommandText = "INSERT INTO tpv_pendientes SET fecha=?,hora=?,vendedor=?,id_cliente=?,cliente=?,ticket=?,cod_barras=?,importe=?,pendiente=?,tienda=?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(Now))
                dbCommand.Parameters.AddWithValue("hora", Format(DateAndTime.Now, "HH:mm"))
                dbCommand.Parameters.AddWithValue("vendedor", Me.lblVendedor.Text)
                dbCommand.Parameters.AddWithValue("id_cliente", Me.lblCodCliente.Text)
                dbCommand.Parameters.AddWithValue("cliente", Me.lblCliente.Text)
                dbCommand.Parameters.AddWithValue("ticket", CStr(objTicket.Ticket))
                dbCommand.Parameters.AddWithValue("cod_barras", cBar)
                dbCommand.Parameters.AddWithValue("importe", MySqlNumero(objTicket.Total))
                ' Stores the shortfall as a positive amount. For example, CurrencyTextBox_07 =
                ' −12.50 gives pendiente 12.50.
                dbCommand.Parameters.AddWithValue("pendiente", MySqlNumero(-CurrencyTextBox_07.DecimalValue))
                dbCommand.Parameters.AddWithValue("tienda", nTienda)

                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                objTicket = Nothing
            End If
        End If
        'IMPRIMIMOS EL TICKET CREADO
        Select Case vTipo
            Case "NORMAL"
                ' A non-zero TicketDoble forces two normal copies. Otherwise the copy count
                ' depends on CurrencyTextBox_03, as below.
                If TicketDoble <> 0 Then
                    'SI EL TICKET SE IMPRIME DOBLE
                    'IMPRIMIMOS UN TICKET
                    For i = 1 To 2
                        Imprimir_Ticket_Normal(cBar)
                        Application.DoEvents()
                    Next i
                Else

                    'SI SE IMPRIME UN SOLO TICKET
                    If CurrencyTextBox_03.DecimalValue <> 0 Then
                        ' When CurrencyTextBox_03 is non-zero, nCopiasConTarjeta copies are
                        ' printed. A count of 0 or less prints nothing.
                        For i = 1 To nCopiasConTarjeta
                            Imprimir_Ticket_Normal(cBar)
                            Application.DoEvents()
                        Next i
                    Else
                        Imprimir_Ticket_Normal(cBar)
                        Application.DoEvents()
                    End If
                End If

            Case "REGALO"
                Imprimir_Ticket_Regalo(cBar)

            Case "AMBOS"
                Imprimir_Ticket_Normal(cBar)
                ' The two-second pause separates the normal ticket from the gift ticket on the
                ' printer.
                Thread.Sleep(2000)
                Imprimir_Ticket_Regalo(cBar)

            Case "NO"
                ' With no ticket only the cash drawer is opened. The ticket record has still been
                ' created above.
                Abrir_Cajon()
        End Select

        ' A test sale prints one extra normal ticket whatever vTipo was. It then deletes the
        ' ticket and steps the ticket counter back, so the test uses up no number, and it clears
        ' FlagVentaTest so the next sale is real.
        If FlagVentaTest = True Then
            Imprimir_Ticket_Normal(cBar)
            Application.DoEvents()
            FlagVentaTest = False
            objTicket = New clsTickets(cBar, False)
            objTicket.Eliminar()
            objTicket = Nothing
            Historia = New clsParametros
            Historia.Disminuir_NumeroTicket()
            Historia = Nothing

        End If
        'si hay vale, cierro el vale o resto lo devuelto
        If Me.lblnVale.Text <> "" Then

            ' lblnVale holds the voucher number loaded for this sale. An empty label means no
            ' voucher was used.
            DatosVale = New clsVales("", CInt(Me.lblnVale.Text), False)

            ' CurrencyTextBox_04 is compared with the voucher total. Less subtracts what was used
            ' (a 50 voucher with 20 used is reduced by 20), more subtracts the whole total, and
            ' equal deletes the voucher.
            If CurrencyTextBox_04.DecimalValue < DatosVale.Total Then
                'SE HA CONSUMIDO PARTE DEL VALE
                'RESTAMOS
                DatosVale.RestarImporte(CurrencyTextBox_04.DecimalValue)
            End If
            If CurrencyTextBox_04.DecimalValue > DatosVale.Total Then
                'SE DEVUELVE EL IMPORTE COMPLETO
                'RESTAMOS
                DatosVale.RestarImporte(DatosVale.Total)
            End If
            If CurrencyTextBox_04.DecimalValue = DatosVale.Total Then
                ' ELIMINAMOS EL VALE
                DatosVale.Eliminar()
            End If

        End If

        ' Clearing runs only after a completed sale. Every earlier Exit Sub leaves the lines on
        ' screen.
        Limpiar_Pantalla()

    End Sub
    ''' <summary>
    ''' Resets the screen to an anonymous counter sale for the next customer.
    ''' </summary>
    Private Sub Limpiar_Pantalla()

        ' "000000" is the no-client code that Finalizar_Venta parses as 0 to refuse pending debts.
        Me.lblCodCliente.Text = "000000"
        Me.lblCliente.Text = "Venta mostrador"

        'RECALCULAR PUNTOS
        Dim Historia As clsParametros = New clsParametros
        ' The euros-per-point rate is reloaded from parameters so a change takes effect from the
        ' next sale.
        EurosPuntos = Historia.EurosPuntos
        Historia = Nothing

        Me.lblPuntos.Text = "0 puntos acumulados"

        Me.lblnVale.Text = ""
        ' Setting RowCount to 0 drops every sale line, and row 0 then stays the header.
        GridControl1.RowCount = 0
        Me.lblStockRemoto.Visible = False
        Me.lblTemporada.Visible = False

        Me.TextBoxExt_03.Text = ""
        ' The total is zeroed as text, and the sale starts again at TextBoxExt_00.
        Me.CurrencyTextBox_00.Text = 0
        Me.lblNproductos.Text = "0 productos"
        EsAMEX = False

        Me.TextBoxExt_00.Focus()

    End Sub

    Private Sub btnDto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDto.Click
        ' Opens the discount panel with the value zeroed and selected so the next keystroke
        ' replaces it.
        Me.PanelDto.Visible = True
        Me.CurrencyTextBox_11.DecimalValue = 0
        Me.CurrencyTextBox_11.Focus()
        Me.CurrencyTextBox_11.SelectAll()
    End Sub
    Private Sub btnDto_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDto.ClickButtonArea

    End Sub
    Private Sub btnCerrarDto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCerrarDto.Click
        Me.PanelDto.Visible = False
    End Sub
    Private Sub btnCerrarDto_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCerrarDto.ClickButtonArea

    End Sub
    Private Sub PercentTextBox_00_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Late-bound Tag read that records which input has focus in FocoActivo.
        FocoActivo = sender.tag
    End Sub
    Private Sub CurrencyTextBox_11_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_11.Enter
        FocoActivo = sender.tag
    End Sub

    ''' <summary>
    ''' Applies the percentage in CurrencyTextBox_11 to the selected line: price × (1 − d/100), so
    ''' 20.00 at 15 becomes 17.00. Column 6 keeps the percentage.
    ''' </summary>
    Private Sub btnDtoA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDtoA1.Click
        Dim Linea As Integer
        Dim nDescuento As Double
        Dim nPrecio As Double

        ' Row 0 is the header, and an empty code in column 0 means no product line. Or evaluates
        ' both sides, so the cell is read even when the row is 0.
        If GridControl1.CurrentCell.RowIndex = 0 Or GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue = "" Then
            MessageBox.Show("Seleccione línea para realizar el descuento", "Selección", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Linea = GridControl1.CurrentCell.RowIndex
        ' The discount is applied to the current price in column 4. Repeating it compounds: 10%
        ' twice on 100 gives 90 and then 81.
        nPrecio = CDbl(GridControl1.Item(Linea, 4).Text)
        nDescuento = Me.CurrencyTextBox_11.DecimalValue
        GridControl1.Item(Linea, 4).CellValue = Format(nPrecio - (nPrecio * (nDescuento / 100)), Formato3)
        GridControl1.Item(Linea, 6).CellValue = nDescuento
        Calcular_Total()
        Me.PanelDto.Visible = False
        Me.TextBoxExt_00.Focus()
    End Sub
    Private Sub btnDtoA1_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDtoA1.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Replaces the selected line's price outright with the value in CurrencyTextBox_11, read as an
    ''' amount and not a percentage. Column 6 is left unchanged.
    ''' </summary>
    Private Sub btnDtoForzar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDtoForzar.Click
        Dim Linea As Integer
        Dim nPrecio As Double

        If GridControl1.CurrentCell.RowIndex = 0 Or GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue = "" Then
            MessageBox.Show("Seleccione línea para realizar el descuento", "Selección", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Linea = GridControl1.CurrentCell.RowIndex
        GridControl1.Item(Linea, 4).CellValue = Format(Me.CurrencyTextBox_11.DecimalValue, Formato3)
        Calcular_Total()
        Me.PanelDto.Visible = False
        Me.TextBoxExt_00.Focus()
    End Sub
    ''' <summary>
    ''' Applies the same percentage to every line from 1 to RowCount, leaving the header row 0
    ''' alone. The same compounding as the single-line discount applies.
    ''' </summary>
    Private Sub btnDtoTodos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDtoTodos.Click
        Dim Linea As Integer
        Dim nDescuento As Double
        Dim nPrecio As Double
        Dim k As Integer


        nDescuento = CDbl(Me.CurrencyTextBox_11.DecimalValue)

        'ME RECORRO TODOS LAS LINEAS
        For k = 1 To GridControl1.RowCount
            Linea = k
            nPrecio = CDbl(GridControl1.Item(Linea, 4).Text)
            GridControl1.Item(Linea, 4).CellValue = Format(nPrecio - (nPrecio * (nDescuento / 100)), Formato3)
            GridControl1.Item(Linea, 6).CellValue = nDescuento
        Next

        Calcular_Total()
        Me.PanelDto.Visible = False
        Me.TextBoxExt_00.Focus()
    End Sub

    Private Sub btnDtoTodos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDtoTodos.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Opens the Vales form as an owned non-modal window. The handler is wired to btnVales despite
    ''' its name.
    ''' </summary>
    Private Sub btnMermas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVales.Click
        Dim objVales As Vales
        objVales = New Vales
        Me.AddOwnedForm(objVales)
        objVales.Show()

    End Sub

    Private Sub btnMermas_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVales.ClickButtonArea

    End Sub
    Private Sub btnTicketRegalo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketRegalo.Click
        Finalizar_Venta("REGALO")
    End Sub
    Private Sub btnTicketRegalo_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTicketRegalo.ClickButtonArea

    End Sub

    Private Sub btnTicketAmbos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketAmbos.Click
        Finalizar_Venta("AMBOS")
    End Sub
    Private Sub btnTicketAmbos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTicketAmbos.ClickButtonArea

    End Sub

    Private Sub btnArticulo13_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulo13.ClickButtonArea

    End Sub

    Private Sub TextBoxExt_01_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_01.TextChanged

    End Sub

    Private Sub btnArticulo4_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulo4.ClickButtonArea

    End Sub

    Private Sub btnClientes_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClientes.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Gives the selected line free with the client's points. The product's points are multiplied
    ''' by its units, checked against the client's balance and deducted, and the line is then priced
    ''' at zero with a 100% discount.
    ''' </summary>
    Private Sub btnUsarPuntos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUsarPuntos.Click
        Dim Puntos As Double
        Dim PuntosCliente As Integer
        Dim PuntosProducto As Integer
        Dim Reglas As DataSet
        Dim dRow As DataRow
        Dim Desde As Integer
        Dim Hasta As Integer
        Dim Valor As Integer
        Dim nPuntosL As Integer
        Dim bEsAntes As Boolean
        Dim Unidades As Integer

        ' The same header and empty-line guard as the discount buttons.
        If GridControl1.CurrentCell.RowIndex = 0 Or GridControl1.Item(GridControl1.CurrentCell.RowIndex, 0).CellValue = "" Then
            MessageBox.Show("Seleccione línea de producto para usar puntos", "Selección", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        PuntosCliente = PUNTOS_CLIENTE(CInt(Me.lblCodCliente.Text), Puntos)

        PuntosProducto = PUNTOS_PRODUCTO(CInt(Me.GridControl1.Item(Me.GridControl1.CurrentCell.RowIndex, 0).CellValue))
        Unidades = CInt(Me.GridControl1.Item(Me.GridControl1.CurrentCell.RowIndex, 3).CellValue)
        ' For example, a product worth 50 points with 3 units needs 150 points.
        PuntosProducto = PuntosProducto * Unidades

        ' Zero points means the product is not in the points programme. That check comes before
        ' the balance test.
        If PuntosProducto = 0 Then
            MessageBox.Show("Producto no sujeto a programa de puntos", _
                            "Uso de puntos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If PuntosProducto > PuntosCliente Then
            MessageBox.Show("No tiene suficientes puntos para este producto. Se necesitan: " & PuntosProducto, _
                            "Uso de puntos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Points are deducted before the grid is changed. If the grid update fails, the points are
        ' already gone.
        RESTAR_PUNTOS(CInt(Me.lblCodCliente.Text), CInt(Me.GridControl1.Item(Me.GridControl1.CurrentCell.RowIndex, 0).CellValue), PuntosProducto, Me.lblVendedor.Text, True)

        Me.GridControl1.Item(GridControl1.CurrentCell.RowIndex, 6).CellValue = 100
        Me.GridControl1.Item(GridControl1.CurrentCell.RowIndex, 4).CellValue = 0
        ' The suffix is added to the description in column 2 so the free line is visible on the
        ' ticket.
        Me.GridControl1.Item(GridControl1.CurrentCell.RowIndex, 2).CellValue += " GRATIS POR PUNTOS"

        PuntosCliente = PUNTOS_CLIENTE(CInt(Me.lblCodCliente.Text), EurosPuntos)
        ' Shows the new balance and its value: 250 points at 0.02 € per point shows 5.00 €.
        Me.lblPuntos.Text = PuntosCliente & " puntos acumulados. " & Format(PuntosCliente * EurosPuntos, Formato2) & " €"

        Calcular_Total()

    End Sub

    Private Sub btnUsarPuntos_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUsarPuntos.ClickButtonArea

    End Sub

    Private Sub txtCodCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExt_03.TextChanged

    End Sub

    ''' <summary>
    ''' Shared by the three seller buttons. Tag gives the seller code and the caption gives the name
    ''' shown.
    ''' </summary>
    Private Sub btnV1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV3.Click, btnV2.Click, btnV1.Click
        Me.lblCodVendedor.Text = sender.tag
        Me.lblVendedor.Text = sender.text
    End Sub

    Private Sub btnValesBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValesBuscar.Click
        Dim Buscador As Buscador_G

        ' Opens the generic search form non-modally. vFormulario tells it which list to show and
        ' which screen called it.
        Buscador = New Buscador_G
        Me.AddOwnedForm(Buscador)


        Buscador.lblBuscador.Text = "Fichero de vales"
        Buscador.vFormulario = "Vales-VENTAS"
        Buscador.Show()

        ' Show does not block, so focus moves to CurrencyTextBox_02 straight away while the search
        ' form stays open.
        Me.CurrencyTextBox_02.Focus()
        Me.CurrencyTextBox_02.SelectAll()

    End Sub

    Private Sub btnCerrarPanelPantallas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrarPanelPantallas.Click
        Me.PanelPantallas.Visible = False
    End Sub
    Private Sub btnCerrarPanelPantallas_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCerrarPanelPantallas.ClickButtonArea

    End Sub
    ''' <summary>
    ''' Fills lvPantallas with the distinct screen identifiers for this shop, nTienda, then colours
    ''' the list and shows the panel.
    ''' </summary>
    Private Sub btnPantallas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPantallas.Click
        Dim DatosPantalla As DataSet
        Dim dRow As Object
        Dim vItem As ListViewItem

        ' Clearing first stops repeated opens from duplicating entries.
        lvPantallas.Items.Clear()
        DatosPantalla = DATOS_TABLA("SELECT DISTINCT(Identificador) FROM tpv_pantallas WHERE Tienda= '" & nTienda & "' ORDER BY Identificador")
        If DatosPantalla.Tables(0).Rows.Count > 0 Then
            For Each dRow In DatosPantalla.Tables(0).Rows
                vItem = New ListViewItem
                ' Only the second ListViewItem is kept. Each row adds one entry whose text is its
                ' Identificador.
                vItem = New ListViewItem(CStr(dRow("Identificador").ToString))


                'Defino un elemento
                Me.lvPantallas.Items.Add(vItem)
            Next
        End If
        DatosPantalla = Nothing
        ' Colouring runs after all items are added so it covers the whole list.
        colorearListView(Me.lvPantallas)

        Me.PanelPantallas.Visible = True
    End Sub

End Class
