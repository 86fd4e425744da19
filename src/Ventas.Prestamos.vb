' Event handlers of the sales form. Their main job is to park the current sale grid as a named
' loan in tpv_prestamos and to restore it later. They also redeem customer points as a
' negative-priced line, edit units, switch between rental and sale mode, and open other forms.
' Saving writes one row per grid line, with its position in Orden, and calls ACTUALIZAR_STOCK with
' that line's units. Loading reads the rows back in Orden order, validates them, refills the grid
' and header labels, calls ACTUALIZAR_STOCK with the negated units, and then deletes the stored
' rows. All database writes share dbCommand, so every user clears its parameters, and
' Calcular_Total is run after the grid changes.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports Drawing2D = System.Drawing.Drawing2D
Imports Imaging = System.Drawing.Imaging
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid


Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

#Region "Main"

    ''' <summary>
    ''' Overwrites the units (column 3) of the selected row with the panel's value. The total must
    ''' be recomputed because Calcular_Total reads the grid.
    ''' </summary>
    Private Sub btnModificarUnidades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificarUnidades.Click
        GridControl1(GridControl1.CurrentCell.RowIndex, 3).CellValue = CurrencyTextBox_12.DecimalValue
        Calcular_Total()
        PanelUnidades.Visible = False
    End Sub

    ''' <summary>
    ''' The pending-orders label is hidden before Pedidos opens, and ShowDialog blocks this form
    ''' until that window closes.
    ''' </summary>
    Private Sub lblPedidosPendientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPedidosPendientes.Click
        lblPedidosPendientes.Visible = False
        Dim form As Form
        form = New Pedidos
        form.Top = 0
        form.ShowDialog()
    End Sub

#End Region

