''' <summary>
''' Lists every product with its category and supplier, and lets the user write categories back to
''' the database or delete checked products. Cargar_Productos fills ListView1 with subitems in a
''' fixed order, and Button1_Click and Borrar_Productos read them back by index, so that order must
''' stay in step with both. All database writes go through the shared dbCommand. A timer keeps
''' stamping the current time into tpv_log while the form is open.
''' </summary>
Public Class ProductosProveedores
    Private Sub ProductosProveedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Productos()
    End Sub

    Private Sub Cargar_Productos()
        ' LEFT JOINs keep products whose category or supplier row is gone; those columns come back
        ' as DBNull and are flagged below instead of dropping the product.
        Dim distintos As DataSet = DATOS_TABLA("SELECT tpv_productos.id AS ID, tpv_productos.nombre AS NOMBRE, tpv_categorias.nombre AS CAT, tpv_productos.referencia AS REF, tpv_proveedores.Nombre AS PROV, tpv_productos.proveedor AS CODPROV FROM tpv_productos LEFT JOIN tpv_categorias ON tpv_productos.categoria = tpv_categorias.id LEFT JOIN tpv_proveedores ON tpv_productos.proveedor = tpv_proveedores.Codigo ORDER BY tpv_productos.nombre")
        Dim itmX As ListViewItem
        Dim x As Object

        If distintos.Tables(0).Rows.Count > 0 Then
            For Each x In distintos.Tables(0).Rows
                itmX = New ListViewItem

                ' The empty text leaves column 0 for the checkbox, so ID lands at SubItems(1), REF
                ' at 2, NOMBRE at 3, category at 4 and supplier at 5.
                itmX = New ListViewItem("")
                itmX.SubItems.Add(x("ID"))
                itmX.SubItems.Add(x("REF"))
                itmX.SubItems.Add(x("NOMBRE"))
                If IsDBNull(x("CAT")) Then
                    itmX.SubItems.Add("****INEXISTENTE****")
                Else
                    itmX.SubItems.Add(x("CAT"))
                End If
                If IsDBNull(x("PROV")) Then
                    ' A supplier code with no matching tpv_proveedores row is still shown, so the
                    ' orphan code can be traced.
                    itmX.SubItems.Add("****INEXISTENTE****  Cod.: " & x("CODPROV"))
                Else
                    itmX.SubItems.Add(x("PROV") & "   Cod.: " & x("CODPROV"))
                End If
                ListView1.Items.Add(itmX)
            Next
        End If
        colorearListView(ListView1)
    End Sub


    Private Sub ckTodos_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckTodos.CheckStateChanged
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

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A new comparer re-sorts the rows on the clicked column, which moves them, so the row
        ' colours are applied again afterwards.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' With no WHERE clause, every row of tpv_log gets the same time.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'terminar con esto de una maldita vez, amistad
        If MessageBox.Show("¿Aplicar?", "Consagrar categoría", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        COMPROBAR_CONEXION()
        Dim i As Integer
        Dim idCat, idArt As Integer

        ' Every row is processed, checked or not, because the loop never tests Checked.
        For i = 0 To ListView1.Items.Count - 1
            lblAviso.Text = "Actualizando " & ListView1.Items(i).SubItems(3).Text
            ' DoEvents lets the label repaint while the loop keeps the UI thread busy.
            Application.DoEvents()

            'comprobar línea por línea
            idCat = ID_CATEGORIA(ListView1.Items(i).SubItems(4).Text)
            ' The product id from column 1 is the key for all three updates below; a non-numeric
            ' cell makes Integer.Parse throw and stops the loop midway.
            idArt = Integer.Parse(ListView1.Items(i).SubItems(1).Text)
            sqlCadena = "UPDATE tpv_productos_tienda FIELDS SET categoria= " & idCat & " WHERE id= " & idArt
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

            ' Ticket lines, live and cancelled, are matched by their Id against the product id, so
            ' past sales follow the new category too.
            sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET Familia= " & idCat & " WHERE Id= " & idArt
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

            sqlCadena = "UPDATE tpv_tickets_lineas_cancelados FIELDS SET Familia= " & idCat & " WHERE Id= " & idArt
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Next
        Me.Close()
    End Sub

    Private Sub btnBorrar_Click(sender As System.Object, e As System.EventArgs) Handles btnBorrar.Click
        Borrar_Productos()
    End Sub

    Private Sub Borrar_Productos()
        If MessageBox.Show("¿Está seguro que desea borrar los productos seleccionados definitivamente?. Esta operación es irreversible", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Dim i As Integer

        ' Disabled because DoEvents inside the loop could otherwise let the user start a second
        ' deletion or change the checks midway.
        btnBorrar.Enabled = False
        ckTodos.Enabled = False
        ' Walking backwards means removing item i only shifts items already visited, so the
        ' remaining indexes stay valid.
        For i = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Checked = True Then
                ' Attribute rows are deleted before the product row itself.
                dbCommand.CommandText = "DELETE ATR FROM tpv_productos_atributos ATR LEFT JOIN tpv_productos_combinacion C ON ATR.id_combinacion = C.id_combinacion WHERE ATR.id_producto= " & ListView1.Items(i).SubItems(1).Text
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id= " & ListView1.Items(i).SubItems(1).Text
                dbCommand.ExecuteNonQuery()
                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id= " & ListView1.Items(i).SubItems(1).Text
                dbCommand.ExecuteNonQuery()
                ListView1.Items(i).Remove()
            End If
            ' Shows the current index as a countdown of rows still to check.
            lblAviso.Text = i
            Application.DoEvents()
        Next
        btnBorrar.Enabled = True
        ckTodos.Enabled = True
        colorearListView(ListView1)
    End Sub

End Class
