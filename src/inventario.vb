' Builds a per-store stock count from scanned or imported barcodes. Each barcode found as a
' product is stored as a new row in tpv_inventario and shown in the list view. An unknown barcode
' shows an error, or during a file import goes into an Excel sheet. Choosing a store reloads its
' saved rows. Applying the count replaces the store's rows in tpv_productos_tienda with the summed
' inventory and empties the inventory, all in one transaction. The file import sets
' FlagInventarioAutomatico, x_Hoja and nFilaExcel, and txtBarras_INTRO reads them.
Imports MySql.Data.MySqlClient
Imports excel = Microsoft.Office.Interop.Excel
Imports System.IO

Public Class Inventario
    ''' <summary>
    ''' True only while a barcode file is being imported; txtBarras_INTRO checks it to send unknown
    ''' barcodes to the Excel sheet instead of a message box.
    ''' </summary>
    Dim FlagInventarioAutomatico As Boolean

    ''' <summary>
    ''' These Excel objects are only set during a file import; outside it, txtBarras_INTRO never
    ''' touches them because the flag is False.
    ''' </summary>
    Private x_Excel As Excel.Application
    Private x_Libro As Excel.Workbook
    Private x_Hoja As Excel.Worksheet
    ''' <summary>
    ''' Next free sheet row: starts at 1 and moves down one row for each unknown barcode written.
    ''' </summary>
    Private nFilaExcel As Integer

    Private Sub Inventario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CARGAR_CB_TIENDAS(cbTiendas)
        ' If nTienda is not among the items, IndexOf returns -1 and nothing is selected, so scans
        ' are refused until a store is chosen.
        cbTiendas.SelectedIndex = cbTiendas.Items.IndexOf(nTienda)
        COMPROBAR_CONEXION()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a quoted MySQL literal; for
    ''' example O'Neil\ becomes O''Neil\\.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Binds the values to the ? placeholders in order, turning Nothing into an empty string, and
    ''' runs the statement on the shared dbCommand. Parameters are cleared before the run and in
    ''' Finally, so a failing statement leaves none behind for the next caller; the exception still
    ''' reaches the caller's handler.
    ''' </summary>
    Private Sub EjecutarSQL(ByVal sql As String, ByVal ParamArray valores() As Object)
        dbCommand.Parameters.Clear()
        dbCommand.CommandText = sql
        For Each valor As Object In valores
            If valor Is Nothing Then valor = ""
            dbCommand.Parameters.AddWithValue("?", valor)
        Next
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbCommand.Parameters.Clear()
        End Try
    End Sub

    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress
        ' The $ keystroke is replaced so it never reaches the barcode box.
        If e.KeyChar = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            txtBarras_INTRO()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Enter key and the file import loop, which first puts each line into
    ''' txtBarras.Text.
    ''' </summary>
    Private Sub txtBarras_INTRO()
        On Error GoTo msgError

        ' Without a store nothing is saved, because every inventory row is keyed by the store
        ' name.
        If cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim Stock As clsProductos
        Stock = New clsProductos(txtBarras.Text, 0, False)

        If Stock.ProductosExistente Then
            lblNombreArticulo.Text = Stock.Nombre
            ' Every scan inserts a separate row, even for a product already counted; repeats are
            ' only summed later by the GROUP BY in btnAplicar_Click. The quantity is read from the
            ' Cantidad control at the moment of the scan.
            EjecutarSQL("INSERT INTO tpv_inventario SET id=?,ean13=?,referencia=?,nombre=?,atributos=?,cantidad=?,pvp=?,temporada=?,categoria=?,proveedor=?,tienda=?", Stock.Id, Stock.EAN13, Stock.Referencia, Stock.Nombre, Stock.DescripAttr, MySqlNumero(CStr(Cantidad.DecimalValue)), MySqlNumero(Stock.Precio), Stock.Temporada, Stock.Categoria, Stock.Proveedor, cbTiendas.Text)

            Dim ficha As System.Windows.Forms.ListViewItem
            ficha = New ListViewItem

            ' Sub-item order must match cbTiendas_SelectedIndexChanged, because
            ' btnBorrarProducto_Click reads the barcode from sub-item 1 and the quantity from
            ' sub-item 5.
            ficha = New ListViewItem(CStr(Stock.Id))
            ficha.SubItems.Add(Stock.EAN13)
            ficha.SubItems.Add(Stock.Referencia)
            ficha.SubItems.Add(Stock.Nombre)
            ficha.SubItems.Add(Stock.DescripAttr)
            ficha.SubItems.Add(Cantidad.DecimalValue)
            ficha.SubItems.Add(Format(Stock.Precio, Formato2))
            ficha.SubItems.Add(Stock.Temporada)
            ficha.SubItems.Add(NOMBRE_CATEGORIA(Stock.Categoria))
            ficha.SubItems.Add(NOMBRE_PROVEEDOR(Stock.Proveedor))

            lvInventario.Items.Add(ficha)
            colorearListView(lvInventario)
            txtBarras.Focus()
            txtBarras.SelectAll()

        Else
            lblNombreArticulo.Text = "INEXISTENTE"
            ' In import mode the unknown barcode goes to column A and the name returned by
            ' NOMBRE_PRODUCTO_TIENDA to column B, then the row counter moves on.
            If FlagInventarioAutomatico = True Then
                x_Hoja.Cells(nFilaExcel, 1) = txtBarras.Text
                x_Hoja.Cells(nFilaExcel, 2) = NOMBRE_PRODUCTO_TIENDA(txtBarras.Text)
                nFilaExcel = nFilaExcel + 1
            Else
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            txtBarras.Focus()
            txtBarras.SelectAll()

        End If

        Stock = Nothing
        Exit Sub