#Region "Botones"

    Private Sub btnPuntosEuros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPuntosEuros.Click
        Dim E1 As Double
        Dim PuntosEuros As String
        Dim cuantos As Integer
        Dim lPuntos As Integer
        Dim Total_Puntos As Integer
        ' This balance is both the gate for the whole operation and the upper bound checked
        ' against the typed amount.
        lPuntos = PUNTOS_CLIENTE(lblCodCliente.Text, EurosPuntos)
        If lPuntos = 0 Then
            MessageBox.Show(lblCliente.Text + " no dispone de puntos", "Uso no posible", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show(lblCliente.Text + " dispone de " + CStr(lPuntos) + " puntos. ¿Desea cambiar puntos por Euros?", "Cambiar puntos por Euros", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' The product photo is reset because the line added below is not a product.
        Foto_articulo.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "sin_imagen.jpg"))
        PuntosEuros = InputBox("Introduzca puntos a usar (use un número entero)", "Puntos", CStr(lPuntos))
        ' A cancelled InputBox returns empty text and fails IsNumeric, so nothing happens.
        ' IsNumeric accepts decimals, and CInt then rounds them half to even, so "2.5" becomes 2
        ' and "3.5" becomes 4.
        If Not IsNumeric(PuntosEuros) Then Exit Sub
        cuantos = CInt(PuntosEuros)
        ' Zero, a negative number or more points than the customer holds adds no line and
        ' deducts no points.
        If cuantos <= 0 Or cuantos > lPuntos Then Exit Sub
        ' E1 is the money value of the redeemed points. For example, if EurosPuntos were 0.05,
        ' then 200 points give E1 = 10 and the line price is -10.
        E1 = EurosPuntos * cuantos
        ' Grid rows are numbered from 1, so after incrementing RowCount the new last row is
        ' RowCount. Column 3 is units, 4 is price, 6 is discount, and 1 is the barcode, which is 0
        ' here because no product is attached.
        GridControl1.RowCount += 1
        GridControl1(GridControl1.RowCount, 0).Text = 0
        GridControl1(GridControl1.RowCount, 1).Text = 0
        GridControl1(GridControl1.RowCount, 2).Text = "Puntos por Euros de " + lblCliente.Text
        GridControl1(GridControl1.RowCount, 3).CellValue = 1
        GridControl1(GridControl1.RowCount, 4).CellValue = Format(-E1, Formato2)
        GridControl1(GridControl1.RowCount, 5).CellValue = 0
        GridControl1(GridControl1.RowCount, 6).CellValue = 0
        lblStockRemoto.Text = "Stock: 0"
        lblStockRemoto.Visible = True
        lblTemporada.Text = "Temporada: "
        lblTemporada.Visible = True
        PanelAtributos.Visible = False
        ' Fin_Anyadir_Articulo runs only after every cell of the new row is filled.
        Fin_Anyadir_Articulo()

        ' Points are deducted only after the negative line exists. The balance is then read again,
        ' so the label shows the amount left after this redemption.
        RESTAR_PUNTOS(lblCodCliente.Text, 0, cuantos, lblVendedor.Text, True)
        Total_Puntos = PUNTOS_CLIENTE(lblCodCliente.Text, EurosPuntos)
        lblPuntos.Text = CStr(Total_Puntos) + " puntos acumulados. " + Format(Total_Puntos * EurosPuntos, Formato2) + " €"

        Calcular_Total()
    End Sub

    Private Sub btnPendientesPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendientesPago.Click
        Dim formulario As New PendientesPago
        Me.AddOwnedForm(formulario)
        formulario.Show()
    End Sub


    Private Sub btnVolverRefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolverRefs.Click
        PanelMultipleRef.Visible = False
    End Sub

    ''' <summary>
    ''' The text of the first selected item is passed to Anyadir_Articulo as the product reference.
    ''' </summary>
    Private Sub btnAceptarReferencia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptarReferencia.Click
        ' With no product picked the panel stays open.
        If ListProds.SelectedItems.Count = 0 Then Exit Sub
        Anyadir_Articulo(ListProds.SelectedItems(0).Text, 0, "")
        PanelMultipleRef.Visible = False
    End Sub

    ''' <summary>
    ''' FlagTipoOperacion holds "ALQUILER" or "VENTA", and the red fore colour marks which of the
    ''' two buttons is active.
    ''' </summary>
    Private Sub btnAlquilerSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlquilerSel.Click
        btnAlquilerSel.ForeColor = Color.Red
        btnVentaSel.ForeColor = Color.White
        FlagTipoOperacion = "ALQUILER"
    End Sub

    Private Sub btnVentaSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVentaSel.Click
        btnAlquilerSel.ForeColor = Color.White
        btnVentaSel.ForeColor = Color.Red
        FlagTipoOperacion = "VENTA"
    End Sub

    Private Sub btnAlquileres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlquileres.Click
        Dim formulario As New ProductosAlquilados
        Me.AddOwnedForm(formulario)
        formulario.Show()
    End Sub

    Private Sub btnDevolucionTicket_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDevolucionTicket.ClickButtonArea
    End Sub
 
#End Region

#Region "TarjetasRegalo"

    Private Sub btn_Tarj_Regalo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tarj_Regalo.Click
        Dim formulario As New TarjetasRegalo
        Me.AddOwnedForm(formulario)
        formulario.Show()
    End Sub

#End Region

    Private Sub lvPantallas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPantallas.DoubleClick
        MsgBox(lvPantallas.SelectedItems.Item(0).Text, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Fills the loan list with each distinct identifier saved for this shop, sorted. One
    ''' identifier groups all the rows of one parked sale.
    ''' </summary>
    Private Sub btnPrestamos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrestamos.Click

        lvPrestamos.Items.Clear()
        
        Dim DR As DataSet = DATOS_TABLA("SELECT DISTINCT(Identificador) FROM tpv_prestamos WHERE Tienda= '" & nTienda & "' ORDER BY Identificador")
        Dim Cel As ListViewItem
        Dim Reg As Object

        If DR.Tables(0).Rows.Count > 0 Then
            For Each Reg In DR.Tables(0).Rows
                Cel = New ListViewItem
                Cel = New ListViewItem(Reg("Identificador").ToString)

                lvPrestamos.Items.Add(Cel)
            Next
        End If
        DR = Nothing

        ' colorearListView is applied after the items are added, and the panel is shown only once
        ' the list is complete.
        colorearListView(lvPrestamos)
        PanelPrestamos.Visible = True

    End Sub

    Private Sub btnCerrarPanelPrestamos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrarPanelPrestamos.Click
        PanelPrestamos.Visible = False
    End Sub

    Private Sub btnCerrarPanelPrestamos_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCerrarPanelPrestamos.ClickButtonArea

    End Sub

    Private Sub btnGuardarPantalla_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnGuardarPantalla.ClickButtonArea
      
    End Sub

    Private Sub btnGuardarPrestamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarPrestamo.Click

        Dim Msj As String
        Dim fila As Integer
        Dim Identificador As String
        ' Any failure jumps to Err. Rows already inserted, and their stock calls, stay in place,
        ' because each row is executed on its own.
        On Error GoTo Err

        COMPROBAR_CONEXION()

        ' lblCodCliente holds "0" when no customer is set. In that case the default identifier
        ' uses the word CLIENTE instead of a name, followed by the timestamp and the number of
        ' lines.
        If lblCodCliente.Text <> 0 Then
            Msj = lblVendedor.Text + " para " + lblCliente.Text + " " + Format(Now(), "dd/MM/yyyy HH:mm") + " con " + CStr(GridControl1.RowCount) + " lineas"
        Else
            Msj = lblVendedor.Text + " para CLIENTE " + Format(Now(), "dd/MM/yyyy HH:mm") + " con " + CStr(GridControl1.RowCount) + " lineas"
        End If
        Identificador = InputBox("Introduzca identificador de pantalla", "Guardar pantalla", Msj)
        ' A blank or cancelled identifier saves nothing. An identifier that already exists is not
        ' rejected, so its new rows join the old ones and are all loaded together.
        If Trim(Identificador) = "" Then Exit Sub

        ' One INSERT per grid row, with Orden set to the row number, so the ORDER BY Orden on load
        ' rebuilds the lines in the same order. Every cell is stored as text through CStr.
        For fila = 1 To GridControl1.RowCount
            dbCommand.Parameters.Clear()
            ' OdbcCommand binds ? placeholders by position and ignores the parameter names, so the
            ' AddWithValue calls must stay in the same order as the ? marks.
            dbCommand.CommandText = "INSERT INTO tpv_prestamos SET Tienda= ?" _
                                     & ",Identificador= ?" _
                                     & ",Orden= ?" _
                                     & ",Grid0= ?" _
                                     & ",Grid1= ?" _
                                     & ",Grid2= ?" _
                                     & ",Grid3= ?" _
                                     & ",Grid4= ?" _
                                     & ",Grid5= ?" _
                                     & ",Grid6= ?" _
                                     & ",CodCliente= ?" _
                                     & ",CodVendedor= ?"
            dbCommand.Parameters.AddWithValue("Tienda", nTienda)
            dbCommand.Parameters.AddWithValue("Identificador", Identificador)
            dbCommand.Parameters.AddWithValue("Orden", fila)
            dbCommand.Parameters.AddWithValue("Grid0", CStr(GridControl1(fila, 0).CellValue))
            dbCommand.Parameters.AddWithValue("Grid1", CStr(GridControl1(fila, 1).CellValue))
            dbCommand.Parameters.AddWithValue("Grid2", CStr(GridControl1(fila, 2).CellValue))
            dbCommand.Parameters.AddWithValue("Grid3", CStr(GridControl1(fila, 3).CellValue))
            dbCommand.Parameters.AddWithValue("Grid4", CStr(GridControl1(fila, 4).CellValue))
            dbCommand.Parameters.AddWithValue("Grid5", CStr(GridControl1(fila, 5).CellValue))
            dbCommand.Parameters.AddWithValue("Grid6", CStr(GridControl1(fila, 6).CellValue))
            dbCommand.Parameters.AddWithValue("CodCliente", lblCodCliente.Text)
            dbCommand.Parameters.AddWithValue("CodVendedor", lblCodVendedor.Text)

            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()

            Application.DoEvents()
            ' Each line's stock call uses its barcode (column 1) and units (column 3), and it runs
            ' only after that row's INSERT has succeeded.
            ACTUALIZAR_STOCK(GridControl1(fila, 1).CellValue, GridControl1(fila, 3).CellValue, False, nTienda)
        Next

        PanelPrestamos.Visible = False

        ' The sale is cleared once it is stored, so the same lines are not charged here and also
        ' kept as a loan.
        Limpiar_Pantalla()
        TextBoxExt_00.Focus()
        Exit Sub

Err:
        ' The shared command is left with no parameters, so its next user, including statements
        ' without placeholders, starts with an empty list.
        If dbCommand IsNot Nothing Then dbCommand.Parameters.Clear()
        MsgBox(Err.Description + " " + CStr(Err.Number))
    End Sub

    Private Sub btnGuardarPrestamo_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnGuardarPrestamo.ClickButtonArea
 
    End Sub

    Private Sub btnCargarPantalla_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCargarPantalla.ClickButtonArea
        
    End Sub

    Private Sub btnCargarPrestamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCargarPrestamo.Click
        Dim DR As DataSet
        Dim Reg As Object
        Dim PuntosC As Integer

        On Error GoTo err
        ' When nothing is selected, Item(0) throws an ArgumentOutOfRangeException. Err reports
        ' that as number 5, and the handler turns it into the same prompt.
        If lvPrestamos.SelectedItems.Item(0).Selected = False Then
            MessageBox.Show("Seleccione el préstamo que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        
       
        ' The current sale is cleared before the query and before the parse pass, so a load that
        ' fails still leaves an empty screen.
        Limpiar_Pantalla()
        Dim Identificador As String = lvPrestamos.SelectedItems.Item(0).Text
        Dim Comprobado As Double

        ' Backslashes and single quotes in the identifier are doubled, so the literal matches the
        ' stored text exactly.
        DR = DATOS_TABLA("SELECT * FROM tpv_prestamos WHERE Tienda= '" & nTienda & "' AND Identificador= '" & Replace(Replace(Identificador, "\", "\\"), "'", "''") & "' ORDER BY Orden")
        If DR.Tables(0).Rows.Count > 0 Then
            ' Every stored number is parsed once before any row is added, so a bad row stops the
            ' load before the grid or the stock is touched.
            For Each Reg In DR.Tables(0).Rows
                ' The sum is discarded and only the parsing matters. Grid5 and CodCliente go
                ' through Integer.Parse, so text such as "1.5" in either column fails here.
                Comprobado = Double.Parse(Reg("Grid3")) + Double.Parse(Reg("Grid4")) + Integer.Parse(Reg("Grid5")) + Double.Parse(Reg("Grid6")) + Integer.Parse(Reg("CodCliente"))
            Next
            For Each Reg In DR.Tables(0).Rows
                
                ' Foto_Venta receives the line's barcode.
                Foto_Venta(Reg("Grid1"))

                GridControl1.RowCount += 1
                ' The text columns are restored as stored. Columns 3 to 6 are parsed back into
                ' numbers so that Calcular_Total and the detail dialog can do arithmetic on them.
                GridControl1(GridControl1.RowCount, 0).Text = Reg("Grid0")
                GridControl1(GridControl1.RowCount, 1).Text = Reg("Grid1")
                GridControl1(GridControl1.RowCount, 2).Text = Reg("Grid2")
                GridControl1(GridControl1.RowCount, 3).CellValue = Double.Parse(Reg("Grid3"))
                GridControl1(GridControl1.RowCount, 4).CellValue = Double.Parse(Reg("Grid4"))
                GridControl1(GridControl1.RowCount, 5).CellValue = Integer.Parse(Reg("Grid5"))
                GridControl1(GridControl1.RowCount, 6).CellValue = Double.Parse(Reg("Grid6"))

                lblStockRemoto.Text = "Stock: " & STOCK_DISPONIBLE(Reg("Grid1"), "", "")
                lblStockRemoto.Visible = True
                lblTemporada.Visible = False

                ' The seller and customer labels are reset on every row, so the last row's values
                ' remain. Rows from one save carry the same seller and customer.
                lblCodVendedor.Text = Reg("CodVendedor")
                lblVendedor.Text = NOMBRE_VENDEDOR(lblCodVendedor.Text)

                lblCodCliente.Text = Integer.Parse(Reg("CodCliente"))
                lblCliente.Text = NOMBRE_CLIENTE(lblCodCliente.Text, "")

                PuntosC = PUNTOS_CLIENTE(lblCodCliente.Text, EurosPuntos)
                lblPuntos.Text = CStr(PuntosC) + " puntos acumulados. " + Format(PuntosC * EurosPuntos, Formato2) + " €"

                ' DoEvents lets the form repaint between rows. The stock call that follows passes
                ' the negated units, the opposite of what saving passed for the same line.
                Application.DoEvents()

                'Actualizamos stock
                ACTUALIZAR_STOCK(Reg("Grid1"), -Double.Parse(Reg("Grid3")), False, nTienda)
            Next
        End If
        DR = Nothing
        Calcular_Total()
        ' Afterwards the last loaded line is selected and scrolled into view, the quantity entry
        ' is reset to 1, and the code boxes are emptied for the next scan.
        GridControl1.Selections.Clear()
        GridControl1.Selections.Add(GridRangeInfo.Row(GridControl1.RowCount))
        GridControl1.ScrollCellInView(GridRangeInfo.Row(GridControl1.RowCount))
        CurrencyTextBox_01.DecimalValue = 1
        TextBoxExt_00.Text = ""
        TextBoxExt_01.Text = ""
        TextBoxExt_00.Focus()
        PanelPrestamos.Visible = False

        ' The loan rows are deleted only after every row has loaded. This stops the same loan, and
        ' its stock reversal, from being applied twice.
        dbCommand.Parameters.Clear()
        ' The parameter carries the raw identifier, so no escaping is needed, unlike the SELECT
        ' above.
        dbCommand.CommandText = "DELETE FROM tpv_prestamos WHERE Tienda= ? AND Identificador= ?"
        dbCommand.Parameters.AddWithValue("Tienda", nTienda)
        dbCommand.Parameters.AddWithValue("Identificador", Identificador)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()

        Exit Sub
err:
        If dbCommand IsNot Nothing Then dbCommand.Parameters.Clear()
        ' Error 5 is the empty-selection case. Any other error shows its description and number.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el préstamo que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description + " " + CStr(Err.Number))
        End If
    End Sub

    ''' <summary>
    ''' The double click shows the full identifier, which may be wider than the list column.
    ''' </summary>
    Private Sub lvPrestamos_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPrestamos.DoubleClick
        MsgBox(lvPrestamos.SelectedItems.Item(0).Text, MsgBoxStyle.Information)
    End Sub

    Private Sub btnCargarPrestamo_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCargarPrestamo.ClickButtonArea
      
    End Sub

