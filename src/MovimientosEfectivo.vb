''' <summary>
''' Form that lists a store's cash movements between two dates, records cash entries and exits,
''' deletes a selected movement and exports the list. Cargar_datos rebuilds the list and the net
''' total from the database. The entry, exit and delete handlers write to the table and then patch
''' the list and lblTotal in place instead of reloading. Each handler clears the shared dbCommand
''' parameters before and after use. New movements are always recorded under nTienda, whatever store
''' is shown, while deletes use TiendaCargada.
''' </summary>
Public Class MovimientosEfectivo
    ''' <summary>
    ''' When True, the row loop in Cargar_datos stops at the next row and resets it to False;
    ''' btnVerTienda clears it before each load.
    ''' </summary>
    Dim FlagDetenerCarga As Boolean
    ''' <summary>
    ''' Store text the current list was loaded for; btnBorrar_Click matches rows against it, so a
    ''' later combo change does not affect which rows are deleted.
    ''' </summary>
    Dim TiendaCargada As String

    Private Sub MovimientosEfectivo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' User type 4 cannot delete movements.
        If TipoUsuario = 4 Then
            btnBorrar.Enabled = False
        End If
        CARGAR_CB_TIENDAS(cbTiendas)
        'Seleccionamos la tiend actual
        cbTiendas.SelectedIndex = cbTiendas.Items.IndexOf(nTienda)
        ' Default range runs from January 1 of the current year to today; with "01/01/" the string
        ' parses the same whether the culture puts day or month first.
        fDesde.Value = CDate("01/01/" & Now.Year)
        fHasta.Value = Now
        Cargar_datos()
    End Sub


    Private Sub btnVerTienda_Click(sender As Object, e As EventArgs) Handles btnVerTienda.Click
        FlagDetenerCarga = False
        Cargar_datos()
    End Sub

    Private Sub Cargar_datos()
        ' On any error the handler at errores closes an open reader, clears parameters and
        ' re-enables the button.
        On Error GoTo errores
        txtMotivo.Text = ""
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lblNumerador.Text = "Cargando ..."
        ' Lets the label repaint before the query blocks the UI.
        Application.DoEvents()
        ' Disabled while loading because the DoEvents calls in the loop would otherwise let the
        ' button start a second, overlapping load.
        btnVerTienda.Enabled = False

        lvMovimientos.Items.Clear()
        TiendaCargada = cbTiendas.Text
        Dim Datos As DataSet
        Dim dts As DataTable
        Dim dtw As DataRow
        Dim miItem As ListViewItem
        Dim c As Int32
        Dim tt As Double
        Dim lector As System.Data.IDataReader = Nothing

        ' The store goes in as a parameter while the dates are written into the SQL text; rows
        ' come newest first.
        dbCommand.CommandText = "SELECT * FROM tpv_mov_efectivo WHERE Tienda= ? " _
                            & "AND Fecha BETWEEN '" & FechaMySQL(fDesde.Value.Date) & "' AND '" & FechaMySQL(fHasta.Value.Date) & "' " _
                            & "ORDER BY Fecha DESC, Hora DESC"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Tienda", cbTiendas.Text)
        Datos = New DataSet()
        lector = dbCommand.ExecuteReader()
        Datos.Load(lector, LoadOption.OverwriteChanges, "tpv_mov_efectivo")
        ' The reader is closed straight away so the shared dbCommand can be reused.
        lector.Close()
        lector = Nothing
        dbCommand.Parameters.Clear()
        If Datos.Tables(0).Rows.Count > 0 Then
            For Each dtw In Datos.Tables(0).Rows
                miItem = New System.Windows.Forms.ListViewItem()
                miItem = New ListViewItem(Format(dtw("Fecha"), "dd/MM/yyyy").ToString)
                miItem.SubItems.Add(dtw("Hora"))
                miItem.SubItems.Add(dtw("Motivo"))
                miItem.SubItems.Add(Format(dtw("Importe"), Formato2mil))
                ' Exits are stored as negative amounts, so tt is the net balance: +100 and -30
                ' give 70.
                tt = tt + dtw("Importe")
                lvMovimientos.Items.Add(miItem)
                ' Shows the zero-based index of the row just added, because c is incremented
                ' afterward.
                lblNumerador.Text = c
                c = c + 1
                Application.DoEvents()
                If FlagDetenerCarga = True Then
                    FlagDetenerCarga = False
                    ' The list keeps the rows loaded so far.
                    Exit Sub
                End If
            Next
        End If
        colorearListView(lvMovimientos)
        lblTotal.Text = Format(tt, Formato2mil)
        btnVerTienda.Enabled = True
        Exit Sub
