' Records tara entries per store and date in the tpv_taras table and adjusts stock with each one.
' Choosing a store fills cbTaras with that store's distinct dates. Cargar_Taras then lists the
' rows for the chosen date and moves Fecha to that date, which inserts, single deletes and the
' export all use. Scanning a barcode and pressing Enter shows the product name; Enter in the
' reason box or the insert button writes the row, updates stock and appends it to lvTaras. All
' database work shares dbCommand, so every step that binds parameters clears them before and after
' use.
Imports System.Data.Odbc


Public Class Taras


    Private Sub Taras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only a user type of 0 gets the button that wipes a whole store's taras.
        If TipoUsuario = 0 Then btnBorrarTaras.Visible = True

        Call CARGAR_CB_TIENDAS(cbTiendas)
        ' Setting the index fires cbTiendas_SelectedIndexChanged, which loads the date list for
        ' the user's store. If nTienda is not in the list, IndexOf gives -1 and no store is
        ' selected.
        cbTiendas.SelectedIndex = cbTiendas.Items.IndexOf(nTienda)
        Fecha.Value = Now
    End Sub

    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress
        Dim oProducto As clsProductos

        ' Setting KeyChar to ChrW(0) swallows the character, so "$" never reaches the barcode box.
        If e.KeyChar = "$" Then
            e.KeyChar = ChrW(0)
            Exit Sub
        End If

        ' Enter here only looks the product up and moves to the reason box. Nothing is saved until
        ' Insertar runs.
        If e.KeyChar = ChrW(Keys.Enter) Then
            If cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            oProducto = New clsProductos(txtBarras.Text, 0, False)
            If oProducto.ProductosExistente = True Then
                lblNombreArticulo.Text = oProducto.Nombre
                txtMotivo.Focus()
                txtMotivo.SelectAll()

            Else
                lblNombreArticulo.Text = "INEXISTENTE"
                txtBarras.Focus()
                txtBarras.SelectAll()
            End If

        End If

    End Sub

    Private Sub Cargar_Taras()
        On Error GoTo control
        lvTaras.Items.Clear()

        Dim dsItems As DataSet
        Dim linea As ListViewItem
        Dim row As Object

        ' The two values bind in order to the two ? placeholders. The date shown in cbTaras
        ' (dd/MM/yyyy) is converted back by FechaMySQL.
        dsItems = DATOS_TARAS("SELECT * FROM tpv_taras WHERE tienda= ? AND fecha= ? ORDER BY nombre", cbTiendas.Text, FechaMySQL(cbTaras.Text))

        If dsItems.Tables(0).Rows.Count > 0 Then
            For Each row In dsItems.Tables(0).Rows
                linea = New ListViewItem
                linea = New ListViewItem(row.item("id").ToString)
                linea.SubItems.Add(row.item("ean13"))
                linea.SubItems.Add(row.item("nombre"))
                linea.SubItems.Add(row.item("cantidad"))
                linea.SubItems.Add(row.item("motivo"))
                linea.SubItems.Add(row.item("referencia"))


                lvTaras.Items.Add(linea)
            Next
            row = Nothing
            dsItems = Nothing
            colorearListView(lvTaras)

            ' Fecha follows the loaded date, so a later delete or insert targets the date being
            ' viewed.
            Fecha.Value = cbTaras.Text
        End If

        Exit Sub
