' Handles the payment buttons, a test-sale flag and saved reservation lists on the sales form.
' Each payment handler requires a seller and at least one grid row, then sets EsAMEX and
' FlagOperacionRealizada, enables the ticket buttons, resets the CurrencyTextBox amounts, places
' the CurrencyTextBox_00 amount in the field for its method and shows PanelCobro. The voucher
' handler also calls Finalizar_Venta itself. Reservation lists are rows in tpv_listas keyed by
' store and identifier: saving copies grid columns 0 to 6 with the seller and client codes and
' resets the screen, while loading appends those rows back to the grid, restores seller and
' client, and deletes the list. Saving and loading both call ACTUALIZAR_STOCK for each line with
' opposite signs on the column 3 quantity, and the empty ClickButtonArea and similar handlers only
' bind events.
Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

#Region "COBROS"

    ''' <summary>
    ''' Card payment. For the stores named in the condition, the card-type panel is shown and the
    ''' method exits early without selecting or focusing CurrencyTextBox_03. Every other store gets
    ''' the same field resets and then gets focus on CurrencyTextBox_03.
    ''' </summary>
    Private Sub btnCobroVISA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobroVISA.Click
        If Trim(lblVendedor.Text) = "" Then : MessageBox.Show("Seleccione vendedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        ' FlagOperacionRealizada is set before the empty-grid check, so it stays True even when
        ' that check exits.
        FlagOperacionRealizada = True
        EsAMEX = False
        If GridControl1.RowCount = 0 Then : MessageBox.Show("No hay artículos para cobrar", "???", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If

        If (nTienda = "ES VALENCIA" Or nTienda = "ES.ALICANTE" Or nTienda = "ES MADRID" Or nTienda = "Add BCN" Or nTienda = "SITGES" Or nTienda = "ES IBIZA") Then

            panelTipoTarjeta.Visible = True
            btnTicketAmbos.Enabled = True
            btnTicketNormal.Enabled = True
            btnTicketRegalo.Enabled = True
            btnNoTicket.Enabled = True

            lblnVale.Text = ""
            ' The whole CurrencyTextBox_00 amount goes to the card field and every other payment
            ' field is zeroed, so an earlier split between methods does not carry over.
            CurrencyTextBox_03.DecimalValue = CurrencyTextBox_00.DecimalValue
            CurrencyTextBox_07.DecimalValue = 0
            CurrencyTextBox_02.DecimalValue = 0
            CurrencyTextBox_04.DecimalValue = 0  '--> Valor que no se usa en efecto tarjeta/cheque
            CurrencyTextBox_05.DecimalValue = 0
            CurrencyTextBox_06.DecimalValue = 0
            PanelCobro.Visible = True

            Exit Sub
        End If

        btnTicketAmbos.Enabled = True
        btnTicketNormal.Enabled = True
        btnTicketRegalo.Enabled = True
        btnNoTicket.Enabled = True

        lblnVale.Text = ""
        CurrencyTextBox_03.DecimalValue = CurrencyTextBox_00.DecimalValue
        CurrencyTextBox_07.DecimalValue = 0
        CurrencyTextBox_02.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0  '--> Valor que no se usa en efecto tarjeta/cheque
        CurrencyTextBox_05.DecimalValue = 0
        CurrencyTextBox_06.DecimalValue = 0
        PanelCobro.Visible = True
        CurrencyTextBox_03.SelectAll()
        CurrencyTextBox_03.Focus()
    End Sub

    Private Sub btnCobroVISA_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCobroVISA.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Same as the card path for stores without the panel, but EsAMEX becomes True. It is set after
    ''' the empty-grid check, so an early exit leaves the previous value in place.
    ''' </summary>
    Private Sub btnCobroAMEX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobroAMEX.Click
        If Trim(lblVendedor.Text) = "" Then : MessageBox.Show("Seleccione vendedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        FlagOperacionRealizada = True
        If GridControl1.RowCount = 0 Then : MessageBox.Show("No hay artículos para cobrar", "???", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        EsAMEX = True
        btnTicketAmbos.Enabled = True
        btnTicketNormal.Enabled = True
        btnTicketRegalo.Enabled = True
        btnNoTicket.Enabled = True

        lblnVale.Text = ""
        CurrencyTextBox_03.DecimalValue = CurrencyTextBox_00.DecimalValue
        CurrencyTextBox_07.DecimalValue = 0
        CurrencyTextBox_02.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0  '--> Valor que no se usa en efecto tarjeta/cheque
        CurrencyTextBox_05.DecimalValue = 0
        CurrencyTextBox_06.DecimalValue = 0
        PanelCobro.Visible = True
        CurrencyTextBox_03.SelectAll()
        CurrencyTextBox_03.Focus()
    End Sub

    Private Sub btnCobroAMEX_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCobroAMEX.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Cash payment: the CurrencyTextBox_00 amount is placed in CurrencyTextBox_02 instead of the
    ''' card field, which is zeroed, and the cursor goes to CurrencyTextBox_02.
    ''' </summary>
    Private Sub btnCobroEfectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobroEfectivo.Click
        If Trim(lblVendedor.Text) = "" Then : MessageBox.Show("Seleccione vendedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        FlagOperacionRealizada = True
        EsAMEX = False
        If GridControl1.RowCount = 0 Then : MessageBox.Show("No hay artículos para cobrar", "???", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        btnTicketAmbos.Enabled = True
        btnTicketNormal.Enabled = True
        btnTicketRegalo.Enabled = True
        btnNoTicket.Enabled = True

        lblnVale.Text = ""
        CurrencyTextBox_02.DecimalValue = CurrencyTextBox_00.DecimalValue
        CurrencyTextBox_07.DecimalValue = 0
        CurrencyTextBox_03.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0  '--> Valor que no se usa en efecto tarjeta/cheque
        CurrencyTextBox_05.DecimalValue = 0
        CurrencyTextBox_06.DecimalValue = 0
        PanelCobro.Visible = True
        CurrencyTextBox_02.SelectAll()
        CurrencyTextBox_02.Focus()
    End Sub

    Private Sub btnCobroEfectivo_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCobroEfectivo.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Voucher payment: CurrencyTextBox_07 receives the negated amount, so a sale of 25 gives -25,
    ''' while cash and card are zeroed. Unlike the other payment handlers, it calls
    ''' Finalizar_Venta("NORMAL") straight away.
    ''' </summary>
    Private Sub btnCobroVale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCobroVale.Click
        If Trim(lblVendedor.Text) = "" Then : MessageBox.Show("Seleccione vendedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        FlagOperacionRealizada = True
        EsAMEX = False
        If GridControl1.RowCount = 0 Then : MessageBox.Show("No hay artículos para cobrar", "???", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End If
        btnTicketAmbos.Enabled = True
        btnTicketNormal.Enabled = True
        btnTicketRegalo.Enabled = True
        btnNoTicket.Enabled = True

        lblnVale.Text = ""
        CurrencyTextBox_02.DecimalValue = 0
        CurrencyTextBox_07.DecimalValue = -CurrencyTextBox_00.DecimalValue
        CurrencyTextBox_03.DecimalValue = 0
        CurrencyTextBox_04.DecimalValue = 0  '--> Valor que no se usa en efecto tarjeta/cheque
        CurrencyTextBox_05.DecimalValue = 0
        CurrencyTextBox_06.DecimalValue = 0
        PanelCobro.Visible = True
        CurrencyTextBox_02.SelectAll()
        CurrencyTextBox_02.Focus()
        Finalizar_Venta("NORMAL")
    End Sub

    Private Sub btnCobroVale_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCobroVale.ClickButtonArea
    End Sub

    Private Sub btnVentaTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVentaTest.Click
        'La próxima venta que se cobre es de prueba: Finalizar_Venta imprime su ticket, lo borra y devuelve el número
        FlagVentaTest = True
    End Sub
#End Region

#Region "OTROS"
    Private Sub btnStocks_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStocks.ClickButtonArea
    End Sub

    Private Sub Ventas_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub

    Private Sub btnAbrirCajon_ClickButtonArea_1(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAbrirCajon.ClickButtonArea
    End Sub

    Private Sub btnPrestamos_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrestamos.ClickButtonArea
    End Sub
#End Region

#Region "LISTAS RESERVA"
    ''' <summary>
    ''' Prepares a value for a quoted SQL literal. Concatenating with an empty string turns Nothing
    ''' into an empty string, then each backslash and each single quote is doubled, so O'Neil
    ''' becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function TextoSQL(ByVal Valor As Object) As String
        Return CStr(Valor & "").Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills lvListaReservas with one entry per distinct identifier stored for the current store,
    ''' sorted by identifier. An empty result leaves the list empty, but the panel is still shown.
    ''' </summary>
    Private Sub btnListaReservas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListaReservas.Click
        lvListaReservas.Items.Clear()
        Dim ds As DataSet = DATOS_TABLA("SELECT DISTINCT(Identificador) FROM tpv_listas WHERE Tienda= '" & TextoSQL(nTienda) & "' ORDER BY Identificador")
        Dim item As ListViewItem
        Dim fila As Object
        If ds.Tables(0).Rows.Count > 0 Then
            For Each fila In ds.Tables(0).Rows
                item = New ListViewItem
                item = New ListViewItem(fila("Identificador").ToString)
                lvListaReservas.Items.Add(item)
            Next
        End If
        ds = Nothing
        colorearListView(lvListaReservas)
        PanelListaReserva.Visible = True
    End Sub

    ''' <summary>
    ''' Closing works in two steps: if the contents list is showing it is hidden first, and only a
    ''' second press hides the whole panel.
    ''' </summary>
    Private Sub btnCerrarPanelListaReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrarPanelListaReserva.Click
        If lvListaContenido.Visible Then
            lvListaContenido.Visible = False
        Else
            PanelListaReserva.Visible = False
        End If
    End Sub

    Private Sub btnCerrarPanelListaReserva_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCerrarPanelListaReserva.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Saves the grid as a reservation list. Choosing a selected list and answering Yes appends to
    ''' that identifier. Otherwise the user types a new identifier, and a blank or cancelled input
    ''' stops before anything is written.
    ''' </summary>
    Private Sub btnGuardarListaReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarListaReserva.Click
        On Error GoTo L0
        COMPROBAR_CONEXION()
        If GridControl1.RowCount = 0 Then
            MessageBox.Show("Añada primero los artículos que desea añadir", "Faltan los artículos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim Identificador, Sugerencia As String
        Dim i As Integer
        If lvListaReservas.SelectedItems.Count > 0 AndAlso MessageBox.Show("Ha seleccionado la cuenta " & lvListaReservas.SelectedItems(0).Text & vbCrLf & "¿Desea añadir los productos a esta lista?", "Añadir nuevos productos a una lista", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Identificador = lvListaReservas.SelectedItems(0).Text
        Else
            ' A non-numeric client code makes CInt fail and jumps to L0. The suggested identifier
            ' joins the seller, the client name (or the word CLIENTE when the code is 0), the
            ' current time as dd/MM/yyyy HH:mm and the row count; for three rows it ends in "con 3
            ' lineas".
            If CInt(lblCodCliente.Text) <> 0 Then
                Sugerencia = lblVendedor.Text & " para " & lblCliente.Text & " " & Format(Now, "dd/MM/yyyy HH:mm") & " con " & GridControl1.RowCount & " lineas"
            Else
                Sugerencia = lblVendedor.Text & " para CLIENTE " & Format(Now, "dd/MM/yyyy HH:mm") & " con " & GridControl1.RowCount & " lineas"
            End If
            Identificador = InputBox("Introduzca identificador de la lista", "Guardar lista", Sugerencia)
            If Trim(Identificador) = "" Then
                Exit Sub
            End If
        End If
        ' Grid rows are numbered from 1, so Orden runs from 1 to RowCount and keeps the line order
        ' that loading sorts by. Each row is inserted and then passed to ACTUALIZAR_STOCK with its
        ' column 3 quantity. An error part-way through jumps to L0, leaving the earlier rows
        ' inserted and adjusted and the screen not reset.
        For i = 1 To GridControl1.RowCount
            dbCommand.CommandText = "INSERT INTO tpv_listas SET Tienda= '" & TextoSQL(nTienda) & "',Identificador= '" & TextoSQL(Identificador) & "',Orden= " & i & _
                ",Grid0= '" & TextoSQL(GridControl1(i, 0).CellValue) & "',Grid1= '" & TextoSQL(GridControl1(i, 1).CellValue) & _
                "',Grid2= '" & TextoSQL(GridControl1(i, 2).CellValue) & "',Grid3= '" & TextoSQL(GridControl1(i, 3).CellValue) & _
                "',Grid4= '" & TextoSQL(GridControl1(i, 4).CellValue) & "',Grid5= '" & TextoSQL(GridControl1(i, 5).CellValue) & _
                "',Grid6= '" & TextoSQL(GridControl1(i, 6).CellValue) & "',CodCliente= '" & TextoSQL(lblCodCliente.Text) & _
                "',CodVendedor= '" & TextoSQL(lblCodVendedor.Text) & "'"
            dbCommand.ExecuteNonQuery()
            ' Lets the form repaint and handle input between inserts while a long list is being
            ' saved.
            Application.DoEvents()
            ACTUALIZAR_STOCK(CStr(GridControl1(i, 1).CellValue), CInt(GridControl1(i, 3).CellValue), False, nTienda)
        Next
        ' Reached only when every row has been written; the screen is reset with Limpiar_Pantalla
        ' and focus returns to TextBoxExt_00.
        PanelListaReserva.Visible = False
        Limpiar_Pantalla()
        TextBoxExt_00.Focus()
        Exit Sub
L0:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub btnGuardarListaReserva_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnGuardarListaReserva.ClickButtonArea
    End Sub

    ''' <summary>
    ''' Loads the selected list into the current sale, appending after any rows already in the grid.
    ''' SelectedItems(0) throws when nothing is selected, which lands in L0.
    ''' </summary>
    Private Sub btnCargarLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarLista.Click
        On Error GoTo L0
        If Not lvListaReservas.SelectedItems(0).Selected Then
            MessageBox.Show("Seleccione el producto a cargar para su venta", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim ds As DataSet
        Dim fila As Object
        Dim Puntos As Integer
        Dim IdLista As String = lvListaReservas.SelectedItems(0).Text
        Dim Comprobado As Double
        ds = DATOS_TABLA("SELECT * FROM tpv_listas WHERE Tienda= '" & TextoSQL(nTienda) & "' AND Identificador= '" & TextoSQL(IdLista) & "' ORDER BY Orden")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Every stored number is parsed once before any row is added, so a bad row stops the
            ' load before the grid or the stock is touched.
            For Each fila In ds.Tables(0).Rows
                Comprobado = CInt(-Double.Parse(CStr(fila("Grid3"))))
                Comprobado = Double.Parse(CStr(fila("Grid4")))
                Comprobado = Integer.Parse(CStr(fila("Grid5")))
                Comprobado = Double.Parse(CStr(fila("Grid6")))
                Comprobado = Integer.Parse(CStr(fila("CodCliente")))
            Next
            ' Each stored row becomes a new last grid row: RowCount is raised first and the new
            ' index is then used for all seven columns. Columns 3 to 6 are parsed back to numbers
            ' from the text written at save time.
            For Each fila In ds.Tables(0).Rows
                Foto_Venta(CStr(fila("Grid1")))
                GridControl1.RowCount += 1
                GridControl1(GridControl1.RowCount, 0).Text = CStr(fila("Grid0"))
                GridControl1(GridControl1.RowCount, 1).Text = CStr(fila("Grid1"))
                GridControl1(GridControl1.RowCount, 2).Text = CStr(fila("Grid2"))
                GridControl1(GridControl1.RowCount, 3).CellValue = Double.Parse(CStr(fila("Grid3")))
                GridControl1(GridControl1.RowCount, 4).CellValue = Double.Parse(CStr(fila("Grid4")))
                GridControl1(GridControl1.RowCount, 5).CellValue = Integer.Parse(CStr(fila("Grid5")))
                GridControl1(GridControl1.RowCount, 6).CellValue = Double.Parse(CStr(fila("Grid6")))
                lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(CStr(fila("Grid1")), "", "")
                lblStockRemoto.Visible = True
                lblTemporada.Visible = False
                ' Seller and client are rewritten for every row, so after the loop they hold the
                ' values of the last row by Orden. Rows saved together carry the same codes.
                lblCodVendedor.Text = CStr(fila("CodVendedor"))
                lblVendedor.Text = NOMBRE_VENDEDOR(lblCodVendedor.Text)
                lblCodCliente.Text = CStr(Integer.Parse(CStr(fila("CodCliente"))))
                lblCliente.Text = NOMBRE_CLIENTE(lblCodCliente.Text, "")
                ' Puntos times EurosPuntos turns the count into euros; for example, 40 points at
                ' 0.05 shows 2 formatted with Formato2.
                Puntos = PUNTOS_CLIENTE(CInt(lblCodCliente.Text), EurosPuntos)
                lblPuntos.Text = Puntos & " puntos acumulados. " & Format(Puntos * EurosPuntos, Formato2) & " €"
                Application.DoEvents()
                ' The negated column 3 quantity reverses the sign used when the list was saved.
                ' CInt rounds half to even, so a stored 2.5 is passed as -2.
                ACTUALIZAR_STOCK(CStr(fila("Grid1")), CInt(-Double.Parse(CStr(fila("Grid3")))), False, nTienda)
            Next
        End If
        ds = Nothing
        ' After the totals are recomputed, the last grid row is selected and scrolled into view.
        ' CurrencyTextBox_01 goes back to 1 and both TextBoxExt fields are emptied for the next
        ' article.
        Calcular_Total()
        GridControl1.Selections.Clear()
        GridControl1.Selections.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(GridControl1.RowCount))
        GridControl1.ScrollCellInView(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(GridControl1.RowCount))
        CurrencyTextBox_01.DecimalValue = 1
        TextBoxExt_00.Text = ""
        TextBoxExt_01.Text = ""
        TextBoxExt_00.Focus()
        ' The list is deleted only after every row has been loaded, so a load consumes it. An
        ' error earlier jumps to L0, and the stored list stays in place.
        dbCommand.CommandText = "DELETE FROM tpv_listas WHERE Tienda= '" & TextoSQL(nTienda) & "' AND Identificador= '" & TextoSQL(IdLista) & "'"
        dbCommand.ExecuteNonQuery()
        Exit Sub
L0:
        ' Error number 5 is reported as a missing selection; any other error shows its description
        ' and number.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el producto de la lista que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub lvPrestamos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPrestamos.SelectedIndexChanged
    End Sub

    Private Sub lvListaReservas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListaReservas.DoubleClick
        MsgBox(lvListaReservas.SelectedItems(0).Text, MsgBoxStyle.Information)
    End Sub

    Private Sub lvListaReservas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvListaReservas.SelectedIndexChanged
    End Sub

    Private Sub btnListaReservas_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnListaReservas.ClickButtonArea
    End Sub

    Private Sub btnCargarLista_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCargarLista.ClickButtonArea
    End Sub
#End Region

End Class
