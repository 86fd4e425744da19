' Moves and adjusts per-store stock held in tpv_productos_tienda, where a row is found by its
' ean13 together with its tienda name. Pressing Enter in txtBarras moves one unit of the scanned
' barcode from the origin store to the destination store and logs a row in tpv_mov_entrada.
' btnAceptar copies every catalogue product, or each of its attribute barcodes, into one store
' with its catalogue quantity. The gestion controls look up, overwrite, delete or insert a single
' store row. Every statement is built as text through SqlTexto and run on the shared dbCommand, so
' each write sets CommandText and then calls ExecuteNonQuery before the next text is set.
Imports System.Data.SqlClient
Imports System.Data.Odbc

Public Class Traspaso_Stock
    ''' <summary>
    ''' Four store combo boxes are filled the same way. When TipoUsuario is 4, the delete, update
    ''' and insert buttons of the gestion area are disabled; any other value leaves them as the
    ''' designer set them.
    ''' </summary>
    Private Sub Traspaso_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CARGAR_CB_TIENDAS(cbTiendas)
        Call CARGAR_CB_TIENDAS(cbAtienda)
        Call CARGAR_CB_TIENDAS(cbDetienda)
        Call CARGAR_CB_TIENDAS(cbTiendasGestion)
        Select Case TipoUsuario
            Case 4
                btnBorrar.Enabled = False
                btnActualizar.Enabled = False
                btnIntroducirEnTienda.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string, then doubles each backslash and each single
    ''' quote so the value can be placed between quotes in the built SQL; for example O'Neil\x
    ''' becomes O''Neil\\x.
    ''' </summary>
    Private Function SqlTexto(ByVal Valor As Object) As String
        Dim Texto As String = ""
        If Valor IsNot Nothing AndAlso Not IsDBNull(Valor) Then Texto = Valor.ToString()
        Return Texto.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' A '$' key is swallowed by setting KeyChar to Chr(0), so it never reaches the text box; only
    ''' Enter starts a transfer, and other keys pass through untouched.
    ''' </summary>
    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress
        On Error GoTo Err_de_tecla
        If e.KeyChar = "$" Then
            e.KeyChar = Chr(0)
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            If cbDetienda.SelectedIndex = -1 Or cbAtienda.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tiendas de origen y destino", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cbAtienda.Text = cbDetienda.Text Then
                MessageBox.Show("La tienda de origen y destino es la misma", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'existe en tienda origen?
            Dim DS As DataSet = DATOS_TABLA("SELECT * FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarras.Text) & "' AND tienda= '" & SqlTexto(cbDetienda.Text) & "'")
            ' The product must already have a row in the origin store; with none, the handler
            ' stops before any write and reselects the barcode for the next scan.
            If DS.Tables(0).Rows.Count = 0 Then
                lblEstado.Text = "NO DISPONIBLE EN ESTA TIENDA"
                lblNombreArticulo.Text = "..."
                txtBarras.Focus()
                txtBarras.SelectAll()
                Exit Sub
            End If
            ' The origin row is kept because its id, ean13, nombre and categoria are copied into a
            ' new destination row when the destination lacks the product.
            Dim DR As DataRow = DS.Tables(0).Rows(0)
            'sumamos el pedido al servido en la tienda destino
            DS = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarras.Text) & "' AND tienda= '" & SqlTexto(cbAtienda.Text) & "'")
            ' With no destination row, a new row is inserted with cantidad 1; otherwise the UPDATE
            ' below raises the stored quantity by one.
            If DS.Tables(0).Rows.Count = 0 Then
                dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & DR.Item("id") & ",ean13='" & SqlTexto(DR.Item("ean13")) & "'" & _
                ",nombre='" & SqlTexto(DR.Item("nombre")) & "',cantidad=1,categoria=" & DR.Item("categoria") & _
                           ",tienda='" & SqlTexto(cbAtienda.Text) & "'"
            Else
                ' For example, a destination quantity of 4 is written back as 5.
                DR = DS.Tables(0).Rows(0)
                ' The stored quantity is read as a Decimal, so any fraction in it is kept when one
                ' unit is added.
                Dim cantidad As Decimal = CDec(DR.Item("cantidad"))
                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET " & _
               "Cantidad= " & MySqlNumero(cantidad + 1) & _
               " WHERE ean13= '" & SqlTexto(txtBarras.Text) & "' AND tienda='" & SqlTexto(cbAtienda.Text) & "'"
            End If
            DS = Nothing
            ' Runs whichever INSERT or UPDATE the branch above placed in CommandText; the
            ' destination is always written before the origin is decremented.
            dbCommand.ExecuteNonQuery()
            'restamos el pedido al servido en la tienda origen 
            DS = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarras.Text) & "' AND tienda= '" & SqlTexto(cbDetienda.Text) & "'")
            ' The origin quantity is read again, after the destination write, and stored as that
            ' value minus one, so 5 becomes 4; the decrement is skipped if the row is no longer
            ' there.
            If DS.Tables(0).Rows.Count > 0 Then
                DR = DS.Tables(0).Rows(0)
                Dim cantidad As Decimal = CDec(DR.Item("cantidad"))
                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET " & _
           "Cantidad= " & MySqlNumero(cantidad - 1) & _
           " WHERE ean13= '" & SqlTexto(txtBarras.Text) & "' AND tienda='" & SqlTexto(cbDetienda.Text) & "'"
                dbCommand.ExecuteNonQuery()
            End If
            DS = Nothing
            txtBarras.Focus()
            txtBarras.SelectAll()
            lblEstado.Text = "TRASPASADO"
            'movimientos de entrada a la tienda
            Dim Producto As New clsProductos(txtBarras.Text, 0, False)
            ' The movement row is written only when clsProductos finds the barcode. Its amounts
            ' are fixed at zero, its Cantidad at 1, Albaran names both stores, and Tienda takes
            ' the origin store text. FechaEntrada uses today formatted as dd/MM/yyyy and converted
            ' back with CDate, which drops the time part before FechaMySQL formats it.
            If Producto.ProductosExistente Then
                lblNombreArticulo.Text = Producto.Nombre
                dbCommand.CommandText = "INSERT INTO tpv_mov_entrada SET IdProveedor=" & Producto.Proveedor & _
                            ",Proveedor='" & SqlTexto(NOMBRE_PROVEEDOR(Producto.Proveedor)) & _
                            "',Albaran='trapaso de " & SqlTexto(cbDetienda.Text) & " a " & SqlTexto(cbAtienda.Text) & _
                            "',FechaEntrada='" & FechaMySQL(CDate(Format(Now, "dd/MM/yyyy"))) & _
                            "',ImporteAlbaran=" & 0 & _
                            ",IVAalbaran=" & 0 & _
                            ",TotalAlbaran=" & 0 & _
                            ",CodBarras='" & SqlTexto(Producto.EAN13) & _
                            "',Producto='" & SqlTexto(Producto.Nombre) & _
                            "',Coste=" & MySqlNumero(Producto.Coste) & _
                            ",Cantidad=1,PVP=" & MySqlNumero(Producto.Precio) & _
                            ",Tienda='" & SqlTexto(cbDetienda.Text) & "'"
                dbCommand.ExecuteNonQuery()
            End If
        End If
        ' Exit Sub keeps the normal path out of the error block. Any runtime error above jumps to
        ' Err_de_tecla, which shows its description and number; statements already executed are
        ' not undone.
        Exit Sub
