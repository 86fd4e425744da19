' Lets the user reassign products to another category, propagate categories into the store and
' ticket tables, delete products, and list or repair products whose category is missing or out of
' step. ListView1 is the shared state: the loaders fill it, the mark buttons set its checkboxes,
' and the update and delete handlers read the product id and category text back from its subitems.
' Each write goes through the shared dbCommand, with the SQL built by concatenating values into
' the statement. The save and apply actions call COMPROBAR_CONEXION before writing and close the
' form when they finish.
Imports Syncfusion.Windows.Forms
Imports System.Data.Odbc
Imports Syncfusion.Windows.Forms.Tools

Public Class ProductosCategorias

    ''' <summary>
    ''' The product list is filled before the category combo. The combo's text is what btnMarcar,
    ''' btnDesmarcar and btnGuardar later compare against.
    ''' </summary>
    Private Sub ProductosCategorias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Productos()
        CARGAR_CB_FAMILIAS(Me.cbCategoria)
    End Sub

    Private Sub Cargar_Productos()

        ' The INNER JOIN leaves out any product whose category id matches no row in
        ' tpv_categorias; btnCargarHuerfanos lists those separately.
        Dim dssql As DataSet = DATOS_TABLA("SELECT PROD.id AS ID, PROD.nombre AS NOM_PROD, CAT.nombre AS NOM_CAT, PROD.referencia AS REF, PROD.temporada AS TEMP FROM tpv_categorias CAT INNER JOIN tpv_productos PROD ON CAT.id = PROD.categoria ORDER BY PROD.nombre")

        Dim item As ListViewItem
        If dssql.Tables(0).Rows.Count > 0 Then
            ' Each row produces an item with an empty first column. Subitems are then laid out as
            ' 1 = ID, 2 = REF, 3 = product name, 4 = category name and 5 = season, and the other
            ' handlers rely on these indexes.
            For Each fila In dssql.Tables(0).Rows
                item = New ListViewItem
                item = New ListViewItem("")
                item.SubItems.Add(fila("ID"))
                item.SubItems.Add(fila("REF"))
                item.SubItems.Add(fila("NOM_PROD"))
                item.SubItems.Add(fila("NOM_CAT"))
                item.SubItems.Add(fila("TEMP"))
                ListView1.Items.Add(item)
            Next
        End If
        ' Called after filling so the list's colouring matches the rows now present.
        colorearListView(ListView1)
    End Sub

    Private Sub ckTodos_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckTodos.CheckStateChanged
        Dim i As Integer
        ' Checking or unchecking ckTodos applies the same state to every row, including rows
        ' already marked one by one.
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


    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        If MessageBox.Show("¿Está seguro que desea cambiar los productos seleccionados a la categoría " + cbCategoria.Text + "?", "Cambiar categoría", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Nothing is written when the user answers No. Only checked rows are updated.
        COMPROBAR_CONEXION()

        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked = True Then
                lblAviso.Text = "Actualizando " & ListView1.Items(i).SubItems(3).Text
                Application.DoEvents()
                ' The category id is looked up from the combo's text, so every checked product
                ' gets the same id.
                Dim idcat = ID_CATEGORIA(cbCategoria.Text)
                ' The product id is read back from subitem 1 and parsed as an integer before it is
                ' placed into the SQL text.
                Dim idprod = Integer.Parse(ListView1.Items(i).SubItems(1).Text)
                ' The same product id is written to four tables in turn: the master product, the
                ' store copy, and the live and cancelled ticket lines. The ticket tables store the
                ' category in Familia and match on Id.
                sqlCadena = "UPDATE tpv_productos FIELDS SET categoria= " & idcat & " WHERE id= " & idprod
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()
                sqlCadena = "UPDATE tpv_productos_tienda FIELDS SET categoria= " & idcat & " WHERE id= " & idprod
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()
                sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET Familia= " & idcat & " WHERE Id= " & idprod
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()
                sqlCadena = "UPDATE tpv_tickets_lineas_cancelados FIELDS SET Familia= " & idcat & " WHERE Id= " & idprod
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()
            End If
        Next

        Me.Close()

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A ListViewItemSorter is set programitically.
        Me.ListView1.ListViewItemSorter = _
                New ClassListViewItemComparerAsc(e.Column)

        ' The list view items will be sorted using the criteria that is implemented
        ' by the ClassListViewItemComparerAsc class.
        Call colorearListView(ListView1)
    End Sub


    Private Sub btnMarcar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcar.Click
        Dim contador As Integer = 0
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Only rows whose category text matches the combo are checked. Rows already checked
            ' stay checked, so repeated clicks with different categories add to the selection. If
            ' three rows match, the label ends as "3 productos seleccionados".
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                Me.ListView1.Items(i).Checked = True
                contador += 1
            End If
            lblAviso.Text = "Comprobando producto: " & Me.ListView1.Items(i).SubItems(3).Text
            ' DoEvents lets the label repaint on each row during a long loop.
            Application.DoEvents()
        Next
        lblAviso.Text = contador & " productos seleccionados"
        Application.DoEvents()
    End Sub

    Private Sub btnDesmarcar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesmarcar.Click
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' This is the opposite of btnMarcar, and it clears only rows whose category text
            ' equals the combo.
            If ListView1.Items(i).SubItems(4).Text = cbCategoria.Text Then
                Me.ListView1.Items(i).Checked = False
            End If
        Next
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The UPDATE has no WHERE clause, so on each tick every row in tpv_log gets the current
        ' time formatted as HH:mm:ss.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" + Format(Now, "HH:mm:ss") + "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MessageBox.Show("¿Aplicar?", "Consagrar categoría", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        COMPROBAR_CONEXION()

        ' Every row is processed, checked or not. The category comes from each row's own subitem
        ' 4, not from the combo, and tpv_productos itself is not touched. The effect is to copy
        ' each listed category into the store table and the ticket lines.
        For i As Integer = 0 To ListView1.Items.Count - 1
            lblAviso.Text = "Actualizando " & ListView1.Items(i).SubItems(3).Text
            Application.DoEvents()
            Dim idcat = ID_CATEGORIA(ListView1.Items(i).SubItems(4).Text)
            Dim idprod = Integer.Parse(ListView1.Items(i).SubItems(1).Text)
            sqlCadena = "UPDATE tpv_productos_tienda FIELDS SET categoria= " & idcat & " WHERE id= " & idprod
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET Familia= " & idcat & " WHERE Id= " & idprod
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            sqlCadena = "UPDATE tpv_tickets_lineas_cancelados FIELDS SET Familia= " & idcat & " WHERE Id= " & idprod
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Next
        Me.Close()
    End Sub

    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click

        Borrar_Productos()

    End Sub

    Private Sub Borrar_Productos()
        If MessageBox.Show("¿Está seguro que desea borrar los productos seleccionados definitivamente?. Esta operación es irreversible", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The loop runs backwards so that removing an item does not shift the indexes of the items
        ' still to be visited.
        For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Checked = True Then
                ' Attribute rows are deleted first, then the master product, then its store copy.
                ' All three use the id taken from subitem 1.
                dbCommand.CommandText = "DELETE ATR FROM tpv_productos_atributos ATR LEFT JOIN tpv_productos_combinacion C ON ATR.id_combinacion = C.id_combinacion WHERE ATR.id_producto= " & Integer.Parse(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()

                dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id= " & Integer.Parse(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()

                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id= " & Integer.Parse(ListView1.Items(i).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()
                ' The item is removed only after all three deletes have run, so a failing
                ' statement leaves it in the list.
                ListView1.Items(i).Remove()
            End If
            ' The label shows the countdown index, ending at 0.
            lblAviso.Text = i
            Application.DoEvents()
        Next
        colorearListView(ListView1)
    End Sub


    Private Sub btnCargarHuerfanos_Click(sender As Object, e As EventArgs) Handles btnCargarHuerfanos.Click

        ListView1.Items.Clear()

        ' This lists products whose category id exists in no category row. Subitem 4 then holds
        ' the raw category id instead of a name, and there is no season column.
        Dim dssql As DataSet = DATOS_TABLA("SELECT id, referencia, nombre, categoria FROM tpv_productos WHERE categoria NOT IN (SELECT DISTINCT(id) FROM tpv_categorias)")

        Dim item As ListViewItem
        If dssql.Tables(0).Rows.Count > 0 Then
            For Each fila In dssql.Tables(0).Rows
                item = New ListViewItem()
                item = New ListViewItem("")
                item.SubItems.Add(fila("id"))
                item.SubItems.Add(fila("referencia"))
                item.SubItems.Add(fila("nombre"))
                item.SubItems.Add(fila("categoria"))
                ListView1.Items.Add(item)
            Next
        End If
        colorearListView(ListView1)
    End Sub

    Private Sub btnComprobarCoherencia_Click(sender As Object, e As EventArgs) Handles btnComprobarCoherencia.Click

        If MessageBox.Show("¿Desea comprobar la coherencia existente de las categorías?", "Comprobar categorías", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The LEFT JOIN keeps store products that have no master row. NOT EXISTS keeps a store row
        ' when no store row has the master's id and category together. This covers a category that
        ' differs from the master and a master that is missing.
        Dim dssql As DataSet = DATOS_TABLA("SELECT DISTINCT(PT.id) AS IDPROD, P.categoria AS CATPROD, PT.categoria AS CATPT, PT.nombre AS NOM FROM " & _
                                           "tpv_productos_tienda PT LEFT JOIN tpv_productos P ON P.id = PT.id " & _
                                           "WHERE NOT EXISTS (SELECT * FROM tpv_productos_tienda PT WHERE PT.categoria = P.categoria AND PT.id = P.id ORDER BY PT.nombre)")
        If dssql.Tables(0).Rows.Count > 0 Then
            For Each fila In dssql.Tables(0).Rows
                ' A null CATPROD means there is no master product to copy from, so those rows are
                ' skipped. For example, store row 12 with category 3 and master category 5 is set
                ' to 5.
                If Not IsDBNull(fila("CATPROD")) Then
                    dbCommand.CommandText() = "UPDATE tpv_productos_tienda FIELDS SET categoria=" & CInt(fila("CATPROD")) & " WHERE id=" & CInt(fila("IDPROD"))
                    dbCommand.ExecuteNonQuery()
                    lblAviso.Text = "Solucionando " & fila("NOM")
                    Application.DoEvents()
                End If
            Next
        End If
        ' This message is shown even when no row needed fixing.
        lblAviso.Text = "Operación realizada correctamente"
    End Sub
End Class