' Any runtime error is shown with its description and number, and the scan is abandoned.
msgError:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub cbTiendas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTiendas.SelectedIndexChanged
        ' Cleared first so that switching stores never mixes rows from two stores.
        lvInventario.Items.Clear()

        'Cargar articulos
        Dim dsCargar As DataSet
        ' This query builds its SQL text directly rather than using parameters, so the store name
        ' is escaped with TextoSQL.
        dsCargar = DATOS_TABLA("SELECT * FROM tpv_inventario WHERE tienda= '" & TextoSQL(cbTiendas.Text) & "' ORDER BY nombre")
        If dsCargar.Tables(0).Rows.Count > 0 Then
            Dim ficha As ListViewItem
            For Each r In dsCargar.Tables(0).Rows
                ficha = New ListViewItem
                ' Columns are filled in the same order as in txtBarras_INTRO.
                ficha = New ListViewItem(r("id").ToString)
                ficha.SubItems.Add(r("ean13"))
                ficha.SubItems.Add(r("referencia"))
                ficha.SubItems.Add(r("nombre"))
                ficha.SubItems.Add(r("atributos"))
                ficha.SubItems.Add(r("cantidad"))
                ficha.SubItems.Add(Format(r("pvp"), Formato2))
                ficha.SubItems.Add(r("temporada"))
                ficha.SubItems.Add(NOMBRE_CATEGORIA(r("categoria")))
                ficha.SubItems.Add(NOMBRE_PROVEEDOR(r("proveedor")))

                lvInventario.Items.Add(ficha)

            Next
            colorearListView(lvInventario)
        End If 'Cargar articulos

    End Sub

    Private Sub Cantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cantidad.KeyPress
        If e.KeyChar = Chr(13) Then
            txtBarras.Focus()
            txtBarras.SelectAll()
        End If
    End Sub

    Private Sub btnBorrarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarProducto.Click
        On Error GoTo msgError

        ' Deletes one inventory row of this store with that barcode and quantity, matching the
        ' single list item that is removed.
        EjecutarSQL("DELETE FROM tpv_inventario WHERE tienda= ? AND ean13= ? AND cantidad= ? LIMIT 1", cbTiendas.Text, lvInventario.SelectedItems().Item(0).SubItems(1).Text, MySqlNumero(lvInventario.SelectedItems().Item(0).SubItems(5).Text))

        lvInventario.SelectedItems().Item(0).Remove()
        colorearListView(lvInventario)
        Exit Sub

