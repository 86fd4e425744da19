Imports MySql.Data.MySqlClient

''' <summary>
''' Form that lists the rows of tpv_productos_alquilados for the current shop (nTienda) and acts on
''' the selected row. It can filter the list, return the item, open its ticket or client, export the
''' list, or post a surcharge to the owning Ventas form.
''' </summary>
Public Class ProductosAlquilados
    Friend FlagCargarAuto As String = ""

    Private Sub ProductosAlquilados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pins the form at a fixed screen position, 75 pixels below the top-left corner.
        Me.DesktopLocation = New Point(0, 75)

        Try
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

            Me.cbCampo.Items.Add("CodigoBarras")
            Me.cbCampo.Items.Add("Ticket")
            Me.cbCampo.Items.Add("Fecha")
            Me.cbCampo.Items.Add("Producto")

            Me.cbCampo.SelectedIndex = 1
            Me.cbSelector.SelectedIndex = 2
            Me.TextBoxExt_00.Text = ""
            Me.Cargar_Datos()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a query into the shared sqlCadena from the selector mode and the chosen column, fills
    ''' losDATOS through DATOS_TABLA, and rebuilds ListView1. Other handlers read subitems by
    ''' position: 1 Ticket, 5 overtime minutes, 6 Descripcion, 7 client name, 8 CodigoBarras.
    ''' Reordering the subitems below breaks them.
    ''' </summary>
    Private Sub Cargar_Datos()
        Dim Buscar As String
        Dim Campo As String

        Try
            ' If the selector text matches none of the three cases, sqlCadena keeps whatever it
            ' last held and that query runs again.
            Select Case cbSelector.Text
                Case "Contenga"
                    Campo = Me.cbCampo.Text
                    Buscar = Me.TextBoxExt_00.Text
                    ' A date is matched by equality on the converted value rather than by LIKE.
                    ' Text that IsDate rejects stops the load with a message and leaves the list
                    ' untouched.
                    If Campo = "Fecha" Then
                        If IsDate(Buscar) = False Then
                            MessageBox.Show("No ha introducido una fecha en formato correcto. Ej.: 01/01/2000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        Else
                            ' The column name is concatenated unquoted; it comes from the fixed
                            ' cbCampo items added in the Load handler.
                            sqlCadena = "SELECT * FROM " & _
                                        "tpv_productos_alquilados " & _
                                        "WHERE Tienda= '" & nTienda & "' AND " & _
                                        "" & Campo & "= '" & FechaMySQL(Buscar) & "' " & _
                                        "ORDER BY Fecha DESC, Hora DESC"
                        End If
                    Else
                        ' "Contenga" wraps the escaped term in % on both sides and sorts by the
                        ' searched column.
                        sqlCadena = "SELECT * FROM " & _
                                    "tpv_productos_alquilados " & _
                                    "WHERE Tienda= '" & nTienda & "' AND " & _
                                    "" & Campo & " LIKE '%" & MySqlHelper.EscapeString(Buscar) & "%' " & _
                                    "ORDER BY " & Campo
                    End If
                Case "Empiece"
                    Campo = Me.cbCampo.Text
                    Buscar = Me.TextBoxExt_00.Text
                    ' In "Empiece" mode a date is converted only when it parses; otherwise the raw
                    ' text is used as the prefix, with no error shown.
                    If Campo = "Fecha" AndAlso IsDate(Buscar) Then Buscar = FechaMySQL(CDate(Buscar))
                    sqlCadena = "SELECT * FROM " & _
                                "tpv_productos_alquilados " & _
                                "WHERE Tienda= '" & nTienda & "' AND " & _
                                "" & Campo & " LIKE '" & MySqlHelper.EscapeString(Buscar) & "%' " & _
                                "ORDER BY " & Campo
                Case "Ver todos"
                    Campo = Me.cbCampo.Text
                    Select Case Campo
                        Case "Fecha"
                            sqlCadena = "SELECT * FROM " & _
                                        "tpv_productos_alquilados " & _
                                        "WHERE Tienda= '" & nTienda & "' " & _
                                        "ORDER BY Fecha DESC, Hora DESC, Ticket DESC"
                        Case "Ticket"
                            sqlCadena = "SELECT * FROM " & _
                                        "tpv_productos_alquilados " & _
                                        "WHERE Tienda= '" & nTienda & "' " & _
                                        "ORDER BY Ticket DESC"
                        Case Else
                            sqlCadena = "SELECT * FROM " & _
                                        "tpv_productos_alquilados " & _
                                        "WHERE Tienda= '" & nTienda & "' " & _
                                        "ORDER BY " & Campo
                    End Select
            End Select
            losDATOS = DATOS_TABLA(sqlCadena)
            ListView1.Items.Clear()

            For Each elemento In losDATOS.Tables(0).Rows
                ' Only hours and minutes of the current time are kept before the difference is
                ' taken. For example, a HoraDevolucion of 13:00 checked at 14:30 gives dev = 90.
                Dim ahora As String = Format(Now, "HH:mm")
                Dim dev As Integer
                ' The tolerance is the attribute name of the row's combination read as a number,
                ' plus one. For example, "15" gives posi = 16. A non-numeric name throws, and the
                ' Catch below ends the whole load.
                Dim posi As Integer = CInt(NOMBRE_ATRIBUTO(ID_ATRIBUTO_DESDE_COMBINACION(CInt(elemento.Item("Id_combinacion")))) + 1)

                dev = DateDiff(DateInterval.Minute, CDate(elemento.Item("HoraDevolucion")), CDate(ahora))
                Dim fila As New ListViewItem()
                fila = New ListViewItem(elemento.Item("BarrasTicket").ToString())
                fila.SubItems.Add(elemento.Item("Ticket"))
                fila.SubItems.Add(elemento.Item("Fecha"))
                fila.SubItems.Add(elemento.Item("Hora"))
                fila.SubItems.Add(elemento.Item("HoraDevolucion"))
                ' The minutes column shows the overtime only once it exceeds the tolerance. With
                ' posi = 16, dev = 20 shows 20 and the row turns red; dev = 10 shows 0.
                If (dev > posi) Then
                    fila.SubItems.Add(dev)
                Else
                    fila.SubItems.Add(0)
                End If

                fila.SubItems.Add(elemento.Item("Descripcion"))
                ' The customer name is looked up from the stored Cliente id. Later handlers turn
                ' this name back into an id.
                Dim nom As String = NOMBRE_CLIENTE(elemento.Item("Cliente"), "")
                fila.SubItems.Add(nom)
                fila.SubItems.Add(elemento.Item("CodigoBarras"))

                Me.ListView1.Items.Add(fila)
                If (dev > posi) Then
                    fila.ForeColor = Color.Red
                End If
            Next
            ' Applied once to the whole list after all rows are added.
            Call colorearListView(Me.ListView1)
        Catch ex As Exception
            ' Any failure is reported in a message box. Rows added before the failure stay in the
            ' list.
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
            Call Cargar_Datos()
        Else
            cbCampo.Enabled = True
            TextBoxExt_00.Enabled = True
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()
        End If
    End Sub

    Friend Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Call Cargar_Datos()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' lblnBarras holds the selected BarrasTicket. Actualizar resets it to ".", and the action
        ' buttons treat "." as "nothing selected".
        lblnBarras.Text = ListView1.SelectedItems(0).Text
        lblnTicket.Text = "Ticket: " & ListView1.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A new comparer is assigned on each header click, and assigning ListViewItemSorter
        ' re-sorts the list by that column index.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    ''' <summary>
    ''' Runs once, since it disables itself first. It switches the field to index 0, "CodigoBarras",
    ''' and the selector to index 2.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.cbCampo.SelectedIndex = 0
        Me.cbSelector.SelectedIndex = 2
        Application.DoEvents()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub

    Private Sub btnVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer.Click
        ' Both checks are needed: the label can still hold a code after the selection is lost.
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' clsTickets is used only to confirm the ticket exists before the Tickets form is opened.
        ' The object is dropped in both branches.
        Dim obTicket As clsTickets = New clsTickets(ListView1.SelectedItems(0).Text, False)
        If Not obTicket.TicketExistente() Then
            MessageBox.Show("Ticket inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            obTicket = Nothing
            Exit Sub
        End If
        obTicket = Nothing

        Dim frm As New Tickets
        Me.AddOwnedForm(frm)
        ' The ticket code is handed over through FlagCargarAuto before Show, so the Tickets form
        ' has it when it loads.
        frm.FlagCargarAuto = ListView1.SelectedItems(0).Text

        frm.Show()
    End Sub

    Private Sub btnVer_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVer.ClickButtonArea
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Call Exportar_Alquilados(Me.ListView1)
    End Sub

    ''' <summary>
    ''' Handles btnDevolver. Stock for the product barcode in subitem 8 is adjusted with -1, the
    ''' rental row is deleted, and the list is reset and reloaded.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevolver.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Subitems 6 and 7 supply the product description and client name for the confirmation
        ' text. Answering No leaves stock and table unchanged.
        If MessageBox.Show("¿Está seguro que desea devolver el producto " & Me.ListView1.SelectedItems(0).SubItems(6).Text & " alquilado por " & Me.ListView1.SelectedItems(0).SubItems(7).Text & "?", "Devolución de productos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ACTUALIZAR_STOCK(ListView1.SelectedItems(0).SubItems(8).Text, -1, False, nTienda)
        ' Uses the shared dbCommand. The delete is keyed on BarrasTicket, so every row with that
        ' ticket code is removed.
        dbCommand.CommandText = "DELETE FROM tpv_productos_alquilados WHERE BarrasTicket= '" & MySqlHelper.EscapeString(ListView1.SelectedItems(0).Text) & "'"
        dbCommand.ExecuteNonQuery()
        Call Actualizar()
    End Sub

    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        Call Actualizar()
    End Sub

    ''' <summary>
    ''' Clears the selection labels back to the "." sentinel and restores the default filter
    ''' (Ticket, selector index 2, empty text). It then reloads through btnBuscar, which calls
    ''' Cargar_Datos.
    ''' </summary>
    Private Sub Actualizar()
        lblnBarras.Text = "."
        lblnTicket.Text = "Seleccione ticket"

        Me.cbCampo.SelectedIndex = 1
        Me.cbSelector.SelectedIndex = 2
        Me.TextBoxExt_00.Text = ""

        Me.btnBuscar.PerformClick()
    End Sub

    Private Sub btnAnyadirCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnyadirCliente.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim frm As New Clientes
        ' The client id is resolved from the displayed name in subitem 7, not from the stored id.
        Dim idCli As Integer = ID_CLIENTE(Me.ListView1.SelectedItems(0).SubItems(7).Text)

        Me.AddOwnedForm(frm)

        ' The id is written to the Clientes form and Leer_Cliente runs only after Show, so the
        ' form is loaded when it is filled.
        frm.TextBoxExt_00.Text = idCli
        frm.Show()
        frm.Leer_Cliente(idCli)
    End Sub

    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        ' Every other key passes through unchanged.
        If e.KeyChar = "$" Then
            e.KeyChar = Chr(0) ' lo sustituye por un valor nulo
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Requires the owner to be a Ventas form; CType throws otherwise. It adds two lines to that
    ''' sale, a charge for the entered amount and a zero-value note with the overtime minutes, then
    ''' closes this form.
    ''' </summary>
    Private Sub btnRecargo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecargo.Click
        If Me.ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim idCli As Integer = ID_CLIENTE(Me.ListView1.SelectedItems(0).SubItems(7).Text)
        ' The default answer is 0. Cancelling returns an empty string, which IsNumeric rejects, so
        ' nothing happens; zero or negative amounts are ignored as well.
        Dim recargo As String = InputBox("Introduzca el importe del recargo: ", "Cobro de recargo", 0)
        If Not IsNumeric(recargo) Then
            Exit Sub
        Else
            If recargo > 0 Then
                CType(Me.Owner, Ventas).lblCodCliente.Text = idCli
                CType(Me.Owner, Ventas).lblCliente.Text = Me.ListView1.SelectedItems(0).SubItems(7).Text
                Dim puntos As Integer = PUNTOS_CLIENTE(idCli, EurosPuntos)
                CType(Me.Owner, Ventas).lblPuntos.Text = puntos & " puntos acumulados. " & Format(puntos * EurosPuntos, Formato2) & " €"
                CType(Me.Owner, Ventas).Foto_Venta("")

                With CType(Me.Owner, Ventas)
                    ' After the increment, the new last row is addressed as RowCount.
                    .GridControl1.RowCount += 1
                    .GridControl1(.GridControl1.RowCount, 0).Text = CStr(0)
                    .GridControl1(.GridControl1.RowCount, 1).Text = "0"
                    .GridControl1(.GridControl1.RowCount, 2).Text = "Recargo: " & ListView1.SelectedItems(0).Text
                    .GridControl1(.GridControl1.RowCount, 3).CellValue = 1
                    ' Points are turned into commas before Double.Parse, so with a comma-decimal
                    ' culture "2.5" becomes "2,5" and parses as 2.5.
                    .GridControl1(.GridControl1.RowCount, 4).CellValue = Double.Parse(Replace(recargo, ".", ","))
                    .GridControl1(.GridControl1.RowCount, 5).Text = CStr(0)
                    .GridControl1(.GridControl1.RowCount, 6).CellValue = 0

                    ' Totals are recalculated and the article entry is finished after each line,
                    ' before the next is added.
                    .Calcular_Total()
                    .Fin_Anyadir_Articulo()

                    Application.DoEvents()
                    ' The same client setup is repeated after DoEvents before the second line is
                    ' added.
                    CType(Me.Owner, Ventas).lblCodCliente.Text = idCli
                    CType(Me.Owner, Ventas).lblCliente.Text = Me.ListView1.SelectedItems(0).SubItems(7).Text
                    puntos = PUNTOS_CLIENTE(idCli, EurosPuntos)
                    CType(Me.Owner, Ventas).lblPuntos.Text = puntos & " puntos acumulados. " & Format(puntos * EurosPuntos, Formato2) & " €"
                    CType(Me.Owner, Ventas).Foto_Venta("")

                    .GridControl1.RowCount += 1
                    .GridControl1(.GridControl1.RowCount, 0).Text = CStr(0)
                    .GridControl1(.GridControl1.RowCount, 1).Text = "0"
                    ' The second line carries the overtime minutes from subitem 5 as text, with
                    ' zero quantity and zero price.
                    .GridControl1(.GridControl1.RowCount, 2).Text = "Exceso dev.: " & ListView1.SelectedItems(0).SubItems(5).Text
                    .GridControl1(.GridControl1.RowCount, 3).CellValue = 0
                    .GridControl1(.GridControl1.RowCount, 4).CellValue = 0
                    .GridControl1(.GridControl1.RowCount, 5).Text = CStr(0)
                    .GridControl1(.GridControl1.RowCount, 6).CellValue = 0

                    .Calcular_Total()
                    .Fin_Anyadir_Articulo()
                End With
                ' The rental row is not deleted here; only Devolver removes it.
                Me.Close()
            End If
        End If
    End Sub
End Class
