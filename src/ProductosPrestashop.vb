''' <summary>
''' Lists every row of tpv_productos in ListView1 with its check box taken from the prestashop
''' column, and saves the check states back to that column. Users can check rows one by one, all at
''' once through ckTodos, or by matching a category chosen in cbCategoria. Every item uses the same
''' layout: subitem 0 is empty, then come the id, the reference, the name and the quantity, and the
''' save and category handlers read the id from subitem 1. Loading calls Application.DoEvents for
''' each row, so other buttons can still run while it is filling the list. The counter CargaActual
''' and the flag FlagParar let a new load or btnDetener stop an earlier load that is still running.
''' </summary>
Public Class ProductosPrestashop
    Dim FlagUnidades As String
    Dim FlagParar As Boolean
    Dim CargaActual As Integer

    Private Sub ProductosPrestashop_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Cargar combos
        CARGAR_CB_FAMILIAS(cbCategoria)

    End Sub

    Private Sub Cargar_Productos()

        Dim numero As Integer

        ' The flag is cleared first so that a stop request left over from an earlier load does not
        ' end this one at once.
        FlagParar = False
        ' Each call takes a new number. If a second click arrives during DoEvents, CargaActual
        ' becomes 2 while this call still holds miCarga 1, so this call stops at its next check.
        CargaActual = CargaActual + 1
        Dim miCarga As Integer = CargaActual

        ListView1.Items.Clear()

        Dim DT As DataSet = DATOS_TABLA("SELECT id, nombre, prestashop, referencia, ean13, cantidad FROM tpv_productos ORDER BY nombre")

        If DT.Tables(0).Rows.Count > 0 Then

            For Each FilaProductos In DT.Tables(0).Rows

                'Load products in familias conected.
                Dim ItemLoad = New ListViewItem()
                ItemLoad = New ListViewItem("")
                ItemLoad.SubItems.Add(FilaProductos("id"))
                ItemLoad.SubItems.Add(FilaProductos("referencia"))
                ItemLoad.SubItems.Add(FilaProductos("nombre"))
                ItemLoad.SubItems.Add(FilaProductos("cantidad"))
                ListView1.Items.Add(ItemLoad)

                ' A prestashop value of 1 sets the check box, and any other value leaves it clear.
                If FilaProductos("prestashop") = 1 Then
                    ItemLoad.Checked = True
                End If

                numero = numero + 1
                ' The label shows the running count of loaded rows.
                lblAviso.Text = numero

                Application.DoEvents()

                ' A newer load started during DoEvents owns the list now.
                If miCarga <> CargaActual Then
                    Exit Sub
                End If

                If FlagParar = True Then
                    FlagParar = False
                    Exit Sub
                End If

            Next

        End If


        ' Runs only when the load reaches the end, so a load that was stopped or replaced skips
        ' this step.
        colorearListView(ListView1)

    End Sub


    Private Sub ckTodos_CheckStateChanged(sender As Object, e As EventArgs) Handles ckTodos.CheckStateChanged

        Dim numitems As Integer

        ' Sets every row to the state of ckTodos, which overrides any checks made by hand.
        If ckTodos.Checked = True Then
            For numitems = 0 To ListView1.Items.Count - 1
                ListView1.Items(numitems).Checked = True
            Next
        Else
            For numitems = 0 To ListView1.Items.Count - 1
                ListView1.Items(numitems).Checked = False
            Next
        End If


    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        If MessageBox.Show("¿Está seguro que desea realizar los cambios efectuados?", "Grabar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim numeroItems As Integer

        'Compruebo si hay conexion
        COMPROBAR_CONEXION()

        'Marcado de todos los prodcutos con customers
        For numeroItems = 0 To ListView1.Items.Count - 1

            ' SubItems(2) holds the reference, not the name.
            lblAviso.Text = "Actualizando " & ListView1.Items(numeroItems).SubItems(2).Text

            Application.DoEvents()

            ' Every row is written, checked or not, so the column ends up matching the list
            ' exactly. An id that cannot be parsed throws here.
            If ListView1.Items(numeroItems).Checked = True Then
                'Validar productos con customers
                sqlCadena = "UPDATE tpv_productos FIELDS SET prestashop=1 WHERE id= " & Integer.Parse(ListView1.Items(numeroItems).SubItems(1).Text)
            Else
                sqlCadena = "UPDATE tpv_productos FIELDS SET prestashop=0 WHERE id= " & Integer.Parse(ListView1.Items(numeroItems).SubItems(1).Text)
            End If

            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

        Next

        ' The form closes only after all rows are written.
        Me.Close()

    End Sub


    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick

        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        ' colorearListView runs again after the sorter is set, because sorting changes the order
        ' of the rows.
        colorearListView(ListView1)

    End Sub

    Private Sub btnMarcar_Click(sender As Object, e As EventArgs) Handles btnMarcar.Click

        Dim numeroItems As Integer

        For numeroItems = 0 To ListView1.Items.Count - 1
            Dim id As Integer
            Dim cat As Integer = 0
            id = ListView1.Items(numeroItems).SubItems(1).Text

            'COMPARO CATEGORIAS
            If CATEGORIA_PRODUCTO(id, cat) = cbCategoria.Text Then
                ListView1.Items(numeroItems).Checked = True
            End If

            lblAviso.Text = "Comprobando producto: " & ListView1.Items(numeroItems).SubItems(3).Text

            Application.DoEvents()

        Next

        lblAviso.Text = "Categoría seleccionada"

        Application.DoEvents()


    End Sub

    Private Sub btnDesmarcar_Click(sender As Object, e As EventArgs) Handles btnDesmarcar.Click

        Dim numeroItems As Integer

        For numeroItems = 0 To ListView1.Items.Count - 1
            Dim id As Integer
            Dim cat As Integer = 0
            id = ListView1.Items(numeroItems).SubItems(1).Text

            'COMPARO CATEGORIAS
            If CATEGORIA_PRODUCTO(id, cat) = cbCategoria.Text Then
                ListView1.Items(numeroItems).Checked = False
            End If


        Next

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick writes the current time into the hora column of tpv_log.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Disables the timer on its first tick, so it fires only once.
        Timer2.Enabled = False
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub btnUnidadesSin_Click(sender As Object, e As EventArgs) Handles btnUnidadesSin.Click
        FlagUnidades = "SIN"
        Cargar_Productos()
    End Sub

    Private Sub btnUnidadesSel_Click(sender As Object, e As EventArgs) Handles btnUnidadesSel.Click
        FlagUnidades = "SEL"
        Cargar_Productos()
    End Sub

    Private Sub btnUnidades_Click(sender As Object, e As EventArgs) Handles btnUnidades.Click
        FlagUnidades = "CON"
        Cargar_Productos()
    End Sub

    Private Sub btnDetener_Click(sender As Object, e As EventArgs) Handles btnDetener.Click
        FlagParar = True
    End Sub


End Class