errores:
        If lector IsNot Nothing Then lector.Close()
        dbCommand.Parameters.Clear()
        MsgBox(Err.Description & " " & Err.Number)
        btnVerTienda.Enabled = True
    End Sub

    Private Sub lvMovimientos_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvMovimientos.ColumnClick
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvMovimientos.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(lvMovimientos)
    End Sub
    Private Sub btnEntrada_Click(sender As Object, e As EventArgs) Handles btnEntrada.Click
        If txtMotivo.Text = "" Then
            MessageBox.Show("Introduzca motivo", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Entries store the amount as positive and take the date and time from the clock at
        ' insert.
        dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha='" & FechaMySQL(Now.Date) & "',Hora='" & Format(Now, "HH:mm") & "',Motivo=?" & _
                                    ",Importe=" & MySqlNumero(cImporte.DecimalValue) & _
                                    ",Tienda=?"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Motivo", txtMotivo.Text)
        dbCommand.Parameters.AddWithValue("Tienda", nTienda)
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try

        Dim miItem As ListViewItem
        miItem = New System.Windows.Forms.ListViewItem()
        ' The new row is appended to the end of the list, even though the query lists newest
        ' first.
        miItem = New ListViewItem(Format(Now, "dd/MM/yyyy").ToString)
        miItem.SubItems.Add(Format(Now, "HH:mm"))
        miItem.SubItems.Add(txtMotivo.Text)
        miItem.SubItems.Add(Format(cImporte.DecimalValue, Formato2mil))
        lvMovimientos.Items.Add(miItem)
        colorearListView(lvMovimientos)
        ' The total is updated from the label text rather than recomputed: 70 plus an entry of 25
        ' gives 95.
        lblTotal.Text = Format(CDbl(lblTotal.Text) + CDbl(cImporte.DecimalValue), Formato2mil)
    End Sub

    Private Sub btnSalida_Click(sender As Object, e As EventArgs) Handles btnSalida.Click
        If txtMotivo.Text = "" Then
            MessageBox.Show("Introduzca motivo", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha='" & FechaMySQL(Now.Date) & "',Hora='" & Format(Now, "HH:mm") & "',Motivo=?" & _
                                    ",Importe=" & MySqlNumero(-cImporte.DecimalValue) & _
                                    ",Tienda=?"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Motivo", txtMotivo.Text)
        dbCommand.Parameters.AddWithValue("Tienda", nTienda)
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try

        Dim miItem As ListViewItem
        miItem = New System.Windows.Forms.ListViewItem()
        miItem = New ListViewItem(Format(Now, "dd/MM/yyyy").ToString)
        miItem.SubItems.Add(Format(Now, "HH:mm"))
        miItem.SubItems.Add(txtMotivo.Text)
        miItem.SubItems.Add(Format(-cImporte.DecimalValue, Formato2mil))
        lvMovimientos.Items.Add(miItem)
        colorearListView(lvMovimientos)
        ' The amount is subtracted, so a total of 70 less an exit of 25 gives 45.
        lblTotal.Text = Format(CDbl(lblTotal.Text) - CDbl(cImporte.DecimalValue), Formato2mil)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Exportar_MovimientosEfectivo(cbTiendas.Text, lvMovimientos)
    End Sub

    Private Sub txtMotivo_LostFocus(sender As Object, e As EventArgs) Handles txtMotivo.LostFocus
        'Para que no meta comillas que generan error en mysql
        txtMotivo.Text = Replace(txtMotivo.Text, "'", "´")
    End Sub

    Private Sub txtMotivo_TextChanged(sender As Object, e As EventArgs) Handles txtMotivo.TextChanged

    End Sub

    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        On Error GoTo errores
        ' The row is matched on its displayed date, time, reason, amount and the loaded store.
        ' Identical movements are all removed together. The amount is taken from its formatted
        ' text through CDbl and CStr before MySqlNumero.
        dbCommand.CommandText = "DELETE FROM tpv_mov_efectivo WHERE Fecha= '" & FechaMySQL(CDate(lvMovimientos.SelectedItems.Item(0).Text)) & "' AND" & _
                                " Hora= ? AND" & _
                                " Motivo= ? AND" & _
                                " Importe= " & MySqlNumero(CStr(CDbl(lvMovimientos.SelectedItems.Item(0).SubItems.Item(3).Text))) & " AND" & _
                                " Tienda= ?"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Hora", lvMovimientos.SelectedItems.Item(0).SubItems.Item(1).Text)
        dbCommand.Parameters.AddWithValue("Motivo", lvMovimientos.SelectedItems.Item(0).SubItems.Item(2).Text)
        dbCommand.Parameters.AddWithValue("Tienda", TiendaCargada)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        ' The row's signed amount is removed from the total before the row goes. Deleting an exit
        ' of -30 raises the total by 30.
        lblTotal.Text = Format(CDbl(lblTotal.Text) - CDbl(lvMovimientos.SelectedItems.Item(0).SubItems.Item(3).Text), Formato2mil)
        lvMovimientos.SelectedItems.Item(0).Remove()
        colorearListView(lvMovimientos)
        Exit Sub
errores:
        dbCommand.Parameters.Clear()
        ' Error 5 is taken to mean no movement was selected, since SelectedItems.Item(0) fails on
        ' an empty selection.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el movimiento a borrar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If
    End Sub

End Class