control:
        ' A type mismatch (error 13) is taken to mean that no valid date was chosen in cbTaras.
        If Err.Number = 13 Then
            MessageBox.Show("Seleccione archivo de taras", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            MsgBox(Err.Description & " " & Err.Number.ToString, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Cargar_Archivo_Taras()
        lvTaras.Items.Clear()
        cbTaras.Items.Clear()
        ' The placeholder text stays until a date is picked, and Cargar_Taras rejects it.
        cbTaras.Text = ">> Seleccione archivo de tara <<"

        Dim dsItems As DataSet
        Dim row As Object

        dsItems = DATOS_TARAS("SELECT DISTINCT(fecha) FROM tpv_taras WHERE tienda= ? ORDER BY fecha", cbTiendas.Text)

        If dsItems.Tables(0).Rows.Count > 0 Then
            For Each row In dsItems.Tables(0).Rows
                ' NULL dates are skipped, so they never appear as a choice.
                If IsDBNull(row.item("fecha")) = False Then
                    cbTaras.Items.Add(Format(row.item("fecha"), "dd/MM/yyyy"))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs a parameterised SELECT and returns the filled DataSet. ODBC binds ? placeholders by
    ''' position, so the generated names p0, p1… are irrelevant and valores must follow the
    ''' placeholder order. The Finally block clears the parameters even if Fill throws, so the
    ''' shared command is not left holding them.
    ''' </summary>
    Private Function DATOS_TARAS(ByVal sql As String, ByVal ParamArray valores() As Object) As DataSet
        Dim ds As New DataSet
        dbCommand.Parameters.Clear()
        dbCommand.CommandText = sql
        For i As Integer = 0 To valores.Length - 1
            dbCommand.Parameters.AddWithValue("p" & i.ToString, valores(i))
        Next
        Try
            Using da As New OdbcDataAdapter(CType(dbCommand, OdbcCommand))
                da.Fill(ds)
            End Using
        Finally
            dbCommand.Parameters.Clear()
        End Try
        Return ds
    End Function

    Private Sub Cantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cantidad.KeyPress
        ' Enter in the quantity box sends focus back to the barcode for the next scan.
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtBarras.Focus()
            txtBarras.SelectAll()
        End If
    End Sub

    Private Sub btnBorrarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarProducto.Click
        On Error GoTo control

        dbCommand.Parameters.Clear()
        ' A single row is matched on store, barcode, quantity and the date in Fecha, not on the id
        ' column.
        dbCommand.CommandText = "DELETE FROM tpv_taras WHERE tienda= ? AND ean13= ? AND fecha=? AND cantidad=? LIMIT 1"
        dbCommand.Parameters.AddWithValue("tienda", cbTiendas.Text)
        ' Indexing SelectedItems(0) with nothing selected raises the error 5 handled at the label
        ' below.
        dbCommand.Parameters.AddWithValue("ean13", lvTaras.SelectedItems(0).SubItems(1).Text)
        dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(Fecha.Value.Date))
        dbCommand.Parameters.AddWithValue("cantidad", CDec(lvTaras.SelectedItems(0).SubItems(3).Text))
        Dim borradas As Integer = dbCommand.ExecuteNonQuery()
        dbCommand.Parameters.Clear()
        If borradas = 0 Then
            MessageBox.Show("No se encontró el producto en la fecha seleccionada", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Negating the quantity text converts it to a number first, so ACTUALIZAR_STOCK receives
        ' the opposite of the amount inserted.
        ACTUALIZAR_STOCK(lvTaras.SelectedItems(0).SubItems(1).Text, -lvTaras.SelectedItems(0).SubItems(3).Text, False, cbTiendas.Text)

        lvTaras.SelectedItems(0).Remove()

        colorearListView(lvTaras)

        Exit Sub
control:
        ' The handler clears parameters because the failure may happen after they were added.
        dbCommand.Parameters.Clear()
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el producto a borrar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MsgBox(Err.Description & " " & Err.Number.ToString)
    End Sub

    Private Sub btnBorrarTaras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarTaras.Click
        ' Only an explicit No cancels. The delete below matches the store alone, so rows for every
        ' date are removed, and stock is not changed.
        If MessageBox.Show("¿Está seguro que desea borrar todo las devoluciones de la tienda " & cbTiendas.Text & "?", "BORRAR DEVOLUCIONES", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

        dbCommand.Parameters.Clear()
        dbCommand.CommandText = "DELETE FROM tpv_taras WHERE tienda= ?"
        dbCommand.Parameters.AddWithValue("tienda", cbTiendas.Text)
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try
        lvTaras.Items.Clear()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stamps the current time as HH:mm:ss into tpv_log. There is no WHERE clause, so the
        ' update reaches every row.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub txtBarras_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarras.TextChanged

    End Sub

    ''' <summary>
    ''' Inserting needs a selected store and an existing product. The order is: database row, then
    ''' stock, then list row.
    ''' </summary>
    Private Sub Insertar()
        Dim oProducto As clsProductos
        Dim linea As ListViewItem

        On Error GoTo control

        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        oProducto = New clsProductos(txtBarras.Text, 0, False)
        If oProducto.ProductosExistente = True Then
            lblNombreArticulo.Text = oProducto.Nombre

            dbCommand.Parameters.Clear()
            ' The id column is filled with the product's Id, so repeated taras of one product
            ' share it.
            dbCommand.CommandText = "INSERT INTO tpv_taras SET id=?,ean13=?,nombre=?,cantidad=?,motivo=?,tienda=?,referencia=?,fecha=?"
            dbCommand.Parameters.AddWithValue("id", oProducto.Id)
            ' Prefixing "" turns a Nothing value into an empty string before binding.
            dbCommand.Parameters.AddWithValue("ean13", "" & oProducto.EAN13)
            ' The stored name adds the attribute description in parentheses, e.g. Nombre "Camisa"
            ' with DescripAttr "Azul" gives "Camisa (Azul)".
            dbCommand.Parameters.AddWithValue("nombre", oProducto.Nombre & " (" & oProducto.DescripAttr & ")")
            dbCommand.Parameters.AddWithValue("cantidad", Cantidad.DecimalValue)
            dbCommand.Parameters.AddWithValue("motivo", "" & txtMotivo.Text)
            dbCommand.Parameters.AddWithValue("tienda", "" & cbTiendas.Text)
            dbCommand.Parameters.AddWithValue("referencia", "" & oProducto.Referencia)
            dbCommand.Parameters.AddWithValue("fecha", "" & FechaMySQL(Fecha.Value.Date))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            ' Stock goes down by the entered quantity (ACTUALIZAR_STOCK subtracts). Removing the
            ' product later puts the same amount back.
            ACTUALIZAR_STOCK(txtBarras.Text, Cantidad.DecimalValue, False, cbTiendas.Text)

            ' The list row repeats the values just inserted, so it matches what Cargar_Taras would
            ' load, without another query.
            linea = New ListViewItem
            linea = New ListViewItem(oProducto.Id)
            linea.SubItems.Add(oProducto.EAN13)
            linea.SubItems.Add(oProducto.Nombre & " (" & oProducto.DescripAttr & ")")
            linea.SubItems.Add(Cantidad.DecimalValue)
            linea.SubItems.Add(txtMotivo.Text)
            linea.SubItems.Add(oProducto.Referencia)

            lvTaras.Items.Add(linea)
            colorearListView(lvTaras)

            txtBarras.Focus()
            txtBarras.SelectAll()

        Else
            lblNombreArticulo.Text = "INEXISTENTE"
            MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            txtBarras.Focus()
            txtBarras.SelectAll()
        End If

        oProducto = Nothing

        Exit Sub

control:
        dbCommand.Parameters.Clear()
        MsgBox(Err.Description & " " & Err.Number.ToString)
    End Sub

    Private Sub btnInsertar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertar.Click
        Insertar()
    End Sub

    Private Sub btnInsertar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnInsertar.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then Insertar()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        ' The export uses Fecha's date, which is the date last loaded or set by the user.
        Call Exportar_Taras(cbTiendas.Text, Fecha.Value.Date)
    End Sub


    Private Sub btnVerTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerTienda.Click
        Call Cargar_Taras()
    End Sub

    Private Sub txtMotivo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMotivo.KeyPress
        ' Enter in the reason box saves the entry, ending the scan, quantity and reason sequence.
        If e.KeyChar = ChrW(Keys.Enter) Then Insertar()
    End Sub

    Private Sub cbTiendas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTiendas.Click
    End Sub

    Private Sub cbTiendas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTiendas.SelectedIndexChanged
        ' Each store change clears the list and reloads the available dates for that store.
        Call Cargar_Archivo_Taras()

    End Sub
End Class
