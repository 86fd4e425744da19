' Lets the user move products to another brand, or delete them, by picking them from a checklist.
' On load, ListView1 is filled from a join of products and brands. A second button replaces that
' list with products whose brand id has no row in tpv_marcas. Rows can be checked one by one, all
' at once, or by matching the brand in the combo. The save and delete buttons then act on every
' checked row through the shared dbCommand, reading cells by fixed subitem indexes.
Imports MySql.Data.MySqlClient

Public Class ProductosMarcas

    Private Sub ProductosMarcas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Cargamos los productos y las marcas
        Cargar_Productos()
        CARGAR_CB_MARCAS(cbCategoria)
    End Sub

    ''' <summary>
    ''' The inner join lists only products whose brand id matches a row in tpv_marcas, ordered by
    ''' product name, and the rows are added to whatever is already in the list.
    ''' </summary>
    Private Sub Cargar_Productos()
        Dim iDS As DataSet
        Dim iDR As Object
        Dim fila As ListViewItem
        Dim campo As String

        iDS = DATOS_TABLA("SELECT PROD.id AS ID, PROD.nombre AS NOM_PROD, MAR.nombre AS NOM_CAT, PROD.referencia AS REF FROM tpv_marcas MAR INNER JOIN tpv_productos PROD ON MAR.id = PROD.marca ORDER BY PROD.nombre")

        If iDS.Tables(0).Rows.Count > 0 Then
            For Each iDR In iDS.Tables(0).Rows
                fila = New ListViewItem
                ' The empty text fills subitem 0, so the id lands at index 1, reference at 2,
                ' product name at 3 and brand name at 4.
                fila = New ListViewItem("")

                campo = "ID"
                fila.SubItems.Add(iDR(campo))

                campo = "REF"
                fila.SubItems.Add(iDR(campo))

                campo = "NOM_PROD"
                fila.SubItems.Add(iDR(campo))

                campo = "NOM_CAT"
                fila.SubItems.Add(iDR(campo))

                ListView1.Items.Add(fila)
            Next
        End If
        colorearListView(ListView1)
    End Sub

    ''' <summary>
    ''' Copies the check box state onto every row, so unchecking it also clears checks the user set
    ''' by hand.
    ''' </summary>
    Private Sub ckTodos_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ckTodos.CheckStateChanged
        Dim i As Integer
        If ckTodos.Checked = True Then
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGuardar.Click
        Dim respuesta As DialogResult
        Dim i As Integer
        Dim marca As Integer
        Dim id_prod As Integer

        respuesta = MessageBox.Show("¿Está seguro que desea cambiar los productos seleccionados a la marca " & cbCategoria.Text & "?", "Cambiar marca", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If respuesta = Windows.Forms.DialogResult.No Then Exit Sub

        COMPROBAR_CONEXION()

        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked = True Then
                lblAviso.Text = "Actualizando " & ListView1.Items(i).SubItems(3).Text
                Application.DoEvents()
                ' Turns the brand text chosen in the combo into its id for the update.
                marca = ID_MARCA(cbCategoria.Text)
                ' The id cell must parse as an Integer, or Parse throws; rows already updated keep
                ' their new brand and the remaining rows are left unchanged.
                id_prod = Integer.Parse(ListView1.Items(i).SubItems(1).Text)
                sqlCadena = "UPDATE tpv_productos FIELDS SET marca= " & marca & " WHERE id= " & id_prod
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()
            End If
        Next

        ' The form closes without reloading the list.
        Me.Close()

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Assigning a new sorter makes the ListView re-sort at once by the clicked column index.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub

    ''' <summary>
    ''' Checks rows whose brand cell equals the combo text, without unchecking any others; with two
    ''' of five rows matching, the label ends as "2 productos seleccionados". After the orphan load,
    ''' cell 4 holds a numeric brand id rather than a name.
    ''' </summary>
    Private Sub btnMarcar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMarcar.Click
        Dim i As Integer
        Dim productos As Integer = 0
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                ListView1.Items(i).Checked = True
                productos += 1
            End If
            lblAviso.Text = "Comprobando producto: " & ListView1.Items(i).SubItems(3).Text
            ' DoEvents lets the label repaint on each pass of the loop.
            Application.DoEvents()
        Next
        lblAviso.Text = productos & " productos seleccionados"
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Unchecks only the rows whose brand cell matches the combo and leaves other checks in place.
    ''' </summary>
    Private Sub btnDesmarcar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDesmarcar.Click
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                ListView1.Items(i).Checked = False
            End If
        Next
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Writes the current time as HH:mm:ss into hora; with no WHERE clause, this reaches every
        ' row of tpv_log.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBorrar.Click
        Borrar_Productos()
    End Sub

    Private Sub Borrar_Productos()
        Dim respuesta As DialogResult
        Dim i As Integer

        respuesta = MessageBox.Show("¿Está seguro que desea borrar los productos seleccionados definitivamente?. Esta operación es irreversible", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If respuesta = Windows.Forms.DialogResult.No Then Exit Sub

        ' Walks backwards so that removing a row does not shift the indexes of rows not yet
        ' visited; with 5 rows, i runs 4, 3, 2, 1, 0.
        For i = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Checked = True Then
                ' Attribute rows are deleted first, then the product, then the
                ' tpv_productos_tienda rows, each keyed on the subitem 1 id converted with CLng.
                dbCommand.CommandText = "DELETE ATR FROM tpv_productos_atributos ATR LEFT JOIN tpv_productos_combinacion C ON ATR.id_combinacion = C.id_combinacion WHERE ATR.id_producto= " & CLng(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id= " & CLng(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id= " & CLng(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()
                ListView1.Items(i).Remove()
            End If
            lblAviso.Text = i
            Application.DoEvents()
        Next

        colorearListView(ListView1)
    End Sub

    Private Sub btnCargarHuerfanos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCargarHuerfanos.Click
        Dim iDS As DataSet
        Dim iDR As Object
        Dim fila As ListViewItem
        Dim campo As String

        ' Clears the list first, so this path replaces the rows instead of appending like the load
        ' path.
        ListView1.Items.Clear()

        ' Selects the products that the load query's inner join leaves out; their raw brand id
        ' goes into cell 4.
        iDS = DATOS_TABLA("SELECT id, referencia, nombre, marca FROM tpv_productos WHERE marca NOT IN (SELECT DISTINCT(id) FROM tpv_marcas)")

        If iDS.Tables(0).Rows.Count > 0 Then
            For Each iDR In iDS.Tables(0).Rows
                fila = New ListViewItem
                fila = New ListViewItem("")

                campo = "id"
                fila.SubItems.Add(iDR(campo))

                campo = "referencia"
                fila.SubItems.Add(iDR(campo))

                campo = "nombre"
                fila.SubItems.Add(iDR(campo))

                campo = "marca"
                fila.SubItems.Add(iDR(campo))

                ListView1.Items.Add(fila)
            Next
        End If
        colorearListView(ListView1)
    End Sub
End Class
