' Records incoming stock lines for a supplier's delivery note (albarán). The header fields are the
' supplier code, note number, date and store. Each line identifies a product by the code typed in
' TextBoxExt_02 and carries cost, price, VAT type, category, quantity, colour and size. Pressing
' Enter moves focus along the fields and loads the product's stored data when the code is entered.
' btnAnyadirLinea inserts the line into tpv_albaranes and then copies it into ListView1. The list
' handlers share lwItemActual to mark the current row through its state image.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the store, VAT-type and category combos before anything else, since the line entry
    ''' later reads their SelectedIndex and Text.
    ''' </summary>
    Private Sub EntradaStock_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Me.DesktopLocation = New Point(5, 75)

        Fecha.Value = Now

        CARGAR_CB_TIENDAS(cbTiendas)
        CARGAR_CB_TIPOSIVA(cbTipoIVA)
        CARGAR_CB_FAMILIAS(cbCategoria)
        ' With exactly one store the selection is made automatically, so the store check when
        ' adding a line passes without user action.
        If cbTiendas.Items.Count = 1 Then cbTiendas.SelectedIndex = 0

        losDATOS = DATOS_TABLA("SELECT prestashop FROM tpv_productos WHERE prestashop= 1")
        If losDATOS.Tables(0).Rows.Count > 0 Then

        End If
        losDATOS = Nothing

        FlagPregunta = True
    End Sub

    ''' <summary>
    ''' Takes the first selected item as the current one and marks it with state image 0. With
    ''' nothing selected, Item(0) throws and the message is shown.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click

        Try
            lwItemActual = ListView1.SelectedItems.Item(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sorts ascending by the clicked column and recolours the list, because row order changes.
        ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        Call colorearListView(ListView1)
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ' Removes the row from the list only; the row already written to tpv_albaranes stays in
        ' the database.
        lwItemActual.Remove()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Gives the previous current item image 1 back, then marks the new selection with 0. Any
        ' exception is ignored, including the one raised when the selection becomes empty.
        Try
            lwItemActual.StateImageIndex = 1
            lwItemActual = ListView1.SelectedItems.Item(0)
            lwItemActual.StateImageIndex = 0
        Catch ex As Exception
        End Try

    End Sub


    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub TextBoxExt_00_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_00.KeyPress

        ' Enter moves focus in a fixed chain: 00 → 01 → 02 → 03. Handled stops the key from
        ' reaching the box.
        If e.KeyChar = ChrW(Keys.Return) Then
            TextBoxExt_01.Focus()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The code must be a whole number; any other text is not looked up.
    ''' </summary>
    Private Sub TextBoxExt_00_Leave(sender As Object, e As System.EventArgs) Handles TextBoxExt_00.Leave
        Dim codigo As Integer
        If Integer.TryParse(TextBoxExt_00.Text, codigo) Then
            lblNombreProveedor.Text = NOMBRE_PROVEEDOR(codigo)
        End If
    End Sub

    ''' <summary>
    ''' Resets the name on every edit, so a name shown for an earlier code never stays; the Leave
    ''' handler fills it in again.
    ''' </summary>
    Private Sub TextBoxExt_00_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxExt_00.TextChanged
        lblNombreProveedor.Text = "..."

    End Sub

    Private Sub TextBoxExt_01_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_01.KeyPress

        If e.KeyChar = ChrW(Keys.Return) Then
            TextBoxExt_02.Focus()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter also loads the product, so the reference, name, prices and combos are filled before
    ''' the user reaches them.
    ''' </summary>
    Friend Sub TextBoxExt_02_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExt_02.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            TextBoxExt_03.Focus()
            TextBoxExt_03.SelectAll()

            Call Carga_Articulo()

            e.Handled = True

        Else

            ' Double quote, single quote and $ are replaced rather than typed into the product
            ' code.
            Select Case Asc(e.KeyChar)

                Case 34 ' comillas dobles
                    e.KeyChar = ""

                Case 39 ' comilla simple

                    e.KeyChar = ""

                Case 36 '$
                    e.KeyChar = ""

            End Select
        End If


    End Sub

    Friend Sub Carga_Articulo()

        ' Only a code accepted by ES_ATTR_CORRECTO is looked up; otherwise the fields keep their
        ' current values.
        If ES_ATTR_CORRECTO(TextBoxExt_02.Text, False) = True Then
            cProducto = New clsProductos(TextBoxExt_02.Text, 0, False)
            TextBoxExt_04.Text = cProducto.Nombre
            TextBoxExt_03.Text = cProducto.Referencia
            ' IndexOf returns -1 when the category name is not in the combo, which clears the
            ' selection.
            cbCategoria.SelectedIndex = cbCategoria.Items.IndexOf(cProducto.CategoriaNombre)
            ' The product's IVA value is used directly as the combo index, and the same index is
            ' stored as tipoiva. The combo order must therefore match those values.
            cbTipoIVA.SelectedIndex = cProducto.IVA
            CurrencyTextBox_02.DecimalValue = cProducto.Coste
            CurrencyTextBox_03.DecimalValue = cProducto.Precio
            ' The quantity defaults to 1 for each newly loaded product.
            CurrencyTextBox_04.DecimalValue = 1
        End If

    End Sub

    Private Sub Calcular_Importe()

    End Sub

    Private Sub btnArticulos_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btnAnyadirLinea_Click(sender As Object, e As System.EventArgs) Handles btnAnyadirLinea.Click
        Dim Item As ListViewItem
        Dim sql As String

        On Error GoTo Err_btnAyadirLinea_Click

        ' The note number and store are required; nothing is written until both are present.
        If Trim(TextBoxExt_01.Text) = "" Then
            MessageBox.Show("Introduzca el número de albarán", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If TextBoxExt_00.Text = "" Then
            ' An empty supplier code is stored as 0.
            TextBoxExt_00.Text = 0
        End If

        COMPROBAR_CONEXION()

        'TEXTO PARA INSERTAR EN LA BBDD
        sql = "INSERT INTO tpv_albaranes SET proveedor=?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=?,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"
        ' Keep the AddWithValue calls in the same order as the ? placeholders.
        dbCommand.CommandText = sql
        ' The shared dbCommand is cleared first, since it may still hold parameters from another
        ' use.
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
        dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
        dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
        dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
        dbCommand.Parameters.AddWithValue("@ean13", TextBoxExt_02.Text)
        dbCommand.Parameters.AddWithValue("@referencia", TextBoxExt_03.Text)
        dbCommand.Parameters.AddWithValue("@nombre", TextBoxExt_04.Text)
        dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(CurrencyTextBox_02.DecimalValue))
        dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(CurrencyTextBox_03.DecimalValue))
        dbCommand.Parameters.AddWithValue("@tipoiva", cbTipoIVA.SelectedIndex)
        ' The category is stored as the id looked up from the combo text, while the list row shows
        ' the name.
        dbCommand.Parameters.AddWithValue("@categoria", CStr(ID_CATEGORIA(cbCategoria.Text)))
        dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(CurrencyTextBox_04.DecimalValue))
        dbCommand.Parameters.AddWithValue("@color", cbColor.Text)
        dbCommand.Parameters.AddWithValue("@talla", cbTalla.Text)
        dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()

        Item = New ListViewItem
        ' The list row follows the order of the inserted values. It is built only after
        ' ExecuteNonQuery succeeds, so a failed insert adds no row.
        Item = New ListViewItem(TextBoxExt_00.Text)
        Item.SubItems.Add(TextBoxExt_01.Text)
        Item.SubItems.Add(Fecha.Value.Date)
        Item.SubItems.Add(cbTiendas.Text)
        Item.SubItems.Add(TextBoxExt_02.Text)
        Item.SubItems.Add(TextBoxExt_03.Text)
        Item.SubItems.Add(TextBoxExt_04.Text)
        Item.SubItems.Add(CurrencyTextBox_02.DecimalValue)
        Item.SubItems.Add(CurrencyTextBox_03.DecimalValue)
        Item.SubItems.Add(cbTipoIVA.SelectedIndex)
        Item.SubItems.Add(cbCategoria.Text)
        Item.SubItems.Add(CurrencyTextBox_04.DecimalValue)
        Item.SubItems.Add(cbColor.Text)
        Item.SubItems.Add(cbTalla.Text)

        ListView1.Items.Add(Item)
        Call colorearListView(ListView1)


        Exit Sub


Err_btnAyadirLinea_Click:
        ' Any runtime error in the handler ends here with its description and number.
        MessageBox.Show(Err.Description & " " & Err.Number, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Class
