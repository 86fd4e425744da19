' Lists a store's outstanding balances from tpv_pendientes, filtered by a chosen column and match
' mode, and lets the user act on one row. Cargar_Datos builds a SELECT from cbSelector, cbCampo
' and the text box and fills ListView1, and clicking a row copies its bar code into lblnBarras,
' which the action buttons treat as the selection ("." meaning none). btnEntrega adds a payment
' line to the owning Ventas form's grid, then lowers or deletes the pending row, while the other
' buttons delete the row, open the ticket or client form, or export the list. The globals
' sqlCadena, losDATOS, dbCommand and nTienda carry queries, results and the store between calls.
Imports System.Data.Odbc
Imports Syncfusion.Windows.Forms.Grid

Public Class PendientesPago
    Private Sub PendientesPago_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(0, 75)

        Try
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

            cbCampo.Items.Add("ticket")
            cbCampo.Items.Add("fecha")
            cbCampo.Items.Add("vendedor")
            cbCampo.Items.Add("cliente")

            cbCampo.SelectedIndex = 1
            cbSelector.SelectedIndex = 2

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each backslash and each single quote so the text stays inside a quoted SQL literal,
    ''' e.g. O'Neil\a becomes O''Neil\\a.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Every branch filters by the current store nTienda; the selector text decides between exact
    ''' date, contains, starts-with and unfiltered queries, and the field name from cbCampo is
    ''' inserted as a column name in WHERE and ORDER BY.
    ''' </summary>
    Private Sub Cargar_Datos()
        Try
            Dim miSelector As String = cbSelector.Text

            If miSelector = "Contenga" Then
                Dim miCampo As String = cbCampo.Text
                Dim miValorABuscar As String = TextBoxExt_00.Text

                ' Dates need an exact match, so the text is checked with IsDate and converted with
                ' FechaMySQL before comparing; invalid text stops the search without touching the
                ' list.
                If miCampo = "fecha" Then
                    If Not IsDate(miValorABuscar) Then
                        MessageBox.Show("No ha introducido una fecha en formato correcto. Ej.: 01/01/2000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                "WHERE tienda= '" & nTienda & "' " & _
                                "AND " & miCampo & "= '" & FechaMySQL(CDate(miValorABuscar)) & "' " & _
                                "ORDER BY fecha DESC, hora DESC, ticket DESC"
                Else
                    ' Wildcards on both sides give a contains search, e.g. field cliente and text
                    ' ana yields cliente LIKE '%ana%' ORDER BY cliente.
                    sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                "WHERE tienda= '" & nTienda & "' " & _
                                "AND " & miCampo & " LIKE '%" & EscaparSql(miValorABuscar) & "%' " & _
                                "ORDER BY " & miCampo
                End If
            ElseIf miSelector = "Empiece" Then
                Dim miCampo As String = cbCampo.Text
                Dim miValorABuscar As String = TextBoxExt_00.Text
                ' A valid date is converted so the prefix matches the stored form; any other text
                ' is used as typed.
                If miCampo = "fecha" AndAlso IsDate(miValorABuscar) Then miValorABuscar = FechaMySQL(CDate(miValorABuscar))

                sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                "WHERE tienda= '" & nTienda & "' " & _
                                "AND " & miCampo & " LIKE '" & EscaparSql(miValorABuscar) & "%' " & _
                                "ORDER BY " & miCampo
            ElseIf miSelector = "Ver todos" Then
                Dim miCampo As String = cbCampo.Text
                ' Date and ticket listings come newest first, while vendedor and cliente are
                ' sorted ascending by that column.
                Select Case miCampo
                    Case "fecha"
                        sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                    "WHERE tienda= '" & nTienda & "' " & _
                                    "ORDER BY fecha DESC, hora DESC, ticket DESC"
                    Case "ticket"
                        sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                    "WHERE tienda= '" & nTienda & "' " & _
                                    "ORDER BY ticket DESC"
                    Case Else
                        sqlCadena = "SELECT * FROM tpv_pendientes " & _
                                    "WHERE tienda= '" & nTienda & "' " & _
                                    "ORDER BY " & miCampo
                End Select
            End If

            ' The subitem order set here is relied on elsewhere by index: 3 is cliente, 4
            ' id_cliente, 6 pendiente and 7 ticket, with the bar code as the item text.
            losDATOS = DATOS_TABLA(sqlCadena)
            ListView1.Items.Clear()

            For Each fila In losDATOS.Tables(0).Rows
                Dim lista1 As New ListViewItem
                lista1 = New ListViewItem(fila!cod_barras.ToString)
                lista1.SubItems.Add(fila!fecha)
                lista1.SubItems.Add(fila!hora)
                lista1.SubItems.Add(fila!cliente)
                lista1.SubItems.Add(fila!id_cliente)
                lista1.SubItems.Add(fila!vendedor)
                ' Amounts are formatted with Formato2mil, and btnEntrega later parses subitem 6
                ' back with Double.Parse, so the format must stay readable by the current culture.
                lista1.SubItems.Add(Format(fila!pendiente, Formato2mil))
                lista1.SubItems.Add(fila!ticket)
                lista1.SubItems.Add(Format(fila!importe, Formato2mil))
                ListView1.Items.Add(lista1)
            Next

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
    ''' lblnBarras keeps the chosen bar code for the action buttons, and lblnTicket shows subitem 7.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        lblnBarras.Text = ListView1.SelectedItems(0).Text
        lblnTicket.Text = "Ticket: " & ListView1.SelectedItems(0).SubItems(7).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Each header click installs a new comparer for that column, which re-sorts the items.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself first, then resets the field to "ticket" and the selector
    ''' to index 2.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        cbCampo.SelectedIndex = 0
        cbSelector.SelectedIndex = 2
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The bar code is checked through clsTickets before the Tickets form is opened, so a ticket
    ''' missing from the database only raises a message; FlagCargarAuto passes the code to the new
    ''' form.
    ''' </summary>
    Private Sub btnTicketNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTicket.Click
        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim codigoBarras As String = lblnBarras.Text
        Dim objTicket As New clsTickets(codigoBarras, False)

        If Not objTicket.TicketExistente Then
            MessageBox.Show("Ticket inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTicket = Nothing
            Exit Sub
        End If
        objTicket = Nothing

        Dim fr As New Tickets()
        Me.AddOwnedForm(fr)
        fr.FlagCargarAuto = codigoBarras
        fr.Show()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Exportar_Pendientes(ListView1)
    End Sub

    Private Sub btnEntrega_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntrega.Click
        ' Any error from here on, including a failed parse or database command, jumps to Salir and
        ' shows the error text and number.
        On Error GoTo Salir
        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The prompt shows the client, the pending amount and the ticket, and proposes the full
        ' pending amount as the default answer.
        Dim cifra As String = InputBox(ListView1.SelectedItems(0).SubItems(3).Text & " tiene pendiente " & CStr(Format(Double.Parse(ListView1.SelectedItems(0).SubItems(6).Text), Formato2)) & " €" & ControlChars.CrLf & "Ticket #" & ListView1.SelectedItems(0).SubItems(7).Text & ControlChars.CrLf & "Introduzca la cantidad que desea abonar ahora:", "Entrega pendiente", CStr(Format(Double.Parse(ListView1.SelectedItems(0).SubItems(6).Text), Formato2)))

        If Not IsNumeric(cifra) Then Exit Sub

        ' Double.Parse uses the current culture; dots are turned into commas so the typed amount
        ' is read with a comma as decimal separator.
        cifra = Replace(cifra, ".", ",")
        'Prepramos la cantidad para poder anyadirla a la tabal de lineas y calcular los totales
        With CType(Me.Owner, Ventas).GridControl1
            ' The payment becomes a new last grid row: description in column 2, quantity 1 in
            ' column 3, the amount as price in column 4, the other numeric columns zero.
            .RowCount += 1
            Dim UltimaFila As Integer = CType(Me.Owner, Ventas).GridControl1.RowCount
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 0).Text = CStr(0)
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 1).Text = CStr(0)
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 2).Text = "Entrega pendiente del ticket " & ListView1.SelectedItems(0).SubItems(7).Text
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 3).CellValue = 1
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 4).CellValue = Double.Parse(cifra)
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 5).CellValue = 0
            CType(Me.Owner, Ventas).GridControl1.Item(UltimaFila, 6).CellValue = 0
        End With
        CType(Me.Owner, Ventas).lblStockRemoto.Text = ""
        CType(Me.Owner, Ventas).lblStockRemoto.Visible = True
        CType(Me.Owner, Ventas).lblPuntosGratis.Text = ""
        CType(Me.Owner, Ventas).lblPuntosGratis.Visible = True

        ' The owner recalculates its totals with the new row before the pending balance in the
        ' database is changed.
        CType(Me.Owner, Ventas).Calcular_Total()
        CType(Me.Owner, Ventas).Fin_Anyadir_Articulo()

        COMPROBAR_CONEXION()

        ' The remainder is rounded through Formato2; with 50,00 pending, paying 20 leaves 30 and
        ' updates the row, while paying 50 or more gives zero or less and deletes it.
        Dim Resta As Double
        Resta = Double.Parse(ListView1.SelectedItems(0).SubItems(6).Text)
        Resta = CDbl(Format(Resta - Double.Parse(cifra), Formato2))
        'Añadimos pago

        If Resta <= 0.0! Then
            dbCommand.CommandText = "DELETE FROM tpv_pendientes WHERE cod_barras='" & EscaparSql(ListView1.SelectedItems(0).Text) & "'"
            dbCommand.ExecuteNonQuery()
        Else
            dbCommand.CommandText = "UPDATE tpv_pendientes FIELDS SET pendiente= " & MySqlNumero(CStr(Resta)) & " WHERE cod_barras='" & EscaparSql(ListView1.SelectedItems(0).Text) & "'"
            dbCommand.ExecuteNonQuery()
        End If
        ' The form closes after the change, so the list is not refreshed here.
        Me.Close()
        Exit Sub

Salir:
        MsgBox(Err.Description & " " & CStr(Err.Number))
    End Sub

    ''' <summary>
    ''' Needs both the stored bar code and a live selection; after confirmation the row is deleted
    ''' in the database and its item removed locally, without reloading.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim Answer As DialogResult
        Answer = MessageBox.Show("¿Está seguro que desea eliminar el ticket pendiente " & ListView1.SelectedItems(0).SubItems(7).Text & "?. Está operación es irreversible.", "Eliminar ticket pendiente", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Answer = DialogResult.No Then Exit Sub

        COMPROBAR_CONEXION()
        dbCommand.CommandText = "DELETE FROM tpv_pendientes WHERE cod_barras= '" & EscaparSql(ListView1.SelectedItems(0).Text) & "'"
        dbCommand.ExecuteNonQuery()
        ListView1.SelectedItems(0).Remove()
        colorearListView(ListView1)
    End Sub

    Private Sub btnAnyadirCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCliente.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim fr As New Clientes
        Me.AddOwnedForm(fr)
        ' Subitem 4 is the hidden client id. Showing the card fills its combos (Clientes_Load)
        ' before Leer_Cliente reads the record.
        fr.TextBoxExt_00.Text = ListView1.SelectedItems(0).SubItems(4).Text
        fr.Show()
        fr.Leer_Cliente(fr.TextBoxExt_00.Text)
    End Sub

    ''' <summary>
    ''' Setting KeyChar to Chr(0) drops the "$" key, so that character never reaches the search
    ''' text.
    ''' </summary>
    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        If CStr(e.KeyChar) = "$" Then e.KeyChar = Chr(0)
    End Sub
End Class