#Region "Cambio de pagina"

    Private Sub btnArticulosMas_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulosMas.ClickButtonArea

    End Sub
    Private Sub btnCategoria1_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCategoria1.ClickButtonArea

    End Sub

#End Region

#Region "Parte inferior"

    Private Sub btnStocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStocks.Click
        Dim formulario As New Stocks
        Me.AddOwnedForm(formulario)
        formulario.Show()
    End Sub
    Private Sub btnENTER_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnENTER.ClickButtonArea

    End Sub
    Private Sub btnVendedores_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVendedores.ClickButtonArea

    End Sub
    Private Sub btnCobrar_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCobrar.ClickButtonArea

    End Sub

#End Region


    Private Sub btnModificarUnidades_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnModificarUnidades.ClickButtonArea

    End Sub

    Private Sub GridControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridControl1.Click
    End Sub

    ''' <summary>
    ''' The current row is shown as its description, discount percentage, units × price = line
    ''' total, and barcode. For example, 3 units at 2.50 show "3 x 2.50 = 7.50".
    ''' </summary>
    Private Sub GridControl1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        MessageBox.Show(GridControl1(GridControl1.CurrentCell.RowIndex, 2).CellValue & vbCrLf & vbCrLf & _
                        "Dto. aplicado: " & GridControl1(GridControl1.CurrentCell.RowIndex, 6).CellValue & "%" & vbCrLf & vbCrLf & _
                        (GridControl1(GridControl1.CurrentCell.RowIndex, 3).CellValue & " x " & Format(GridControl1(GridControl1.CurrentCell.RowIndex, 4).CellValue, Formato2) & " = " & Format(GridControl1(GridControl1.CurrentCell.RowIndex, 3).CellValue * GridControl1(GridControl1.CurrentCell.RowIndex, 4).CellValue, Formato2) & vbCrLf & vbCrLf & _
                        "Código de barras: " & GridControl1(GridControl1.CurrentCell.RowIndex, 1).CellValue), "Ampliar datos", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnArticulo15_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArticulo15.ClickButtonArea

    End Sub

    Private Sub btnPuntosEuros_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPuntosEuros.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Each drawer opening is logged with the date (passed through FechaMySQL), the time as HH:mm,
    ''' and the shop. The statement has no placeholders and relies on dbCommand's parameters having
    ''' been cleared by its previous user.
    ''' </summary>
    Private Sub btnAbrirCajon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrirCajon.Click
        Abrir_Cajon()
        dbCommand.CommandText = "INSERT INTO tpv_contador_aperturas_cajon SET Fecha='" & FechaMySQL(Format(Now, "dd/MM/yyyy")) & "',Hora='" & Format(Now, "HH:mm") & "',Tienda='" & nTienda & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

End Class
