' Imports supplier delivery-note lines from Excel workbooks into tpv_albaranes and shows each
' imported line in ListView1. The Dolce Petit menu handler finds or creates that supplier, writes
' its code into TextBoxExt_00 and sets FlagImportacion. Both import routines read TextBoxExt_00,
' TextBoxExt_01, Fecha and cbTiendas for every inserted row, so those fields must be filled before
' an import starts. Guardar_ArticulosDesigual and Guardar_ArticulosTiffosi each open the first
' worksheet through Excel interop and walk down the rows until column A is empty. For each row
' they resolve a category id, insert one row through the shared dbCommand and add a matching
' ListView row. Both reuse the form-level losDATOS dataset and release Excel in their Finally
' block whenever it was started.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks the supplier up by exact name. When no row matches, it creates one with the next free
    ''' code; otherwise it reuses the stored code. In both cases it prepares the form for a
    ''' products-file import.
    ''' </summary>
    Private Sub ImportaciónDolcePetitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaciónDolcePetitToolStripMenuItem.Click

        Dim Codigo As Integer

        Dim Datos As DataSet = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Dolce Petit'")

        Dim DA As DataRow

        If Datos.Tables(0).Rows.Count = 0 Then

            ' With no supplier rows MAX returns NULL and numbering starts at 0. Otherwise it
            ' continues from the highest code, so a maximum of 41 gives 42.
            Datos = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")

            DA = Datos.Tables(0).Rows(0)

            If IsDBNull(DA("MAXIMO")) Then
                Codigo = 0
            Else
                Codigo = DA("MAXIMO") + 1
            End If

            Datos = Nothing

            Dim Proveedor As New clsProveedores(Codigo, True)
            ' The NIF is derived from the code and padded to eight digits, so code 42 becomes
            ' "00000042".
            Proveedor.Nif = Format(Codigo, "#00000000")
            Proveedor.Nombre = "Dolce Petit"
            Proveedor.Direccion = ""
            Proveedor.CPostal = ""
            Proveedor.Poblacion = ""
            Proveedor.Provincia = ""
            Proveedor.Mail = ""
            Proveedor.Telefono1 = ""
            Proveedor.FormaPago = "00"
            Proveedor.TipoIva = 1

            ' The supplier is saved before the parameters object is updated. If GrabarNuevo
            ' throws, the exception leaves this handler and Aumentar_NumeroProveedor is not
            ' reached.
            Proveedor.GrabarNuevo()

            Proveedor = Nothing

            Dim Parametros As New clsParametros

            Parametros.NumeroProveedor = Codigo

            Parametros.Aumentar_NumeroProveedor()

            Parametros = Nothing

        Else
            DA = Datos.Tables(0).Rows(0)

            ' If several suppliers share the name, the first returned row supplies the code.
            Codigo = DA("Codigo")

        End If

        ' The insert in both import routines binds this text as the proveedor of every row, so it
        ' has to be set before importing.
        TextBoxExt_00.Text = Codigo

        lblNombreProveedor.Text = "Dolce Petit"

        PictureLogos.ImageLocation = Application.StartupPath + "\logos\logo-dolce_petit.jpg"

        btnImportar.Visible = True

        ' Only a products file is offered for this supplier; the prices button stays disabled.
        btnPrecios.Enabled = False

        btnProductos.Enabled = True

        lblRutaPrecios.Text = "Seleccione archivo de Precios"

        lblRutaProductos.Text = "Seleccione archivo de Productos"

        ' Records the selected import layout in form-level state.
        FlagImportacion = "DOLCEPETIT"

    End Sub

    Public Sub Guardar_ArticulosDesigual(rutaFile As String)
        Dim exApp As Microsoft.Office.Interop.Excel.Application
        Dim exLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim exHoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim Fila As Integer, F As Integer
        Dim cCategorias As clsCategorias
        Dim IdCategoria As Integer

        Dim dr As DataRow, strSql As String, CodigoBarras As String
        Dim Unidades As Double
        Dim Referencia As String, Nombre As String, Color As String, Talla As String
        Dim Precio_Compra As Double, PVP As Double

        Dim Categoria As String

        Dim miItem As ListViewItem


        Try
            exApp = New Microsoft.Office.Interop.Excel.Application
            exApp.Visible = False
            exLibro = exApp.Workbooks.Open(rutaFile)
            exHoja = exLibro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            F = 1
            ' Row 1 is skipped, and reading begins at row 2.
            Fila = 2

            ' The loop stops at the first row whose column A is either Nothing or an empty string,
            ' so rows after a gap are never read.
            Do Until IsNothing(exHoja.Cells(Fila, 1).value)

                If exHoja.Cells(Fila, 1).value.ToString = "" Then
                    Exit Do
                End If

                Referencia = exHoja.Cells(Fila, 3).value

                Talla = exHoja.Cells(Fila, 6).value

                ' Angle brackets are stripped from the size, so "<M>" becomes "M".
                Talla = Replace(Talla, "<", "")
                Talla = Replace(Talla, ">", "")

                Color = exHoja.Cells(Fila, 9).value

                Nombre = exHoja.Cells(Fila, 4).value

                ' Single and double quotes in the name become an acute accent before the name is
                ' stored and shown.
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, """", "´")


                CodigoBarras = exHoja.Cells(Fila, 8).value

                Categoria = exHoja.Cells(Fila, 1).value

                ' The category name is placed inside a SQL literal, so backslashes and single
                ' quotes are doubled first. For example, O'Neil is sent as 'O''Neil'.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & Replace(Replace(Categoria, "\", "\\"), "'", "''") & "'")

                If losDATOS.Tables(0).Rows.Count = 0 Then

                    ' A new category takes MAX(id)+1, or 1 on an empty table, so a maximum of 7
                    ' gives 8. Because the lookup runs again for each row, a category created on
                    ' one row is found by name on later rows.
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")

                    dr = losDATOS.Tables(0).Rows(0)

                    If IsDBNull(dr("MAXIMO")) Then
                        IdCategoria = 1
                    Else
                        IdCategoria = dr("MAXIMO") + 1
                    End If

                    losDATOS = Nothing

                    cCategorias = New clsCategorias(IdCategoria, Categoria, 1, True)
                    cCategorias.GrabarNuevo()
                    cCategorias = Nothing

                Else
                    dr = losDATOS.Tables(0).Rows(0)
                    IdCategoria = dr("id")
                End If

                ' From here Categoria holds the numeric id as text. That id is what gets inserted
                ' and what NOMBRE_CATEGORIA receives.
                Categoria = IdCategoria


                ' A non-numeric or blank units cell is stored as 0.
                If IsNumeric(exHoja.Cells(Fila, 10).Value) Then
                    Unidades = exHoja.Cells(Fila, 10).Value
                Else
                    Unidades = 0
                End If


                ' The prices have no fallback. A blank or non-numeric cost or PVP throws, and the
                ' Catch reports the row number. Rows inserted before that point remain in the
                ' table, since nothing here removes them.
                Precio_Compra = Double.Parse(exHoja.Cells(Fila, 11).Value)
                PVP = Double.Parse(exHoja.Cells(Fila, 13).Value)


                lblProgreso.Text = "Preparando producto ... " + Referencia + " " + Nombre
                ' DoEvents lets the progress label repaint while the loop keeps the UI thread
                ' busy.
                Application.DoEvents()

                ' tipoiva and the three description fields are fixed in the SQL text. The other
                ' thirteen values are bound to ? markers, and the parameters below are added in
                ' the same order as those markers.
                strSql = "INSERT INTO tpv_albaranes SET proveedor= ?" + _
                         ",albaran=?" + _
                         ",fecha=?" + _
                         ",tienda=?" + _
                         ",ean13=?" + _
                         ",referencia=?" + _
                         ",nombre=?" + _
                         ",coste=?" + _
                         ",pvp=?" + _
                         ",tipoiva=1" + _
                         ",categoria=?" + _
                         ",cantidad=?" + _
                         ",color=?" + _
                         ",talla=?" + _
                         ",descripcion_corta= ''" + _
                         ",descripcion=''" + _
                         ",fotos=''"

                dbCommand.CommandText = strSql
                ' dbCommand is shared, so its parameters are cleared before and after each insert.
                ' This keeps values from another command from being bound here.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text & "")
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text & "")
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date) & "")
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text & "")
                dbCommand.Parameters.AddWithValue("@ean13", CodigoBarras & "")
                dbCommand.Parameters.AddWithValue("@referencia", Referencia & "")
                dbCommand.Parameters.AddWithValue("@nombre", Nombre & "")
                dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(Precio_Compra) & "")
                dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(PVP) & "")
                dbCommand.Parameters.AddWithValue("@categoria", Categoria & "")
                dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(Unidades) & "")
                dbCommand.Parameters.AddWithValue("@color", Color & "")
                dbCommand.Parameters.AddWithValue("@talla", Talla & "")
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()


                miItem = New ListViewItem

                ' The subitems follow the column order of the insert, so each ListView row mirrors
                ' the stored row.
                miItem = New ListViewItem(TextBoxExt_00.Text)
                miItem.SubItems.Add(TextBoxExt_01.Text)
                miItem.SubItems.Add(Fecha.Value.Date)
                miItem.SubItems.Add(cbTiendas.Text)
                miItem.SubItems.Add(CodigoBarras)
                miItem.SubItems.Add(Referencia)
                miItem.SubItems.Add(Nombre)
                miItem.SubItems.Add(Format(Precio_Compra, Formato3))
                miItem.SubItems.Add(Format(PVP, Formato3))
                ' The constant 1 matches the tipoiva=1 written by the insert.
                miItem.SubItems.Add(1)
                miItem.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                miItem.SubItems.Add(Unidades)
                miItem.SubItems.Add(Color)
                miItem.SubItems.Add(Talla)

                ListView1.Items.Add(miItem)

                Fila += 1

            Loop

            ' Colouring runs once, after every row has been added.
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

            ' Return still runs the Finally block, so Excel is released on success as well.
            Return
        Catch ex As System.OutOfMemoryException
            ' Both handlers include the spreadsheet row in the message; only the general handler
            ' also adds Err.Number.
            MessageBox.Show(ex.Message + " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message + " fila :" & Fila & "  " & Err.Number)
        Finally
            ' Excel is quit and passed to CerrarCOM only if the application object was created.
            ' This keeps the hidden Excel instance from outliving the import.
            If exApp IsNot Nothing Then
                exApp.Quit()
                CerrarCOM(exApp)
            End If
            exLibro = Nothing
            exHoja = Nothing

            exApp = Nothing
            GC.Collect()
            ClearMemory()
            ' The cursor is reset here as well, so an exception still restores it.
            Tickets.Cursor = Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' Reads the Tiffosi layout starting at row 3. Column B holds the barcode, C the reference, D
    ''' and K the name parts, F the colour, G the size, H the units, T the cost and U the PVP. Every
    ''' row gets a single category named Tiffosi.
    ''' </summary>
    Public Sub Guardar_ArticulosTiffosi(rutaFile As String)
        Dim exApp As Microsoft.Office.Interop.Excel.Application
        Dim exLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim exHoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim Fila As Integer
        Dim cCategorias As clsCategorias
        Dim IdCategoria As Integer

        Dim strSql As String, CodigoBarras As String
        Dim Unidades As Double
        Dim Referencia As String, Nombre As String, Color As String, Talla As String
        Dim Precio_Compra As Double, PVP As Double

        Dim Categoria As String

        Dim miItem As ListViewItem


        Try
            exApp = New Microsoft.Office.Interop.Excel.Application
            exApp.Visible = False
            exLibro = exApp.Workbooks.Open(rutaFile)
            exHoja = exLibro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            Dim F As Integer = 1
            Dim CodigoColor As String

            ' The category is resolved once before the loop, using the same MAX(id)+1 rule (or 1
            ' on an empty table) as the Desigual import.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Tiffosi'")

            Dim D As DataRow

            If losDATOS.Tables(0).Rows.Count = 0 Then

                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")

                D = losDATOS.Tables(0).Rows(0)

                If IsDBNull(D("MAXIMO")) Then
                    IdCategoria = 1
                Else
                    IdCategoria = D("MAXIMO") + 1
                End If

                losDATOS = Nothing

                cCategorias = New clsCategorias(IdCategoria, "Tiffosi", 1, True)
                cCategorias.GrabarNuevo()
                cCategorias = Nothing
            Else

                D = losDATOS.Tables(0).Rows(0)
                IdCategoria = D("id")

            End If


            Fila = 3

            ' Convert.ToString turns Nothing into "", so this one test ends the loop on both
            ' missing and empty cells in column A.
            Do While Convert.ToString(exHoja.Cells(Fila, 1).value) <> ""
                Referencia = exHoja.Cells(Fila, 3).value

                Color = exHoja.Cells(Fila, 6).value
                Talla = exHoja.Cells(Fila, 7).value

                Categoria = IdCategoria

                ' The stored name joins column D and column K with a space.
                Nombre = exHoja.Cells(Fila, 4).value & " " & exHoja.Cells(Fila, 11).value

                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, """", "´")

                    CodigoBarras = exHoja.Cells(Fila, 2).value

                    ' A barcode that is blank or only spaces is replaced by one from
                    ' GenerarCodigoBarras.
                    If Trim(CodigoBarras) = "" Then
                        CodigoBarras = GenerarCodigoBarras()
                    End If

                    ' Units get no numeric check here. An empty cell converts to 0, while a text
                    ' cell raises an exception that the Catch below reports with its row.
                    Unidades = exHoja.Cells(Fila, 8).value
                    PVP = Double.Parse(exHoja.Cells(Fila, 21).value)
                    Precio_Compra = Double.Parse(exHoja.Cells(Fila, 20).value)

                    lblProgreso.Text = "Preparando producto ... " + Referencia + " " + Nombre
                    Application.DoEvents()

                    COLORES_TIFFOSI(CodigoColor, Color, 1)


                    strSql = "INSERT INTO tpv_albaranes SET proveedor= ?" + _
                             ",albaran=?" + _
                             ",fecha=?" + _
                             ",tienda=?" + _
                             ",ean13=?" + _
                             ",referencia=?" + _
                             ",nombre=?" + _
                             ",coste=?" + _
                             ",pvp=?" + _
                             ",tipoiva=1" + _
                             ",categoria=?" + _
                             ",cantidad=?" + _
                             ",color=?" + _
                             ",talla=?" + _
                             ",descripcion_corta= ''" + _
                             ",descripcion=''" + _
                             ",fotos=''"

                    dbCommand.CommandText = strSql
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text & "")
                    dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text & "")
                    dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date) & "")
                    dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text & "")
                    dbCommand.Parameters.AddWithValue("@ean13", CodigoBarras & "")
                    dbCommand.Parameters.AddWithValue("@referencia", Referencia & "")
                    dbCommand.Parameters.AddWithValue("@nombre", Nombre & "")
                    dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(Precio_Compra) & "")
                    dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(PVP) & "")
                    dbCommand.Parameters.AddWithValue("@categoria", Categoria & "")
                    dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(Unidades) & "")
                    dbCommand.Parameters.AddWithValue("@color", Color & "")
                    dbCommand.Parameters.AddWithValue("@talla", Talla & "")
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    miItem = New ListViewItem

                    miItem = New ListViewItem(TextBoxExt_00.Text)
                    miItem.SubItems.Add(TextBoxExt_01.Text)
                    miItem.SubItems.Add(Fecha.Value.Date)
                    miItem.SubItems.Add(cbTiendas.Text)
                    miItem.SubItems.Add(CodigoBarras)
                    miItem.SubItems.Add(Referencia)
                    miItem.SubItems.Add(Nombre)
                    miItem.SubItems.Add(Format(Precio_Compra, Formato3))
                    miItem.SubItems.Add(Format(PVP, Formato3))
                    miItem.SubItems.Add(1)
                    miItem.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                    miItem.SubItems.Add(Unidades)
                    miItem.SubItems.Add(Color)
                    miItem.SubItems.Add(Talla)

                    ListView1.Items.Add(miItem)
                

                Fila += 1

            Loop

            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex As System.OutOfMemoryException
            MessageBox.Show(ex.Message + " fila :" & Fila)
        Catch ex As Exception
            ' A failure stops the import at this row, and rows already inserted are kept.
            MessageBox.Show(ex.Message + " fila :" & Fila)
        Finally
            If exApp IsNot Nothing Then
                exApp.Quit()
                CerrarCOM(exApp)
            End If
            exLibro = Nothing
            exHoja = Nothing

            exApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try


    End Sub

End Class