Err_de_tecla:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Adds every catalogue product into the store chosen in cbTiendas. For each product, an entry
    ''' movement is logged and the store row is created or increased by the product's Cantidad.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        On Error GoTo Err_btnAceptar
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda de destino", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim DS As DataSet = DATOS_TABLA("SELECT * FROM tpv_productos ORDER BY id")
        Dim DS2 As DataSet
        Dim DS3 As DataSet
        ProgressBar1.Value = 0
        ' Maximum is the row count plus one, so with 10 products the bar ends at 10 of 11.
        ProgressBar1.Maximum = DS.Tables(0).Rows.Count + 1
        ProgressBar1.Visible = True
        Dim Fila As Object
        For Each Fila In DS.Tables(0).Rows
            ProgressBar1.Value += 1
            ' Products that have attribute rows are handled once per attribute barcode, and their
            ' own ean13 is not used. Products without attributes fall to the Else branch, which
            ' repeats the same steps with the product's own ean13.
            DS2 = DATOS_TABLA("SELECT ean13 FROM tpv_productos_atributos WHERE id_producto= " & Fila.Item("id") & " ORDER BY descripcion")
            If DS2.Tables(0).Rows.Count > 0 Then
                For Each FILA2 In DS2.Tables(0).Rows
                    Dim Producto As New clsProductos(FILA2.Item("ean13"), 0, False)
                    ' Albaran is the text "entrada masiva" followed by today's date. Cantidad is
                    ' the full catalogue quantity from clsProductos, not a single unit.
                    dbCommand.CommandText = "INSERT INTO tpv_mov_entrada SET IdProveedor=" & Producto.Proveedor & _
                           ",Proveedor='" & SqlTexto(NOMBRE_PROVEEDOR(Producto.Proveedor)) & _
                           "',Albaran='entrada masiva " & Format(Now, "dd/MM/yyyy") & _
                           "',FechaEntrada='" & FechaMySQL(CDate(Format(Now, "dd/MM/yyyy"))) & _
                           "',ImporteAlbaran=" & 0 & _
                           ",IVAalbaran=" & 0 & _
                           ",TotalAlbaran=" & 0 & _
                           ",CodBarras='" & SqlTexto(Producto.EAN13) & _
                           "',Producto='" & SqlTexto(Producto.Nombre) & _
                           "',Coste=" & MySqlNumero(Producto.Coste) & _
                           ",Cantidad=" & MySqlNumero(Producto.Cantidad) & ",PVP=" & MySqlNumero(Producto.Precio) & _
                           ",Tienda='" & SqlTexto(cbTiendas.Text) & "'"
                    dbCommand.ExecuteNonQuery()
                    ' An existing store quantity is increased by the catalogue quantity, so 3 plus
                    ' 5 is written as 8. A missing row is inserted with the catalogue quantity,
                    ' taking id and categoria from clsProductos. Pressing the button twice adds
                    ' the quantities twice.
                    DS3 = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(Producto.EAN13) & "' AND tienda= '" & SqlTexto(cbTiendas.Text) & "'")
                    If DS3.Tables(0).Rows.Count = 0 Then
                        dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & Producto.Id & ",ean13='" & SqlTexto(Producto.EAN13) & "'" & _
                        ",nombre='" & SqlTexto(Producto.Nombre) & "',cantidad=" & MySqlNumero(Producto.Cantidad) & ",categoria=" & Producto.Categoria & _
                        ",tienda='" & SqlTexto(cbTiendas.Text) & "'"
                    Else
                        Dim DR As DataRow = DS3.Tables(0).Rows(0)
                        Dim cantidad As Decimal = CDec(DR.Item("cantidad"))
                        dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET " & _
                       "Cantidad= " & MySqlNumero(cantidad + Producto.Cantidad) & _
                       " WHERE ean13= '" & SqlTexto(Producto.EAN13) & "' AND tienda='" & SqlTexto(cbTiendas.Text) & "'"
                    End If
                    DS3 = Nothing
                    ' Runs the INSERT or UPDATE chosen just above, after the movement row has
                    ' already been written.
                    dbCommand.ExecuteNonQuery()
                Next
            Else
                Dim Producto As New clsProductos(Fila.Item("ean13"), 0, False)
                dbCommand.CommandText = "INSERT INTO tpv_mov_entrada SET IdProveedor=" & Producto.Proveedor & _
                        ",Proveedor='" & SqlTexto(NOMBRE_PROVEEDOR(Producto.Proveedor)) & _
                        "',Albaran='entrada masiva " & Format(Now, "dd/MM/yyyy") & _
                        "',FechaEntrada='" & FechaMySQL(CDate(Format(Now, "dd/MM/yyyy"))) & _
                        "',ImporteAlbaran=" & 0 & _
                        ",IVAalbaran=" & 0 & _
                        ",TotalAlbaran=" & 0 & _
                        ",CodBarras='" & SqlTexto(Producto.EAN13) & _
                        "',Producto='" & SqlTexto(Producto.Nombre) & _
                        "',Coste=" & MySqlNumero(Producto.Coste) & _
                        ",Cantidad=" & MySqlNumero(Producto.Cantidad) & ",PVP=" & MySqlNumero(Producto.Precio) & _
                        ",Tienda='" & SqlTexto(cbTiendas.Text) & "'"
                dbCommand.ExecuteNonQuery()
                DS3 = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(Producto.EAN13) & "' AND tienda= '" & SqlTexto(cbTiendas.Text) & "'")
                If DS3.Tables(0).Rows.Count = 0 Then
                    dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & Producto.Id & ",ean13='" & SqlTexto(Producto.EAN13) & "'" & _
                    ",nombre='" & SqlTexto(Producto.Nombre) & "',cantidad=" & MySqlNumero(Producto.Cantidad) & ",categoria=" & Producto.Categoria & _
                    ",tienda='" & SqlTexto(cbTiendas.Text) & "'"
                Else
                    Dim DR As DataRow = DS3.Tables(0).Rows(0)
                    Dim cantidad As Decimal = CDec(DR.Item("cantidad"))
                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET " & _
                   "Cantidad= " & MySqlNumero(cantidad + Producto.Cantidad) & _
                   " WHERE ean13= '" & SqlTexto(Producto.EAN13) & "' AND tienda='" & SqlTexto(cbTiendas.Text) & "'"
                End If
                DS3 = Nothing
                dbCommand.ExecuteNonQuery()

            End If
        Next
        ProgressBar1.Visible = False
        Exit Sub
' An error stops the loop at the failing product and hides the progress bar. Products processed
' before it keep their movement rows and stock changes.
Err_btnAceptar:
        MsgBox(Err.Description & " " & Err.Number)
        ProgressBar1.Visible = False
    End Sub

    Private Sub txtBarras_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarras.TextChanged

    End Sub

    ''' <summary>
    ''' Enter looks up the barcode for the gestion area. The name, the store stock from
    ''' STOCK_DISPONIBLE and the price are loaded into controls that the update and insert buttons
    ''' later read back. As in the transfer box, '$' is swallowed.
    ''' </summary>
    Private Sub TextBarrasGestion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarrasGestion.KeyPress
        On Error GoTo Err_de_tecla
        If e.KeyChar = "$" Then
            e.KeyChar = Chr(0)
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            If cbTiendasGestion.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda para la gestión", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            'existe el producto
            Dim Producto As New clsProductos(txtBarrasGestion.Text, 0, False)
            If Producto.ProductosExistente Then
                lblNombreArticuloGestion.Text = Producto.Nombre
                cCantidadGestion.DecimalValue = STOCK_DISPONIBLE(txtBarrasGestion.Text, "", cbTiendasGestion.Text)
                cPrecioGestion.DecimalValue = Producto.Precio
            Else
                ' For an unknown barcode, the label shows INEXISTENTE and the quantity and price
                ' controls keep their previous values.
                lblNombreArticuloGestion.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBarrasGestion.Focus()
                txtBarrasGestion.SelectAll()
                Exit Sub
            End If
        End If
        Exit Sub
