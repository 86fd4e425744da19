Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms

''' <summary>
''' Windows form that lists the store's vouchers from tpv_vales, filtered by field and match mode,
''' and lets the user delete, print or export them.
''' </summary>
Public Class Vales

    Private Sub Vales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.DesktopLocation = New Point(0, 75)
        Try
            Me.TextBoxExt_00.Focus()
            Me.TextBoxExt_00.SelectAll()

            cbCampo.Items.Add("CodigoBarras")
            cbCampo.Items.Add("Vale")
            cbCampo.Items.Add("Fecha")
            cbCampo.Items.Add("Vendedor")
            cbCampo.Items.Add("Cliente")
            ' Index 2 picks the third added field, Fecha, when the list has no earlier items, so
            ' the first load matches today's date.
            Me.cbCampo.SelectedIndex = 2
            cbSelector.SelectedIndex = 2
            ' Today's date in dd/MM/yy is put in the search box; with Fecha selected, Cargar_Datos
            ' can parse it as a date.
            TextBoxExt_00.Text = Format(Now, "dd/MM/yy")
            Cargar_Datos()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a query from the match mode (cbSelector), the field (cbCampo) and the search text,
    ''' runs it through DATOS_TABLA, and refills ListView1 from the first returned table. If the
    ''' mode text matches none of the cases, sqlCadena is not reassigned and its previous value is
    ''' run again.
    ''' </summary>
    Private Sub Cargar_Datos()
        Dim Campo As String
        Dim Cadena As String
        Try


            Dim buscador As String = cbSelector.Text
            Select Case buscador
                Case "Contenga"
                    Campo = cbCampo.Text
                    Cadena = TextBoxExt_00.Text
                    Select Case Campo
                        Case "Fecha"
                            ' For Fecha the text must parse as a date. It is then compared with
                            ' equality, not LIKE, so "05/03/24" returns only that day's vouchers.
                            If Not (IsDate(Cadena)) Then
                                MessageBox.Show("No ha introducido una fecha en formato correcto. Ej.: 01/01/2000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' AND " & Campo & "= '" & FechaMySQL(CDate(Cadena)) & "' ORDER BY Fecha DESC, Hora DESC, Vale DESC"
                            End If
                        Case Else
                            ' Backslashes are doubled first because MySQL reads them as escapes in
                            ' string literals. Quotes are then doubled so that O'Neil becomes
                            ' 'O''Neil' and stays inside the literal.
                            sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' AND " & Campo & " LIKE '%" & Cadena.Replace("\", "\\").Replace("'", "''") & "%' ORDER BY " & Campo
                    End Select

                Case "Empiece"
                    Campo = cbCampo.Text
                    Cadena = TextBoxExt_00.Text
                    ' Prefix match: the search text is followed only by %, so "12" matches "123"
                    ' but not "312".
                    sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' AND " & Campo & " LIKE '" & Cadena.Replace("\", "\\").Replace("'", "''") & "%' ORDER BY " & Campo

                Case "Ver todos"
                    Campo = cbCampo.Text
                    Select Case Campo
                        Case "Fecha"
                            sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' ORDER BY Fecha DESC, Hora DESC, Vale DESC"
                        Case "Ticket"
                            sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' ORDER BY Vale DESC"
                        Case Else
                            sqlCadena = "SELECT * FROM tpv_vales WHERE Tienda= '" & nTienda & "' ORDER BY " & Campo
                    End Select
            End Select
            ' Every query is limited to the store in nTienda, so the list shows only this store's
            ' vouchers.
            losDATOS = DATOS_TABLA(sqlCadena)
            Dim myitem As ListViewItem

            Me.ListView1.Items.Clear()
            ' Subitem order (barcode, voucher, date-time, seller, customer, total) is what
            ' ListView1_Click, btnBorrar and btnImprimir read by index; subitem 1 is the voucher
            ' number.
            For Each row In losDATOS.Tables(0).Rows
                myitem = New ListViewItem
                myitem = New ListViewItem(row("CodigoBarras").ToString)
                myitem.SubItems.Add(row("Vale"))
                myitem.SubItems.Add(row("Fecha") & " - " & row("Hora"))
                myitem.SubItems.Add(NOMBRE_VENDEDOR(row("Vendedor")))
                myitem.SubItems.Add(NOMBRE_CLIENTE(row("Cliente"), ""))
                myitem.SubItems.Add(Format(row("Total"), Formato2mil))
                Me.ListView1.Items.Add(myitem)
            Next
            ' Colouring runs after the list is filled so that it sees the final rows.
            colorearListView(ListView1)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TextBoxExt_00_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_00.Enter
        Me.TextBoxExt_00.SelectAll()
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
        ' The barcode is kept in lblnBarras because deletion identifies the voucher by barcode. A
        ' value of "." there means nothing has been picked yet.
        lblnBarras.Text = ListView1.SelectedItems(0).Text
        lblnVale.Text = "Vale: " & ListView1.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Each click creates a new comparer for the clicked column, and assigning
        ' ListViewItemSorter re-sorts the items.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)

    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer disables itself first, so its body runs once each time the timer is enabled.
        Timer1.Enabled = False
        ' Index 0 is CodigoBarras, the first field added in Vales_Load.
        Me.cbCampo.SelectedIndex = 0
        cbSelector.SelectedIndex = 2
        Application.DoEvents()
    End Sub
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Exportar_Vales(ListView1)
    End Sub
    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        ' Both checks are needed: the label may still hold an old barcode after the list has been
        ' reloaded with nothing selected.
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione vale", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("¿Está seguro que desea eliminar el vale " & ListView1.SelectedItems(0).SubItems(1).Text & "?", "Borrar vale", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' The voucher is built from the barcode in lblnBarras, not from the list row. The list is
        ' reloaded afterwards so the deleted row disappears.
        Dim vale As New clsVales(lblnBarras.Text, 0, False)
        vale.Eliminar()
        vale = Nothing
        Cargar_Datos()
    End Sub

    Private Sub btnBorrar_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBorrar.ClickButtonArea
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        If lblnBarras.Text = "." OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione vale", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Printing is keyed by the voucher number in subitem 1, not by the barcode.
        Imprimir_Vale(ListView1.SelectedItems(0).SubItems(1).Text)

    End Sub
    Private Sub btnImprimir_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnImprimir.ClickButtonArea

    End Sub

    Private Sub TextBoxExt_00_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        ' A typed "$" is replaced in the key event, so that character never reaches the search
        ' box.
        If e.KeyChar = "$" Then
            e.KeyChar = ""
        End If
    End Sub


End Class
