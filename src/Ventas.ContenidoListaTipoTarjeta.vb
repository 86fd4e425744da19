' Shows the items of a saved reservation list, moves one item into the current sale, and records
' the card type chosen for payment. The view button fills lvListaContenido with the tpv_listas
' rows for the current shop and the list selected in lvListaReservas. Double-clicking one of those
' items appends its row to GridControl1, refreshes the photo, stock, seller, client and points
' labels, recalculates the total, and deletes the item from tpv_listas, or the whole list when it
' was the last one. Each list handler uses On Error GoTo, and error number 5 is reported as a
' missing selection.
Imports System.Data.Odbc
Imports LorroRex.Mod_Variables

Partial Public Class Ventas
    Inherits System.Windows.Forms.Form

    Private Sub btnVerContenidoLista_Click(sender As Object, e As System.EventArgs) Handles btnVerContenidoLista.Click

        ' Any error jumps to the handler below, which has no Resume, so the remaining steps are
        ' skipped.
        On Error GoTo Err_btnVerContenidoLista_Click

        Dim rsListas As DataSet
        Dim Item As Object
        Dim FilaDatos As ListViewItem

        lvListaContenido.Items.Clear()

        ' Quotes are doubled so a shop or identifier containing an apostrophe stays inside its SQL
        ' literal, and ORDER BY Orden shows the items in their stored order. Reading
        ' SelectedItems(0) fails when no list is selected.
        rsListas = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_listas WHERE Tienda= '" & Replace(Mod_Variables.nTienda, "'", "''") & "' AND Identificador= '" & Replace(lvListaReservas.SelectedItems(0).Text, "'", "''") & "' ORDER BY Orden")

        If rsListas.Tables(0).Rows.Count > 0 Then

            For Each Item In rsListas.Tables(0).Rows

                FilaDatos = New ListViewItem
                FilaDatos = New ListViewItem(Item("Grid1").ToString)
                FilaDatos.SubItems.Add(Item("Grid2"))
                ' Grid4 is converted to Double and formatted with Formato2, so a null or
                ' non-numeric value raises an error and stops the loop.
                FilaDatos.SubItems.Add(Format(CDbl(Item("Grid4")), Formato2))
                lvListaContenido.Items.Add(FilaDatos)
                ' The list is recoloured after every added row, not once after the loop.
                Mod_Inicial.colorearListView(lvListaContenido)
                lvListaContenido.Visible = True

            Next

        End If

        rsListas = Nothing

        Exit Sub