msgError:
        ' With no row selected, SelectedItems().Item(0) raises an error; error number 5 is taken
        ' to mean that case and shows a selection prompt.
        If Err.Number = 5 Then
            MessageBox.Show("Seleccione el producto a borrar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MsgBox(Err.Description & " " & Err.Number)
        End If
    End Sub

    Private Sub btnBorrarInventario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarInventario.Click
        ' Only an explicit No cancels; Yes deletes every inventory row of the store.
        If MessageBox.Show("¿Está seguro que desea borrar todo el inventario de la tienda " & cbTiendas.Text & "?", "BORRAR INVENTARIO", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        EjecutarSQL("DELETE FROM tpv_inventario WHERE tienda= ?", cbTiendas.Text)

        lvInventario.Items.Clear()
    End Sub

    Private Sub btnAplicar_Click(sender As Object, e As EventArgs) Handles btnAplicar.Click
        On Error GoTo msgError

        If MessageBox.Show("¿Está seguro que desea APLICAR el inventario a la tienda " & cbTiendas.Text & "?" & vbNewLine & vbNewLine & "Está operación borrará todos los artículos de la tienda y dejará sólo los introducidos en el inventario", "APLICAR INVENTARIO", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim trans As Odbc.OdbcTransaction = Nothing
        ' The inventory is read first, one line per product with its quantities summed.
        Dim dsCargar As New DataSet
        ' Two scans of the same id and ean13 with quantities 2 and 3 become one row with cantidad
        ' 5.
        Dim daCargar As New Odbc.OdbcDataAdapter("SELECT id, ean13, MAX(nombre) AS nombre, SUM(cantidad) AS cantidad, MAX(categoria) AS categoria FROM tpv_inventario WHERE tienda= ? GROUP BY id, ean13 ORDER BY nombre", dbConnection)
        daCargar.SelectCommand.Parameters.AddWithValue("?", cbTiendas.Text)
        ' The read happens before the transaction starts, so the rows to insert are already held
        ' in memory.
        daCargar.Fill(dsCargar)

        ' The transaction is attached to the shared dbCommand, so the delete, the inserts and the
        ' final delete that go through EjecutarSQL commit or roll back together.
        trans = dbConnection.BeginTransaction()
        dbCommand.Transaction = trans

        '1ro: borra todos los productos de la tienda
        EjecutarSQL("DELETE FROM tpv_productos_tienda WHERE tienda= ?", cbTiendas.Text)

        Application.DoEvents()
        '2do: le mete el inventario como parámetro de carga
        If dsCargar.Tables(0).Rows.Count > 0 Then
            For Each r In dsCargar.Tables(0).Rows
                EjecutarSQL("INSERT INTO tpv_productos_tienda SET id=?,ean13=?,nombre=?,cantidad=?,categoria=?,tienda=?", r("id"), r("ean13"), r("nombre"), MySqlNumero(CStr(r("cantidad"))), r("categoria"), cbTiendas.Text)
            Next
        End If

        '3ro: borra el inventario
        EjecutarSQL("DELETE FROM tpv_inventario WHERE tienda= ?", cbTiendas.Text)

        ' The transaction is detached from dbCommand after the commit, so later commands such as
        ' the timer update do not run against a finished transaction.
        trans.Commit()
        trans = Nothing
        dbCommand.Transaction = Nothing

        lvInventario.Items.Clear()
        MessageBox.Show("Inventario aplicado correctamente", "Inventario OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub

msgError:
        ' trans is still Nothing if the failure came before BeginTransaction, such as during the
        ' read; then there is nothing to roll back.
        If trans IsNot Nothing Then trans.Rollback() : dbCommand.Transaction = Nothing
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' On each tick, writes the current time as HH:mm:ss to the hora column of tpv_log; there
        ' is no WHERE clause.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now(), "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub txtBarras_TextChanged(sender As Object, e As EventArgs) Handles txtBarras.TextChanged

    End Sub

    ''' <summary>
    ''' Imports a text file of barcodes. Each line goes through the same path as a typed barcode, so
    ''' found products are saved to the inventory and unknown ones are collected in a new Excel
    ''' workbook.
    ''' </summary>
    Private Sub btnPantallas_Click(sender As Object, e As EventArgs) Handles btnFichero.Click
        On Error GoTo ErrPantallas
        OpenFileDialog1.FileName = "Seleccione txt"

        ' Cancel jumps to FIN, which still resets the import flag.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then GoTo FIN

        Dim fichero As String = OpenFileDialog1.FileName

        FlagInventarioAutomatico = True

        x_Excel = New Excel.Application
        x_Excel.Visible = True

        x_Libro = x_Excel.Workbooks.Add
        x_Hoja = x_Libro.Worksheets(1)

        x_Libro.Application.WindowState = Excel.XlWindowState.xlMinimized

        ' Column A uses the numeric format #0 and column B is set as text.
        x_Hoja.Range("A:A").NumberFormat = "#0"
        x_Hoja.Range("B:B").NumberFormat = "@"

        nFilaExcel = 1

        Dim readerFichero As String
        ' Every line is processed, including blank ones, and read with the system default
        ' encoding. DoEvents lets the form repaint between barcodes.
        For Each readerFichero In File.ReadLines(fichero, System.Text.Encoding.Default)
            txtBarras.Text = readerFichero
            txtBarras_INTRO()
            Application.DoEvents()
        Next

        x_Hoja.Range("A:B").Columns.AutoFit()

        ' The Excel references are dropped and a collection is forced once the sheet is filled.
        CerrarCOM(x_Excel)
        x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
        GC.Collect() : Call ClearMemory()

        MessageBox.Show("Fichero terminado. Se ha creado un excel con los códigos de barras de artículos inexistentes", "Fin", MessageBoxButtons.OK, MessageBoxIcon.Information)

FIN:
        FlagInventarioAutomatico = False
        Exit Sub
' Does the same cleanup as the normal path and clears the flag, so later manual scans show the
' message box again.
ErrPantallas:
        CerrarCOM(x_Excel)
        x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
        GC.Collect()
        Call ClearMemory()

        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.Critical)

        FlagInventarioAutomatico = False
    End Sub

    Private Sub btnFichero_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnFichero.ClickButtonArea
    End Sub
End Class