Err_de_tecla:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Overwrites, not adds, the store quantity with the value in cCantidadGestion. It then sets
    ''' the catalogue price from cPrecioGestion through Modificar_Precio, converted to Double.
    ''' Nothing is written when the store has no row for the barcode.
    ''' </summary>
    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        If Trim(txtBarrasGestion.Text) = "" Then Exit Sub
        'tendria que existir
        Dim DS As DataSet = DATOS_TABLA("SELECT * FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarrasGestion.Text) & "' AND tienda= '" & SqlTexto(cbTiendasGestion.Text) & "'")
        If DS.Tables(0).Rows.Count > 0 Then
            dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET " & _
           "cantidad= " & MySqlNumero(cCantidadGestion.DecimalValue) & _
           " WHERE ean13= '" & SqlTexto(txtBarrasGestion.Text) & "' AND tienda='" & SqlTexto(cbTiendasGestion.Text) & "'"
            dbCommand.ExecuteNonQuery()
            Dim Producto As New clsProductos(txtBarrasGestion.Text, 0, False)
            If Producto.ProductosExistente Then
                Producto.Modificar_Precio(CDbl(cPrecioGestion.DecimalValue))
            End If
            Producto = Nothing
        Else
            MessageBox.Show("Producto inexistente en " & cbTiendasGestion.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The status text is put in front of the product name already shown, so the name stays
        ' visible after the update.
        lblNombreArticuloGestion.Text = "ACTUALIZACIÓN CORRECTA     " & lblNombreArticuloGestion.Text
    End Sub

    ''' <summary>
    ''' Deletes the store row for the barcode only after the user answers Yes. COMPROBAR_CONEXION is
    ''' called before dbCommand here, unlike the other handlers. The barcode, quantity and price
    ''' fields are then cleared for the next entry.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If Trim(txtBarrasGestion.Text) = "" Then Exit Sub
        If MessageBox.Show("Está seguro que desea eliminar este producto de la tienda " & cbTiendasGestion.Text & "?", "BORRAR producto", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        COMPROBAR_CONEXION()
        dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarrasGestion.Text) & "' AND tienda='" & SqlTexto(cbTiendasGestion.Text) & "'"
        dbCommand.ExecuteNonQuery()
        lblNombreArticuloGestion.Text = "BORRADO CORRECTO"
        txtBarrasGestion.Text = ""
        cCantidadGestion.DecimalValue = 0
        cPrecioGestion.DecimalValue = 0
        txtBarrasGestion.Focus()
    End Sub

    ''' <summary>
    ''' Creates a store row for a catalogue product that the chosen store does not yet hold. An
    ''' existing row or an unknown barcode stops the handler before the INSERT, so the insert never
    ''' duplicates a row.
    ''' </summary>
    Private Sub btnIntroducirEnTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntroducirEnTienda.Click
        If Trim(txtBarrasGestion.Text) = "" Then Exit Sub
        Dim DS As DataSet = DATOS_TABLA("SELECT ean13 FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(txtBarrasGestion.Text) & "' AND tienda= '" & SqlTexto(cbTiendasGestion.Text) & "'")
        If DS.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("Este producto ya existe en la tienda " & cbTiendasGestion.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim Producto As New clsProductos(txtBarrasGestion.Text, 0, False)
        If Not Producto.ProductosExistente Then
            MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The new row takes id, nombre and categoria from clsProductos, the barcode exactly as
        ' typed, and its quantity from cCantidadGestion.
        dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & Producto.Id & ",ean13='" & SqlTexto(txtBarrasGestion.Text) & "'" & _
        ",nombre='" & SqlTexto(Producto.Nombre) & "',cantidad=" & MySqlNumero(cCantidadGestion.DecimalValue) & ",categoria=" & Producto.Categoria & _
    ",tienda='" & SqlTexto(cbTiendasGestion.Text) & "'"
        dbCommand.ExecuteNonQuery()
        lblNombreArticuloGestion.Text = "INTRODUCCIÓN CORRECTA     " & lblNombreArticuloGestion.Text
        ' After the insert, the price control is refreshed from the catalogue, replacing any value
        ' typed there.
        cPrecioGestion.DecimalValue = Producto.Precio
        txtBarrasGestion.Focus()
    End Sub

    Private Sub txtBarrasGestion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarrasGestion.TextChanged

    End Sub
End Class
