' Imports a supplier's spreadsheet into the pending delivery-note lines for this form. A menu
' handler first makes sure the supplier row exists, creating it with the next free code if needed.
' It then shows that supplier's code, name and logo and sets FlagImportacion. A Guardar_ routine
' opens the workbook through Excel automation and makes sure a brand category exists. It then
' reads rows from row 2 down, inserts each into tpv_albaranes using the form's header fields
' through the shared dbCommand, and mirrors each insert into ListView1; Excel is always quit in
' Finally.
Imports MySql.Data.MySqlClient
Imports Syncfusion.Grid
Imports System.Math
Imports Syncfusion
Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks the supplier up by exact name; if no row matches, it creates one and advances the
    ''' stored supplier counter, otherwise it reuses the existing Codigo.
    ''' </summary>
    Private Sub ImportaciónMirandaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónMirandaToolStripMenuItem.Click

        Dim Codigo As Integer
        Dim losDatos As DataSet = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Miranda'")
        Dim laFila As DataRow

        ' Si no existe el proveedor lo creo
        If losDatos.Tables(0).Rows.Count = 0 Then

            ' MAX returns a single row even on an empty table, so Rows(0) always exists here; only
            ' its value can be DBNull.
            losDatos = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            laFila = losDatos.Tables(0).Rows(0)

            ' An empty table gives code 0; otherwise the new code is one past the highest, e.g.
            ' MAX 41 gives 42.
            If IsDBNull(laFila("MAXIMO")) Then
                Codigo = 0
            Else
                Codigo = laFila("MAXIMO") + 1
            End If

            losDatos = Nothing

            Dim proveedor As New clsProveedores(Codigo, True)
            ' The NIF is derived from the code, zero-padded to at least eight digits, so code 42
            ' becomes "00000042".
            proveedor.Nif = Format(Codigo, "#00000000")
            proveedor.Nombre = "Miranda"
            proveedor.Direccion = ""
            proveedor.CPostal = ""
            proveedor.Poblacion = ""
            proveedor.Provincia = ""
            proveedor.Mail = ""
            proveedor.Telefono1 = ""
            proveedor.FormaPago = "00"
            proveedor.TipoIva = 1
            proveedor.GrabarNuevo()
            proveedor = Nothing

            ' Keeps the stored supplier counter in step with the code just used, so a later
            ' supplier created elsewhere does not reuse it.
            Dim Numero_Proveedor As New clsParametros
            Numero_Proveedor.NumeroProveedor = Codigo
            Numero_Proveedor.Aumentar_NumeroProveedor()
            Numero_Proveedor = Nothing

        Else

            laFila = losDatos.Tables(0).Rows(0)
            Codigo = laFila("Codigo")

        End If

        ' TextBoxExt_00 holds the supplier code that the import routines later write as the
        ' proveedor of every inserted line.
        TextBoxExt_00.Text = Codigo
        lblNombreProveedor.Text = "Miranda"
        PictureLogos.ImageLocation = Application.StartupPath + "\logos\logo-miranda.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True

        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"

        ' FlagImportacion records which supplier format was chosen; btnPrecios is disabled because
        ' only a products file is asked for.
        FlagImportacion = "MIRANDA"

    End Sub

    ''' <summary>
    ''' Reads the Baby Tous layout: column 2 name, 3 reference, 4 row marker, 5 colour, 6 size, 7
    ''' cost, 8 retail price, 9 EAN; every row counts as one unit.
    ''' </summary>
    Sub Guardar_ArticulosBabyTous(ByVal rutaFile As String)

        Dim ean, nombreProducto, referencia, color, talla, codigo_nuevo As String
        Dim precio, coste, cantidad As Double
        Dim lafila As DataRow
        Dim Pasos As Integer
        Dim categoria As Integer
        Dim fila As Integer
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Try

            ' A hidden Excel instance is started for each import; the Finally block must quit it,
            ' or it keeps running after the form is done.
            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)
            xlHoja = xlLibro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            Pasos = 1

            ' Buscamos el id de la categoria "BABY TOUS"
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Baby Tous'")

            ' If no category has this name, one is created with id one past the current maximum,
            ' or 1 when the table is empty.
            If losDATOS.Tables(0).Rows.Count = 0 Then

                ' Creamos la categoria "BABY TOUS"
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                laFila = losDATOS.Tables(0).Rows(0)

                If IsDBNull(LaFila.Item("MAXIMO")) Then
                    categoria = 1
                Else
                    categoria = LaFila.Item("MAXIMO") + 1
                End If

                losDATOS = Nothing

                Dim UnaCategoria As New clsCategorias(categoria, "Baby Tous", 1, True)
                UnaCategoria.GrabarNuevo()
                UnaCategoria = Nothing

            Else

                laFila = losDATOS.Tables(0).Rows(0)
                categoria = laFila("id")

            End If

            ' Row 1 holds headings, so data starts at row 2.
            fila = 2

            ' The loop stops at the first row whose column 4 is empty; Convert.ToString turns an
            ' empty cell's Nothing into "", so blank rows inside the data cut the import short.
            While Convert.ToString(xlHoja.Cells.Item(fila, 4).value) <> ""

                referencia = xlHoja.Cells.Item(fila, 3).value
                color = xlHoja.Cells.Item(fila, 5).value
                talla = xlHoja.Cells.Item(fila, 6).value

                ' The integer category id is stored as text because it is passed both as a
                ' parameter and to NOMBRE_CATEGORIA.
                codigo_nuevo = categoria

                nombreProducto = xlHoja.Cells.Item(fila, 2).value
                ' Both kinds of quote in the product name are replaced by ´.
                nombreProducto = Replace(nombreProducto, "'", "´")
                nombreProducto = Replace(nombreProducto, Chr(34), "´")

                ean = xlHoja.Cells.Item(fila, 9).value
                cantidad = 1.0#

                ' Buscar el PVP
                If IsNothing(xlHoja.Cells.Item(fila, 8).value) Then
                    precio = 0.0#
                Else
                    ' Double.Parse throws on text that is not a number; the Catch below then
                    ' reports the row, but rows already inserted stay in the table.
                    precio = Double.Parse(xlHoja.Cells.Item(fila, 8).value)
                End If

                ' Buscar el coste
                If IsNothing(xlHoja.Cells.Item(fila, 7).value) Then
                    coste = 0.0#
                Else
                    coste = Double.Parse(xlHoja.Cells.Item(fila, 7).value)
                End If

                lblProgreso.Text = "Preparando producto ... " & referencia & Space(1) & nombreProducto

                ' DoEvents lets the progress label repaint during the loop; it also lets the form
                ' handle other input while the import runs.
                Application.DoEvents()

                ' Cost, price and quantity are written into the SQL text through MySqlNumero,
                ' while the text fields are passed as parameters.
                Dim comando As String = "INSERT INTO tpv_albaranes " &
                        "SET proveedor= ?," &
                        "albaran=?," &
                        "fecha=?," &
                        "tienda=?," &
                        "ean13=?," &
                        "referencia=?," &
                        "nombre=?," &
                        "coste=" & MySqlNumero(coste) & "," &
                        "pvp=" & MySqlNumero(precio) & "," &
                        "tipoiva=1," &
                        "categoria=?," &
                        "cantidad=" & MySqlNumero(cantidad) & "," &
                        "color=?," &
                        "talla=?," &
                        "descripcion_corta= '',descripcion='',fotos=''"

                ' dbCommand is shared, so parameters are cleared before and after use to keep this
                ' row's values from mixing with another command's.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                ' An empty cell reads as Nothing; If(x, "") stores an empty string instead of
                ' NULL.
                dbCommand.Parameters.AddWithValue("@ean13", If(ean, ""))
                dbCommand.Parameters.AddWithValue("@referencia", If(referencia, ""))
                dbCommand.Parameters.AddWithValue("@nombre", If(nombreProducto, ""))
                dbCommand.Parameters.AddWithValue("@categoria", codigo_nuevo)
                dbCommand.Parameters.AddWithValue("@color", If(color, ""))
                dbCommand.Parameters.AddWithValue("@talla", If(talla, ""))

                dbCommand.CommandText = Comando
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()


                Dim elemento As New ListViewItem
                ' The first column is the supplier code and the subitems must follow the
                ' ListView's column order: delivery note, date, shop, EAN, reference, name, cost,
                ' price, VAT type, category, quantity, colour, size.
                elemento = New ListViewItem(TextBoxExt_00.Text)

                elemento.SubItems.Add(TextBoxExt_01.Text)
                elemento.SubItems.Add(Fecha.Value.Date)
                elemento.SubItems.Add(cbTiendas.Text)
                elemento.SubItems.Add(ean)
                elemento.SubItems.Add(referencia)
                elemento.SubItems.Add(nombreProducto)
                elemento.SubItems.Add(Format(coste, Formato3))
                elemento.SubItems.Add(Format(precio, Formato3))
                ' The literal 1 matches the tipoiva=1 written in the INSERT.
                elemento.SubItems.Add(1)
                elemento.SubItems.Add(NOMBRE_CATEGORIA(codigo_nuevo))
                elemento.SubItems.Add(cantidad)
                elemento.SubItems.Add(color)
                elemento.SubItems.Add(talla)

                ListView1.Items.Add(elemento)

                fila = fila + 1

            End While

            ' The colouring runs once after all rows are added, not per row.
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

            ' Exit Sub still runs the Finally block, so Excel is closed on success as well as on
            ' error.
            Exit Sub

        Catch ex1 As System.OutOfMemoryException
            ' Both handlers show the row that failed; fila is still 0 if Excel or the category
            ' lookup failed before the loop.
            MessageBox.Show(ex1.Message + " fila :" + CStr(fila))
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message + " fila :" + CStr(fila))

        Finally
            ' Cerrar libro y salir de Excel 
            If xlApp IsNot Nothing Then
                ' Quit comes before CerrarCOM so the Excel process is told to end before the
                ' reference is released.
                xlApp.Quit()
                CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing
            'Liberar la memoria
            GC.Collect()
            ' Runs after the COM references are cleared so the collection can reclaim them; the
            ' cursor is reset here because the error path skips the earlier reset.
            ClearMemory()
            Tickets.Cursor = Cursors.Default

        End Try


    End Sub

    ''' <summary>
    ''' Reads the Pepe Jeans layout: column 1 reference and row marker, 2 name, 4 colour, 5 size, 6
    ''' EAN, 7 quantity, 8 cost, 9 retail price.
    ''' </summary>
    Sub Guardar_ArticulosPepeJeans(ByVal rutaFile As String)

        Dim ean, nombreProducto, referencia, color, talla, codigo_nuevo As String
        Dim precio, coste, cantidad As Double
        Dim lafila As DataRow
        Dim Pasos As Integer
        Dim categoria As Integer
        Dim fila As Integer
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Try

            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)
            xlHoja = xlLibro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            Pasos = 1

            ' Buscamos el id de la categoria "PEPE JEANS"
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Pepe Jeans'")

            If losDATOS.Tables(0).Rows.Count = 0 Then

                ' Creamos la categoria "PEPE JEANS"
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                laFila = losDATOS.Tables(0).Rows(0)

                If IsDBNull(LaFila.Item("MAXIMO")) Then
                    categoria = 1
                Else
                    categoria = LaFila.Item("MAXIMO") + 1
                End If

                losDATOS = Nothing

                Dim UnaCategoria As New clsCategorias(categoria, "Pepe Jeans", 1, True)
                UnaCategoria.GrabarNuevo()
                UnaCategoria = Nothing
            Else

                laFila = losDATOS.Tables(0).Rows(0)
                categoria = laFila("id")

            End If

            fila = 2

            ' The loop ends at the first row with an empty reference in column 1.
            While Convert.ToString(xlHoja.Cells.Item(fila, 1).value) <> ""

                referencia = xlHoja.Cells.Item(fila, 1).value
                color = xlHoja.Cells.Item(fila, 4).value
                talla = xlHoja.Cells.Item(fila, 5).value

                codigo_nuevo = categoria

                nombreProducto = xlHoja.Cells.Item(fila, 2).value
                nombreProducto = Replace(nombreProducto, "'", "´")
                nombreProducto = Replace(nombreProducto, Chr(34), "´")

                ean = xlHoja.Cells.Item(fila, 6).value

                ' A blank or space-only EAN is replaced by a code from GenerarCodigoBarras, so
                ' each inserted line gets a barcode.
                If Trim(ean) = "" Then ean = GenerarCodigoBarras()

                ' The quantity comes from the sheet here, unlike the Baby Tous layout, which
                ' always uses 1.
                cantidad = xlHoja.Cells.Item(fila, 7).value

                ' Buscar el PVP
                If IsNothing(xlHoja.Cells.Item(fila, 9).value) Then
                    precio = 0.0#
                Else
                    ' Column 9 is the retail price and column 8 the cost, the reverse of the Baby
                    ' Tous column positions.
                    precio = Double.Parse(xlHoja.Cells.Item(fila, 9).value)
                End If

                ' Buscar el coste
                If IsNothing(xlHoja.Cells.Item(fila, 8).value) Then
                    coste = 0.0#
                Else
                    coste = Double.Parse(xlHoja.Cells.Item(fila, 8).value)
                End If


                lblProgreso.Text = "Preparando producto ... " & referencia & Space(1) & nombreProducto

                Application.DoEvents()

                Dim comando As String = "INSERT INTO tpv_albaranes " &
                        "SET proveedor= ?," &
                        "albaran=?," &
                        "fecha=?," &
                        "tienda=?," &
                        "ean13=?," &
                        "referencia=?," &
                        "nombre=?," &
                        "coste=" & MySqlNumero(coste) & "," &
                        "pvp=" & MySqlNumero(precio) & "," &
                        "tipoiva=1," &
                        "categoria=?," &
                        "cantidad=" & MySqlNumero(cantidad) & "," &
                        "color=?," &
                        "talla=?," &
                        "descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", If(ean, ""))
                dbCommand.Parameters.AddWithValue("@referencia", If(referencia, ""))
                dbCommand.Parameters.AddWithValue("@nombre", If(nombreProducto, ""))
                dbCommand.Parameters.AddWithValue("@categoria", codigo_nuevo)
                dbCommand.Parameters.AddWithValue("@color", If(color, ""))
                dbCommand.Parameters.AddWithValue("@talla", If(talla, ""))

                dbCommand.CommandText = Comando
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Dim elemento As New ListViewItem
                elemento = New ListViewItem(TextBoxExt_00.Text)
                elemento.SubItems.Add(TextBoxExt_01.Text)
                elemento.SubItems.Add(Fecha.Value.Date)
                elemento.SubItems.Add(cbTiendas.Text)
                elemento.SubItems.Add(ean)
                elemento.SubItems.Add(referencia)
                elemento.SubItems.Add(nombreProducto)
                elemento.SubItems.Add(Format(coste, Formato3))
                elemento.SubItems.Add(Format(precio, Formato3))
                elemento.SubItems.Add(1)
                ' The category name is written as a literal rather than looked up by id.
                elemento.SubItems.Add("Pepe Jeans")
                elemento.SubItems.Add(cantidad)
                elemento.SubItems.Add(color)
                elemento.SubItems.Add(talla)

                ListView1.Items.Add(elemento)

                fila = fila + 1

            End While

            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

            ' Exit Sub still passes through Finally, which quits Excel and restores the cursor.
            Exit Sub

        Catch ex1 As System.OutOfMemoryException
            MessageBox.Show(ex1.Message + " fila :" + CStr(fila))
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message + " fila :" + CStr(fila))

        Finally
            ' Cerrar libro y salir de Excel 
            If xlApp IsNot Nothing Then
                ' Runs whether the loop finished or failed, so no hidden Excel instance is left
                ' behind after an import.
                xlApp.Quit()
                CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing
            'Liberar la memoria
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default

        End Try


    End Sub

    ''' <summary>
    ''' Works the same way as the Miranda handler but uses the name 'Baby Tous', and the form is
    ''' then set for the Baby Tous products file.
    ''' </summary>
    Private Sub ImportaciónBabyTousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaciónBabyTousToolStripMenuItem.Click

        Dim Codigo As Integer
        Dim losDatos As DataSet = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Baby Tous'")

        Dim laFila As DataRow

        ' Si no existe el proveedor lo creo
        If losDatos.Tables(0).Rows.Count = 0 Then

            losDatos = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            laFila = losDatos.Tables(0).Rows(0)

            ' A missing supplier table maximum gives code 0; otherwise the new code is one past
            ' the highest.
            If IsDBNull(laFila("MAXIMO")) Then
                Codigo = 0
            Else
                Codigo = laFila("MAXIMO") + 1
            End If

            losDatos = Nothing

            Dim proveedor As New clsProveedores(Codigo, True)
            proveedor.Nif = Format(Codigo, "#00000000")
            proveedor.Nombre = "Baby Tous"
            proveedor.Direccion = ""
            proveedor.CPostal = ""
            proveedor.Poblacion = ""
            proveedor.Provincia = ""
            proveedor.Mail = ""
            proveedor.Telefono1 = ""
            proveedor.FormaPago = "00"
            proveedor.TipoIva = 1
            proveedor.GrabarNuevo()
            proveedor = Nothing

            Dim Numero_Proveedor As New clsParametros
            Numero_Proveedor.NumeroProveedor = Codigo
            Numero_Proveedor.Aumentar_NumeroProveedor()
            Numero_Proveedor = Nothing

        Else

            laFila = losDatos.Tables(0).Rows(0)
            Codigo = laFila("Codigo")

        End If

        TextBoxExt_00.Text = Codigo
        lblNombreProveedor.Text = "Baby Tous"
        PictureLogos.ImageLocation = Application.StartupPath + "\logos\logo-baby-tous.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True

        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"

        ' FlagImportacion "BABYTOUS" marks this supplier format as the one chosen for the next
        ' import.
        FlagImportacion = "BABYTOUS"

    End Sub

End Class
