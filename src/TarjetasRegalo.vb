''' <summary>
''' Lists the stored gift cards, looks one up by code, deletes one, creates a new one, or applies
''' part of a card's balance to the sale on the owning Ventas form. Reads go through the shared
''' sqlCadena, losDATOS and DATOS_TABLA. Writes go through the shared dbCommand, whose parameter
''' list is cleared before and after each use. The full list is filled by Cargar_Datos, which runs
''' on Timer1's tick and after a delete, not on Load. Creating or using a card appends a row to the
''' owner's GridControl1, recalculates its total and closes this form, so the form must be shown
''' with a Ventas owner.
''' </summary>
Public Class TarjetasRegalo

    Private Sub TarjetasRegalo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' Places the form 75 pixels below the top-left corner of the screen.
        Me.DesktopLocation = New Point(0, 75)

        Try

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list with every card, newest first, in four columns: code, creation date, valor
    ''' and importe_inicial, both amounts formatted with Formato2mil. btnBuscar fills the list with
    ''' the same column order, and btnUsar reads SubItems(2) as the available balance, so both
    ''' places must keep this order.
    ''' </summary>
    Private Sub Cargar_Datos()
        Dim loListItem As ListViewItem
        Dim filaDatos As Object

        Try
            sqlCadena = "SELECT * FROM tpv_tarjetas_regalo " & _
                        "ORDER BY fecha_creacion DESC"

            losDATOS = DATOS_TABLA(sqlCadena)
            ListView1.Items.Clear()

            For Each filaDatos In losDATOS.Tables(0).Rows()

                loListItem = New ListViewItem
                loListItem = New ListViewItem(filaDatos("codigo").ToString())

                loListItem.SubItems.Add(filaDatos("fecha_creacion"))
                loListItem.SubItems.Add(Format(filaDatos("valor"), Formato2mil))
                loListItem.SubItems.Add(Format(filaDatos("importe_inicial"), Formato2mil))

                ListView1.Items.Add(loListItem)

            Next

            'Poner el color Alternativo
            Call colorearListView(ListView1)

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub TextBoxExt_00_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxExt_00.Enter
        TextBoxExt_00.SelectAll()
    End Sub

    ''' <summary>
    ''' An empty box lists every card. Otherwise it looks for an exact code match, doubling
    ''' backslashes and single quotes before the text is concatenated, so O'B\1 is sent as O''B\\1.
    ''' </summary>
    Private Sub btnBuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBuscar.Click

        If TextBoxExt_00.Text = "" Then
            sqlCadena = "SELECT * FROM tpv_tarjetas_regalo " & _
                        "ORDER BY fecha_creacion DESC"
        Else
            sqlCadena = "SELECT * FROM tpv_tarjetas_regalo " & _
                        "WHERE codigo= '" & Replace(Replace(TextBoxExt_00.Text, "\", "\\"), "'", "''") & "'"
        End If

        losDATOS = DATOS_TABLA(sqlCadena)
        ListView1.Items.Clear()

        Dim loListItem As ListViewItem

        For Each filaDatos As Object In losDATOS.Tables(0).Rows()

            loListItem = New ListViewItem
            loListItem = New ListViewItem(filaDatos("codigo").ToString())

            loListItem.SubItems.Add(filaDatos("fecha_creacion"))
            loListItem.SubItems.Add(Format(filaDatos("valor"), Formato2mil))
            loListItem.SubItems.Add(Format(filaDatos("importe_inicial"), Formato2mil))

            ListView1.Items.Add(loListItem)

        Next

        'Poner el color Alternativo
        Call colorearListView(ListView1)

        ' Selecting the first row lets Borrar and Usar act straight after a search started with
        ' Enter, since both refuse to run without a selected item.
        If ListView1.Items.Count >= 1 Then
            ListView1.Items.Item(0).Selected = True
        End If

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.Click
        ' Copies the clicked row's code into the search box, which Borrar and Usar also require to
        ' be non-empty.
        TextBoxExt_00.Text = ListView1.SelectedItems(0).Text
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A new comparer for the clicked column is installed on every header click, which re-sorts
        ' the current rows.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the tick a one-shot load.
        Timer1.Enabled = False
        Call Cargar_Datos()
        Application.DoEvents()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcel.Click

        Exportar_TarjetasRegalo(ListView1)

    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click

        ' Typed text alone is not enough, because the delete uses the selected row's code, not the
        ' box.
        If TextBoxExt_00.Text = "" OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione tarjeta de regalo", _
                            "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only a No answer cancels; Yes goes on to the delete.
        If Not MessageBox.Show("¿Está seguro que desea eliminar la tarjeta con código " & ListView1.SelectedItems(0).Text & "?", _
                               "Borrar tarjeta", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = DialogResult.No Then

            ' dbCommand is shared, so stale parameters are cleared first, and the Finally block
            ' clears again even if the delete throws.
            dbCommand.Parameters.Clear()
            dbCommand.CommandText = "DELETE FROM tpv_tarjetas_regalo " & _
                                    "WHERE codigo= ?"
            ' The delete uses the code of the selected row, the same one named in the
            ' confirmation.
            dbCommand.Parameters.AddWithValue("codigo", ListView1.SelectedItems(0).Text)
            Try
                dbCommand.ExecuteNonQuery()
            Finally
                dbCommand.Parameters.Clear()
            End Try
            ' Reloads the list so the deleted card disappears, then empties the search box.
            Call Cargar_Datos()
            TextBoxExt_00.Text = ""
            TextBoxExt_00.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Asks for a code, looping back to LeerCodigo until it is non-blank and at most 20 characters.
    ''' A blank or cancelled entry ends the handler. It then asks for an amount, which defaults to
    ''' 20. A non-numeric amount exits without inserting anything.
    ''' </summary>
    Private Sub btnNueva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNueva.Click
        Dim codigoTarjeta As String
        Dim importe As Double
        Dim valor As String