Err_btnVerContenidoLista_Click:

        ' Error 5 is reported as a missing list selection, and any other error shows its raw
        ' description and number.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione la lista a cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If

    End Sub

    Private Sub btnVerContenidoLista_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVerContenidoLista.ClickButtonArea
    End Sub

    Private Sub lvListaContenido_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvListaContenido.DoubleClick

        On Error GoTo Err_lvListaContenido_DoubleClick

        Dim rsListas As DataSet
        Dim rsDatos As DataRow
        Dim TotalPuntos As Integer

        ' Only the first row whose Grid1 matches the clicked item's text is used.
        rsListas = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_listas WHERE Tienda= '" & Replace(Mod_Variables.nTienda, "'", "''") & "' AND Identificador= '" & Replace(lvListaReservas.SelectedItems(0).Text, "'", "''") & "' AND Grid1= '" & Replace(lvListaContenido.SelectedItems(0).Text, "'", "''") & "'")
        If rsListas.Tables(0).Rows.Count > 0 Then

            rsDatos = rsListas.Tables(0).Rows.Item(0)

            With Me.GridControl1
                ' RowCount is raised first, so the new row's index equals RowCount. Columns 0 to 6
                ' take Grid0 to Grid6, and the numeric ones are parsed with the current culture.
                .RowCount = .RowCount + 1
                .Item(.RowCount, 0).Text = rsDatos("Grid0")
                .Item(.RowCount, 1).Text = rsDatos("Grid1")
                .Item(.RowCount, 2).Text = rsDatos("Grid2")
                .Item(.RowCount, 3).CellValue = Double.Parse(rsDatos("Grid3"))
                .Item(.RowCount, 4).CellValue = Double.Parse(rsDatos("Grid4"))
                .Item(.RowCount, 5).CellValue = Integer.Parse(rsDatos("Grid5"))
                .Item(.RowCount, 6).CellValue = Double.Parse(rsDatos("Grid6"))
            End With

            Me.Foto_Venta(rsDatos("Grid1"))

            Me.lblStockRemoto.Text = "Stock: " & Mod_Funciones.STOCK_DISPONIBLE(rsDatos("Grid1"), "", "")

            lblStockRemoto.Visible = True
            lblTemporada.Visible = False

            Me.lblCodVendedor.Text = rsDatos("CodVendedor")
            Me.lblVendedor.Text = Mod_Funciones.NOMBRE_VENDEDOR(lblCodVendedor.Text)

            Me.lblCodCliente.Text = Integer.Parse(rsDatos("CodCliente"))
            Me.lblCliente.Text = Mod_Funciones.NOMBRE_CLIENTE(Me.lblCodCliente.Text, "")

            TotalPuntos = Mod_Funciones.PUNTOS_CLIENTE(Me.lblCodCliente.Text, EurosPuntos)
            Me.lblPuntos.Text = CStr(TotalPuntos) & " puntos acumulados. " & Format(TotalPuntos * EurosPuntos, Formato2) & " €"

            Application.DoEvents()

            ' Stock changes by minus the Grid3 quantity, so Grid3 "2" passes -2. CInt rounds
            ' halves to even, so 1.5 passes -2.
            Mod_Funciones.ACTUALIZAR_STOCK(rsDatos("Grid1"), CInt(-(Double.Parse(rsDatos("Grid3")))), False, Mod_Variables.nTienda)

        End If

        ' Calcular_Total and the field resets below run even when no row was found.
        rsListas = Nothing

        'Para que calcule el total.
        Call Calcular_Total()

        Me.GridControl1.Selections.Clear()
        ' The last row, which is the one just added, is selected and scrolled into view.
        Me.GridControl1.Selections.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(GridControl1.RowCount))
        Me.GridControl1.ScrollCellInView(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(GridControl1.RowCount))

        ' The quantity goes back to 1 and the entry boxes are cleared so the next product can be
        ' typed in.
        Me.CurrencyTextBox_01.DecimalValue = 1
        Me.TextBoxExt_00.Text = ""
        Me.TextBoxExt_01.Text = ""
        Me.TextBoxExt_00.Focus()

        ' Hiding the list leaves its items in place, so the count test below still sees the list
        ' as it was before this deletion.
        Me.lvListaContenido.Visible = False

        ' The shared command uses ODBC ? placeholders, which are bound by position, so the
        ' AddWithValue calls must follow the placeholder order.
        Mod_Variables.dbCommand.Parameters.Clear()
        ' A count of 1 means the double-clicked item is the last one left, so the whole list is
        ' deleted by Tienda and Identificador rather than row by row.
        If lvListaContenido.Items.Count = 1 Then
            Mod_Variables.dbCommand.CommandText = "DELETE FROM tpv_listas WHERE Tienda= ? AND Identificador= ?"
            Mod_Variables.dbCommand.Parameters.AddWithValue("Tienda", Mod_Variables.nTienda)
            Mod_Variables.dbCommand.Parameters.AddWithValue("Identificador", lvListaReservas.SelectedItems(0).Text)
        Else
            Mod_Variables.dbCommand.CommandText = "DELETE FROM tpv_listas WHERE Tienda= ? AND Identificador= ? AND Grid1= ?"
            Mod_Variables.dbCommand.Parameters.AddWithValue("Tienda", Mod_Variables.nTienda)
            Mod_Variables.dbCommand.Parameters.AddWithValue("Identificador", lvListaReservas.SelectedItems(0).Text)
            Mod_Variables.dbCommand.Parameters.AddWithValue("Grid1", lvListaContenido.SelectedItems(0).Text)
        End If

        ' The delete runs even when the lookup above found no matching row.
        Mod_Variables.dbCommand.ExecuteNonQuery()
        ' Clearing again leaves no parameters behind on the shared command for its next user.
        Mod_Variables.dbCommand.Parameters.Clear()

        Exit Sub

Err_lvListaContenido_DoubleClick:

        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el producto de la lista que desea cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If

    End Sub

    Private Sub lvListaContenido_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvListaContenido.SelectedIndexChanged
    End Sub

    Private Sub btnExportarLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportarLista.Click

        On Error GoTo Err_btnExportarLista_Click

        ' The export receives the identifier of the selected list, and an empty selection ends in
        ' the error-5 message.
        Mod_Excel.Exportar_Lista_Reservas(CStr(lvListaReservas.SelectedItems(0).Text))

        Exit Sub

Err_btnExportarLista_Click:

        If Err.Number = 5 Then
            MessageBox.Show("Seleccione la lista a cargar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If

    End Sub

    Private Sub btnVisaSabadell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisaSabadell.Click
        ' The four card buttons set TipoTarjeta to 1 to 4. Two of them react to Click and two to
        ' ClickButtonArea.
        TipoTarjeta = 1
        Me.panelTipoTarjeta.Visible = False
        ' The text is selected before focusing so that typing replaces the amount in
        ' CurrencyTextBox_03.
        Me.CurrencyTextBox_03.SelectAll()
        Me.CurrencyTextBox_03.Focus()
    End Sub

    Private Sub btn_VisaAmex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_VisaAmex.Click
        TipoTarjeta = 2
        Me.panelTipoTarjeta.Visible = False
        Me.CurrencyTextBox_03.SelectAll()
        Me.CurrencyTextBox_03.Focus()
    End Sub

    Private Sub btnVisaCaixabank_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisaCaixabank.ClickButtonArea
        TipoTarjeta = 3
        Me.panelTipoTarjeta.Visible = False
        Me.CurrencyTextBox_03.SelectAll()
        Me.CurrencyTextBox_03.Focus()
    End Sub

    Private Sub btnSabadellAmex_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSabadellAmex.ClickButtonArea
        TipoTarjeta = 4
        Me.panelTipoTarjeta.Visible = False
        Me.CurrencyTextBox_03.SelectAll()
        Me.CurrencyTextBox_03.Focus()
    End Sub

End Class
