' Exports shop import files from database queries. One routine writes semicolon-separated product
' rows for a single delivery note, rolling over to a new numbered file with the same header
' whenever the row limit is passed. The other fills an Excel worksheet with one row per category,
' saves it as CSV, then quits Excel and releases its COM objects. Both report progress through the
' import form's operation label, and both restore its cursor on success and in their error
' handlers.
Imports System.IO

Partial Module Mod_Excel

    ''' <summary>
    ''' The field order built into each row must match the header, so adding or moving a column
    ''' means editing both places.
    ''' </summary>
    Public Sub CrearCSVProductosAlbaran(vAlb As String)
        On Error GoTo vberr
        Dim Productos As DataSet
        Dim Producto As Object
        Dim Linea As String
        Dim cabecera As String = "ID;Active;Name;Categories;Price tax included;Tax rules ID;Wholesale price;On sale;Discount amount;Discount percent;" & "Discount from;Discount to;Reference;Supplier reference;Supplier;Manufacturer;EAN13;UPC;Ecotax;Width;Height;Depth;Weight;Quantity;" & "Minimal quantity;Visibility;Additional shipping cost;Unity;Unit price;Short description;Description;Tags;Meta title;Meta keywords;Meta description;" & "URL rewritten;Text when in stock;Text when backorder allowed;Available for order;Product available date;Product creation date;Show price;" & "Image URLs;Delete existing images;Feature;Available online only;Condition;Customizable;Uploadable files;Text fields;Out of stock;ID / Name of shop;" & "Advanced stock management;Depends On Stock;Warehouse"
        Dim nItem As Integer = 0
        Dim nombre_archCSV As String
        Dim sw As StreamWriter

        ' The name must end in two digits, because the rollover step parses the last two
        ' characters as a number and increments them.
        nombre_archCSV = "productos01"
        sw = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & nombre_archCSV & ".csv")
        ImportarDatos.Cursor = Cursors.WaitCursor

        sw.WriteLine(cabecera)

        'Vemos cada producto del albarán vinculado con PRODUCTOS-TIENDA
        Productos = DATOS_TABLA("SELECT PT.id AS ID_PT, PT.ean13 AS EAN13_PT, PT.cantidad AS CANTIDAD_PT, CAT.nombre AS NOMBRE_CAT, PT.nombre AS NOMBRE_PT, ALB.pvp AS PVP_ALB, P.referencia AS REF_P, " & "P.descripcion AS DESCRIP_P, P.etiquetas AS ETIQ_P FROM tpv_productos_tienda PT RIGHT JOIN tpv_albaranes ALB ON PT.ean13 = ALB.ean13 LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id " & "INNER JOIN tpv_productos P ON PT.id = P.id " & "WHERE ALB.albaran= '" & Replace(Replace(vAlb, "\", "\\"), "'", "''") & "' AND PT.cantidad > 0 ORDER BY PT.nombre")
        If Productos.Tables(0).Rows.Count > 0 Then
            For Each Producto In Productos.Tables(0).Rows()
                ImportarDatos.Etiquetar_Operacion("Generando excel de productos ... " & Producto.Item("NOMBRE_PT"))
                ' Both the taxed price and the wholesale price take PVP_ALB, and the tags are
                ' reused for keywords and meta description. The image URL is built from
                ' DominioTienda and the product's EAN13.
                Linea = Producto.Item("ID_PT") & ";" & "1" & ";" & _
                    Producto.Item("NOMBRE_PT") & ";" & _
                    Producto.Item("NOMBRE_CAT") & ";" & _
                    Producto.Item("PVP_ALB") & ";" & "1;" & Producto.Item("PVP_ALB") & ";" & "0;" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & _
                    Producto.Item("REF_P") & ";" & "" & ";" & "" & ";" & "" & ";" & _
                    Producto.Item("EAN13_PT") & ";" & "" & ";" & "0" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & _
                    Producto.Item("CANTIDAD_PT") & ";" & "1;" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & "<p>" & _
                    Producto.Item("NOMBRE_PT") & "</p>" & ";" & "<p>" & Producto.Item("DESCRIP_P") & "</p>" & ";" & Producto.Item("ETIQ_P") & ";" & Producto.Item("NOMBRE_PT") & ";" & Producto.Item("ETIQ_P") & ";" & Producto.Item("ETIQ_P") & ";" & "" & ";" & _
                                    "En stock" & ";" & "Pedido disponible" & ";" & "1" & ";" & "" & ";" & "" & ";" & "1" & ";" & DominioTienda & "/imagenes/" & Producto.Item("EAN13_PT") & ".jpg" & ";" & "0" & ";" & "" & ";" & "0" & ";" & "new" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & _
                                    "0" & ";" & "0" & ";" & "0" & ";" & "0"
                sw.WriteLine(Linea)
                nItem = nItem + 1
                ' The counter is checked after the increment, so each file holds LineasCSV + 1
                ' data rows. With LineasCSV = 3, the fourth row is written, nItem becomes 4 > 3,
                ' and the next row goes to a new file. If the last row triggers a rollover, the
                ' new file is left with only its header.
                If nItem > LineasCSV Then
                    sw.Close()
                    sw = Nothing
                    'incrementar fichero + 1
                    nombre_archCSV = Left(nombre_archCSV, Len(nombre_archCSV) - 2) & Format(Integer.Parse(Right(nombre_archCSV, 2)) + 1, "#00")
                    sw = New StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & nombre_archCSV & ".csv")
                    sw.WriteLine(cabecera)
                    nItem = 0
                End If

            Next
        End If
        ' Closing here flushes the last file, including one that holds only the header when no
        ' rows matched.
        sw.Close()
        sw = Nothing
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub
vberr:
        ' Any error is shown. The writer is still closed, so the partial file is released.
        MsgBox(Err.Description & " " & Err.Number)
        ' sw can be Nothing here if the error came between closing one file and opening the next.
        If sw IsNot Nothing Then sw.Close()
        sw = Nothing
        ImportarDatos.Cursor = Cursors.Default
    End Sub

    Public Sub CrearCSVMayoralCategorias()
        On Error GoTo vberr
        Dim categorias As DataSet
        Dim cat As Object

        ' Creamos instancia de Excel
        x_Excel = New Microsoft.Office.Interop.Excel.Application
        ' Excel is kept visible but minimized while the sheet is filled.
        x_Excel.Visible = True
        x_Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        'Creamos libro de trabajo
        x_Libro = x_Excel.Workbooks.Add()
        'Establecermos el puntero de la hoja
        x_Hoja = x_Libro.Worksheets(1)
        ImportarDatos.Cursor = Cursors.WaitCursor

        nFila = 1
        x_Hoja.Cells(nFila, 1) = "ID"
        x_Hoja.Cells(nFila, 2) = "Active"
        x_Hoja.Cells(nFila, 3) = "Name"
        x_Hoja.Cells(nFila, 4) = "Parent category"
        x_Hoja.Cells(nFila, 5) = "Root category"
        x_Hoja.Cells(nFila, 6) = "Description"
        x_Hoja.Cells(nFila, 7) = "Meta title"
        x_Hoja.Cells(nFila, 8) = "Meta keywords"
        x_Hoja.Cells(nFila, 9) = "Meta description"
        x_Hoja.Cells(nFila, 10) = "URL rewritten"
        x_Hoja.Cells(nFila, 11) = "Image URL"

        nFila = 2
        categorias = DATOS_TABLA("SELECT * FROM tpv_categorias ORDER BY nombre")
        If categorias.Tables(0).Rows.Count > 0 Then
            For Each cat In categorias.Tables(0).Rows()
                ImportarDatos.Etiquetar_Operacion("Generando excel de categorías ... " & cat.Item("nombre"))
                ' The ID is the sheet row plus one, so the first category, written on row 2, gets
                ' ID 3.
                x_Hoja.Cells(nFila, 1) = nFila + 1
                x_Hoja.Cells(nFila, 2) = 1
                x_Hoja.Cells(nFila, 3) = cat.Item("nombre")
                x_Hoja.Cells(nFila, 4) = ""
                x_Hoja.Cells(nFila, 5) = 0
                x_Hoja.Cells(nFila, 6) = "<p>" & cat.Item("nombre") & "</p>"
                x_Hoja.Cells(nFila, 7) = cat.Item("nombre")
                x_Hoja.Cells(nFila, 8) = cat.Item("nombre")
                x_Hoja.Cells(nFila, 9) = cat.Item("nombre")
                x_Hoja.Cells(nFila, 10) = ""
                x_Hoja.Cells(nFila, 11) = ""
                nFila = nFila + 1
            Next
        End If

        ' Only the active sheet is written to CSV, which here is the single sheet that was filled.
        x_Libro.SaveAs("C:\EvvoLin\LorroRex\Prestashop\categorias.csv", Microsoft.Office.Interop.Excel.XlFileFormat.xlCSV)

        ImportarDatos.Cursor = Cursors.Default

        ' Quit has to come before the references are released. Clearing the fields and forcing
        ' collection afterwards lets the Excel process end instead of lingering.
        x_Excel.Quit()
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub
vberr:
        MsgBox(Err.Description & " " & Err.Number)
        If x_Excel IsNot Nothing Then
            ' Alerts are turned off so that Quit does not stop on a prompt to save the unsaved
            ' workbook.
            x_Excel.DisplayAlerts = False
            x_Excel.Quit()
        End If
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default
    End Sub


End Module
