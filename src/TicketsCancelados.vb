''' <summary>
''' Lists the cancelled tickets of shop nTienda and shows the lines of the one picked. Cargar_Datos
''' builds a query from the selector mode, the chosen column and the search text, then fills
''' ListView1. A row click stores its barcode in lblnBarras, and Boton_Ver reads that label to load
''' the ticket's lines into ListView2 inside PanelLineas. Both queries are written into the shared
''' losDATOS, so each load replaces the previous result.
''' </summary>
Public Class TicketsCancelados
    Private Sub TicketsCancelados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(0, 75)
        Try
            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

            ' These texts are used directly as column names in the WHERE and ORDER BY clauses, so
            ' they must match the table's columns.
            cbCampo.Items.Add("CodigoBarras")
            cbCampo.Items.Add("Ticket")
            cbCampo.Items.Add("Fecha")
            cbCampo.Items.Add("Vendedor")
            cbCampo.Items.Add("Cliente")

            cbSelector.SelectedIndex = 0
            ' Index 2 is "Fecha", which matches the date put in the text box on the next line.
            cbCampo.SelectedIndex = 2
            TextBoxExt_00.Text = Format(Now, "dd/MM/yy")

            ' This runs a first search for today's date, e.g. "05/03/24", which IsDate must
            ' accept. It calls Cargar_Datos itself, as PerformClick does nothing before the form
            ' is visible.
            Cargar_Datos()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds sqlCadena from three branches chosen by the exact selector text. If the text matches
    ''' none of the three, sqlCadena keeps whatever query was last stored in it.
    ''' </summary>
    Private Sub Cargar_Datos()
        Dim sCadena As String
        Dim sSelector As String
        Dim sCampoSeleccionado As String

        Try
            sSelector = cbSelector.Text
            If sSelector = "Contenga" Then
                sCampoSeleccionado = cbCampo.Text
                sCadena = Me.TextBoxExt_00.Text

                If sCampoSeleccionado = "Fecha" Then
                    ' A text that is not a date stops the search before any query runs, so the
                    ' list keeps its previous rows.
                    If IsDate(sCadena) = False Then
                        MessageBox.Show("No ha introducido una fecha en formato correcto. Ej.: 01/01/2000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' Date search uses equality on the converted date, not LIKE, and lists the
                        ' newest tickets first.
                        sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' AND " & _
                                    sCampoSeleccionado & "= '" & FechaMySQL(CDate(sCadena)) & "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"
                    End If
                Else
                    ' Doubles backslashes and quotes so the text stays inside the quoted literal.
                    ' For example, O'Neil becomes O''Neil.
                    sCadena = sCadena.Replace("\", "\\").Replace("'", "''")
                    sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' AND " & _
                                sCampoSeleccionado & " LIKE '%" & sCadena & "%' ORDER BY " & sCampoSeleccionado
                End If

            ElseIf sSelector = "Empiece" Then
                sCampoSeleccionado = cbCampo.Text
                sCadena = Me.TextBoxExt_00.Text
                ' A valid date is converted before being used as a prefix. Any other text in the
                ' Fecha column is matched as typed.
                If sCampoSeleccionado = "Fecha" AndAlso IsDate(sCadena) Then sCadena = FechaMySQL(CDate(sCadena))
                sCadena = sCadena.Replace("\", "\\").Replace("'", "''")
                sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' AND " & _
                             sCampoSeleccionado & " LIKE '" & sCadena & "%' ORDER BY " & sCampoSeleccionado
            ElseIf sSelector = "Ver todos" Then
                sCampoSeleccionado = cbCampo.Text

                Select Case sCampoSeleccionado

                    ' Fecha and Ticket sort descending. Every other column sorts ascending by its
                    ' own name.
                    Case "Fecha"
                        sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' ORDER BY Fecha DESC, Hora DESC, Ticket DESC"

                    Case "Ticket"
                        sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' ORDER BY Ticket DESC"
                    Case Else
                        sqlCadena = "SELECT * FROM tpv_tickets_cancelados WHERE Tienda= '" & nTienda & "' ORDER BY " & sCampoSeleccionado
                End Select
            End If

            ' Only the first table of the returned set is read, and the view is cleared only after
            ' the query returns.
            losDATOS = DATOS_TABLA(sqlCadena)
            ListView1.Items.Clear()

            Dim li As ListViewItem
            For Each item In losDATOS.Tables(0).Rows

                li = New ListViewItem()
                ' The barcode becomes the row's main text, which ListView1_Click later reads as
                ' the ticket key. The subitems must follow the column order of the view.
                li = New ListViewItem(item("CodigoBarras").ToString)
                li.SubItems.Add(item("Ticket"))
                ' Date and time share one column, for example "05/03/24 - 10:15".
                li.SubItems.Add(item("Fecha") & " - " & item("Hora"))
                li.SubItems.Add(NOMBRE_VENDEDOR(item("Vendedor")))
                li.SubItems.Add(NOMBRE_CLIENTE(item("Cliente"), ""))

                ' All seven amounts use the same Formato2mil pattern.
                li.SubItems.Add(Format(item("Total"), Formato2mil))
                li.SubItems.Add(Format(item("Efectivo"), Formato2mil))
                li.SubItems.Add(Format(item("Tarjeta"), Formato2mil))
                li.SubItems.Add(Format(item("Vale"), Formato2mil))
                li.SubItems.Add(Format(item("Paypal"), Formato2mil))
                li.SubItems.Add(Format(item("TarjetaTienda"), Formato2mil))
                li.SubItems.Add(Format(item("Devolucion"), Formato2mil))

                ListView1.Items.Add(li)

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

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Cargar_Datos()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Column 1 of the row holds the ticket number added in Cargar_Datos.
        lblnBarras.Text = ListView1.SelectedItems(0).Text
        lblnTicket.Text = "Ticket: " & ListView1.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Assigning a new sorter re-sorts the list by the clicked column index.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes this tick run only once.
        Timer1.Enabled = False
        cbCampo.SelectedIndex = 0
        cbSelector.SelectedIndex = 2
        Application.DoEvents()
    End Sub

    Private Sub btnVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer.Click
        Boton_Ver()
    End Sub
    Friend Sub Boton_Ver()
        Dim li As ListViewItem
        ' Acts as a toggle: a second press only hides the panel, without querying again.
        If PanelLineas.Visible = True Then
            PanelLineas.Visible = False
            Exit Sub

        End If
        ' "." is treated as the state in which no ticket has been picked.
        If lblnBarras.Text = "." Then
            MessageBox.Show("Seleccione ticket", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ListView2.Items.Clear()
        PanelLineas.Visible = True
        Try
            ' The lines are matched by shop and by the barcode of the picked ticket, and ordered
            ' by line number.
            losDATOS = DATOS_TABLA("SELECT Linea, CodigoBarras, Descripcion, PVP, Cantidad, PrecioVenta " & _
                                   "FROM tpv_tickets_lineas_cancelados WHERE Tienda= '" & nTienda & _
                                   "' AND BarrasTicket= '" & lblnBarras.Text.Replace("\", "\\").Replace("'", "''") & "' ORDER BY Linea")
            For Each item In losDATOS.Tables(0).Rows
                li = New ListViewItem()
                li = New ListViewItem(item("Linea").ToString)
                li.SubItems.Add(item("CodigoBarras"))
                li.SubItems.Add(item("Descripcion"))
                ' The columns show quantity before PrecioVenta and PVP, which differs from the
                ' order in the SELECT.
                li.SubItems.Add(item("Cantidad"))
                li.SubItems.Add(Format(item("PrecioVenta"), Formato2mil))
                li.SubItems.Add(Format(item("PVP"), Formato2mil))

                ListView2.Items.Add(li)
            Next
            colorearListView(ListView2)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        ' Exports the rows as currently shown in ListView1, including its current sort order.
        Exportar_Tickets(ListView1)
    End Sub


    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        If e.KeyChar = "$" Then
            ' Replacing the keystroke with a null character stops "$" from being typed into the
            ' search text.
            e.KeyChar = Nothing
            Exit Sub
        End If
    End Sub
End Class