LeerCodigo:
        valor = InputBox("Introduzca código de la tarjeta", "Nueva tarjeta de regalo")

        If Trim(valor) = "" Then
            Exit Sub
        End If

        ' Len counts the untrimmed text, so "  abc" counts as 5 characters.
        If Len(valor) > 20 Then
            MessageBox.Show("Código demasiado largo. Máximo 20 caracteres", _
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo LeerCodigo
        End If

        codigoTarjeta = valor

        valor = InputBox("Introduzca importe para la tarjeta", _
                         "Importe de la tarjeta", _
                         "20")

        If IsNumeric(valor) Then

            'cambiar el punto decimal por coma decimal
            valor = Replace(valor, ".", ",")

            ' The dot is turned into a comma before parsing, so the code expects a culture with a
            ' comma decimal separator. For example, "12.5" becomes "12,5" and parses as 12.5.
            importe = Double.Parse(valor)

            dbCommand.Parameters.Clear()
            ' Only the code is bound as a parameter. The date and amount are inserted as text
            ' through FechaMySQL and MySqlNumero, and valor and importe_inicial start equal.
            dbCommand.CommandText = "INSERT INTO tpv_tarjetas_regalo SET " & _
                        "codigo=?," & _
                        "fecha_creacion='" & FechaMySQL(Now()) & "'," & _
                        "valor=" & MySqlNumero(CStr(importe)) & "," & _
                        "importe_inicial=" & MySqlNumero(CStr(importe))
            dbCommand.Parameters.AddWithValue("codigo", codigoTarjeta)
            Try
                dbCommand.ExecuteNonQuery()
            Finally
                dbCommand.Parameters.Clear()
            End Try


            ' Adds the sold card as a new last row of the owner's grid, with the amount in column
            ' 4. Calcular_Total must run before Fin_Anyadir_Articulo so the sale total includes
            ' the row.
            With CType(Me.Owner, Ventas)
                .GridControl1.RowCount += 1
                .GridControl1(.GridControl1.RowCount, 0).Text = 0
                .GridControl1(.GridControl1.RowCount, 1).Text = 0
                .GridControl1(.GridControl1.RowCount, 2).Text = "Tarjeta " & codigoTarjeta
                .GridControl1(.GridControl1.RowCount, 3).CellValue = 1
                .GridControl1(.GridControl1.RowCount, 4).CellValue = importe
                .GridControl1(.GridControl1.RowCount, 5).CellValue = 0
                .GridControl1(.GridControl1.RowCount, 6).CellValue = 0
                .Calcular_Total()
                .Fin_Anyadir_Articulo()

                Me.Close()

            End With
        End If

    End Sub

    Private Sub TextBoxExt_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress
        ' A "$" key is replaced rather than inserted, and Enter (character 13) runs the search.
        If e.KeyChar = "$" Then
            e.KeyChar = ""

        ElseIf e.KeyChar = Chr(13) Then
            btnBuscar.PerformClick()
        End If
    End Sub

    Private Sub btnBorrar_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBorrar.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Applies part of the selected card's balance to the owner's current sale as a negative line.
    ''' </summary>
    Private Sub btnUsar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUsar.Click

        If TextBoxExt_00.Text = "" OrElse ListView1.SelectedItems.Count = 0 Then
            MessageBox.Show("Seleccione tarjeta de regalo", _
                            "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim codigoTarjeta As String
        Dim disponible As Double
        Dim usar As Double
        Dim importeVenta As Double
        Dim sugerencia As Double
        Dim importe As String
        Dim aviso As String

        codigoTarjeta = ListView1.SelectedItems(0).Text
        ' The balance is read back from the formatted valor column, not from the database.
        disponible = CDbl(ListView1.SelectedItems(0).SubItems(2).Text)

        'importe de la venta
        importeVenta = CDbl(CType(Me.Owner, Ventas).CurrencyTextBox_00.DecimalValue)

        ' The suggestion is the smaller of balance and sale total. For example, with a balance of
        ' 50, a sale of 32.40 suggests 32.40 and a sale of 80 suggests 50. If both are equal, the
        ' first branch applies.
        If disponible >= importeVenta Then
            sugerencia = importeVenta
        End If
        If importeVenta > disponible Then
            sugerencia = disponible
        End If

        aviso = "La tarjeta " & codigoTarjeta & _
                " tiene disponible un valor de " & Format(disponible, Formato2) & vbNewLine & _
                "Introduzca el importe que desea utilizar:"

        importe = InputBox(aviso, "Uso de saldo", Format(sugerencia, Formato2))

        ' Cancelling the prompt returns an empty string, which is not numeric, so the handler
        ' exits.
        If Not IsNumeric(importe) Then
            Exit Sub
        End If

        'cambiar el punto decimal por coma decimal
        importe = Replace(importe, ".", ",")

        usar = Double.Parse(importe)

        ' Together with the next check, this accepts only amounts where 0 < usar ≤ disponible.
        If usar > disponible Then
            MessageBox.Show("No puede usar un valor superior al disponible", _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If usar <= 0 Then
            MessageBox.Show("Error. Debe usar una cantidad positiva", _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'mostrar linea venta
        With CType(Me.Owner, Ventas)
            ' The row carries -usar in column 4, which lowers the sale total. This handler does
            ' not write the new balance to tpv_tarjetas_regalo.
            .GridControl1.RowCount += 1
            .GridControl1(.GridControl1.RowCount, 0).Text = 0
            .GridControl1(.GridControl1.RowCount, 1).Text = 0
            .GridControl1(.GridControl1.RowCount, 2).Text = "T.Regalo " & codigoTarjeta
            .GridControl1(.GridControl1.RowCount, 3).CellValue = 1
            .GridControl1(.GridControl1.RowCount, 4).CellValue = -usar
            .GridControl1(.GridControl1.RowCount, 5).CellValue = 0
            .GridControl1(.GridControl1.RowCount, 6).CellValue = 0
            .Calcular_Total()
            .Fin_Anyadir_Articulo()

            Me.Close()

        End With

    End Sub

    Private Sub btnNueva_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNueva.ClickButtonArea

    End Sub

End Class
