' Manages label templates and a print list of products. Cargar_Referencias reads every
' tpv_etiquetas row into ListView1, selecting a row copies its values into the editing controls,
' and deleting removes the selected template by name and reloads the list. Scanning a barcode and
' pressing Enter looks up the product and appends it to ListView2. The database access goes
' through the shared losDATOS and dbCommand, and the two list views are linked to their handlers
' only by subitem positions.
Partial Public Class frmEtiquetas
    Inherits System.Windows.Forms.Form

#Region "Mis Metodos "

    Private Sub Cargar_Referencias()

        ListView1.Items.Clear()
        losDATOS = DATOS_TABLA("SELECT * FROM tpv_etiquetas")

        ListView1.Items.Clear()
        ' Subitem order defines the positions read on selection: ancho 1, alto 2, filas 3,
        ' columnas 4, margins 5 to 7, label height 8, label width 9, fuente 10, fuentebarras 11;
        ' reordering these lines breaks that mapping.
        For Each row As Object In losDATOS.Tables(0).Rows

            Dim fila As New ListViewItem()

            fila = New ListViewItem(row("nombre").ToString)

            fila.SubItems.Add(row("ancho"))
            fila.SubItems.Add(row("alto"))
            fila.SubItems.Add(row("filas"))
            fila.SubItems.Add(row("columnas"))


            fila.SubItems.Add(row("m_superior"))
            fila.SubItems.Add(row("m_izquierdo"))
            fila.SubItems.Add(row("m_inferior"))


            fila.SubItems.Add(row("m_etiqueta_alto"))
            fila.SubItems.Add(row("m_etiqueta_ancho"))

            fila.SubItems.Add(row("fuente"))
            fila.SubItems.Add(row("fuentebarras"))

            ListView1.Items.Add(fila)
        Next
        Call colorearListView(ListView1)

        ' Selecting a lone template raises SelectedIndexChanged, so its values load without a
        ' click.
        If ListView1.Items.Count = 1 Then
            ListView1.Items(0).Selected = True
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The handler also runs when a selection is cleared, which leaves SelectedItems empty.
        On Error GoTo ERR_LOAD
        m_superior.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(5).Text)
        m_izquierdo.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(6).Text)
        m_inferior.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(7).Text)
        m_Eti_Alto.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(8).Text)
        m_Eti_Ancho.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(9).Text)

        ' CLng on non-numeric text raises error 13, which reaches the message box.
        NFilas.IntegerValue = CLng(ListView1.SelectedItems(0).SubItems(3).Text)
        NColumnas.IntegerValue = CLng(ListView1.SelectedItems(0).SubItems(4).Text)

        ancho_etiqueta.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(1).Text)
        alto_etiqueta.DecimalValue = CDec(ListView1.SelectedItems(0).SubItems(2).Text)

        FuenteTamanyo.IntegerValue = CLng(ListView1.SelectedItems(0).SubItems(10).Text)
        FuenteCodBarras.IntegerValue = CLng(ListView1.SelectedItems(0).SubItems(11).Text)
        btnEliminar.Enabled = True

        Exit Sub
ERR_LOAD:
        ' Error 5 exits without a message; this is the error raised when SelectedItems(0) is read
        ' while nothing is selected.
        If Err.Number = 5 Then Exit Sub
        MsgBox(Err.Description & " " & CStr(Err.Number))
    End Sub

#End Region

    Private Sub frmEtiquetas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnTodos.Text = "Cargar todos los de " & nTienda
        Call Cargar_Referencias()
        Call CARGAR_CB_FAMILIAS(cbCategorias)

    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("¿Está seguro que desea eliminar la refencia " & ListView1.SelectedItems(0).Text & "?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Parameters are cleared before and after use because dbCommand is shared, so leftovers
        ' from another query could otherwise bind to the single placeholder.
        dbCommand.CommandText = "DELETE FROM tpv_etiquetas WHERE nombre=?"
        dbCommand.Parameters.Clear()
        Dim pNombre = dbCommand.CreateParameter()
        pNombre.ParameterName = "@nombre"
        pNombre.Value = ListView1.SelectedItems(0).Text
        dbCommand.Parameters.Add(pNombre)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        ' The list is reloaded so the deleted template no longer appears.
        Call Cargar_Referencias()
    End Sub

    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Only the Enter key triggers the lookup; other keys type normally.
            Dim dato As New clsProductos(txtBarras.Text, 0, False)
            If dato.ProductosExistente = True Then
                Dim fila As New ListViewItem()
                fila = New ListViewItem(dato.EAN13)
                fila.SubItems.Add(dato.Nombre)
                fila.SubItems.Add(dato.DescripAttr)
                fila.SubItems.Add(CStr(dato.Precio))
                fila.SubItems.Add(dato.Referencia)
                ListView2.Items.Add(fila)
                Call colorearListView(ListView2)
                ' The text is selected so the next scan replaces it.
                txtBarras.SelectAll()

            Else
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtBarras.SelectAll()
            End If
        End If

    End Sub
End Class
