' Exports every product with stock from tpv_productos_tienda to one or more CSV files by driving
' Excel, one product per row below a header written by CabeceraCSVProductos. Each row is filled
' from a clsProductos loaded by id, mixed with many fixed default values. After 1001 data rows the
' workbook is saved and replaced by a new one with a fresh header, and the file name's two-digit
' suffix is raised by one. The shared module fields x_Excel, x_Libro, x_Hoja and nFila carry the
' state, and Excel is released through CerrarCOM on both the normal and the error path.
Partial Module Mod_Excel
    Public Sub CrearCSVMayoralProductos()
        On Error GoTo EEH
        Dim n As Integer = 0
        Dim NombreFichero As String = "productos01"
        Dim producto As clsProductos
        x_Excel = New Microsoft.Office.Interop.Excel.Application
        x_Excel.Visible = True
        x_Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        x_Libro = x_Excel.Workbooks.Add
        x_Hoja = x_Libro.Worksheets(1)
        ' The wait cursor set here is put back to the default at the end of both the normal and
        ' the error path.
        ImportarDatos.Cursor = Cursors.WaitCursor
        ''''== Formateo de Columnas
        x_Hoja.Columns("M").numberformat = "@"
        x_Hoja.Columns("Q").numberformat = "@"
        ''''== grabar cabecera
        nFila = 1
        CabeceraCSVProductos(nFila, x_Hoja)
        nFila = 2
        ''''== grabar datos
        Dim ds As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_productos_tienda WHERE Cantidad>0 ORDER BY nombre")
        If ds.Tables(0).Rows.Count > 0 Then
            For Each row In ds.Tables(0).Rows
                ImportarDatos.Etiquetar_Operacion("Generando excel de productos ... " & row("Nombre"))
                ' The product is reloaded by id, so the row's own columns are used here only for
                ' the progress label.
                producto = New clsProductos("", row("id"), False)
                x_Hoja.Cells(nFila, 1) = producto.Id
                x_Hoja.Cells(nFila, 2) = 1
                x_Hoja.Cells(nFila, 3) = producto.Nombre
                x_Hoja.Cells(nFila, 4) = producto.Categoria
                x_Hoja.Cells(nFila, 5) = producto.Precio
                x_Hoja.Cells(nFila, 6) = 1
                x_Hoja.Cells(nFila, 7) = producto.Precio
                x_Hoja.Cells(nFila, 8) = 1
                x_Hoja.Cells(nFila, 9) = ""
                x_Hoja.Cells(nFila, 10) = ""
                x_Hoja.Cells(nFila, 11) = ""
                x_Hoja.Cells(nFila, 12) = ""
                x_Hoja.Cells(nFila, 13) = ""
                x_Hoja.Cells(nFila, 14) = ""
                x_Hoja.Cells(nFila, 15) = ""
                x_Hoja.Cells(nFila, 16) = ""
                x_Hoja.Cells(nFila, 17) = producto.EAN13
                x_Hoja.Cells(nFila, 18) = ""
                x_Hoja.Cells(nFila, 19) = 0
                x_Hoja.Cells(nFila, 20) = ""
                x_Hoja.Cells(nFila, 21) = ""
                x_Hoja.Cells(nFila, 22) = ""
                x_Hoja.Cells(nFila, 23) = ""
                x_Hoja.Cells(nFila, 24) = producto.Cantidad
                x_Hoja.Cells(nFila, 25) = 1
                x_Hoja.Cells(nFila, 26) = ""
                x_Hoja.Cells(nFila, 27) = ""
                x_Hoja.Cells(nFila, 28) = ""
                x_Hoja.Cells(nFila, 29) = ""
                x_Hoja.Cells(nFila, 30) = "<p>" & producto.Nombre & "</p>"
                x_Hoja.Cells(nFila, 31) = "<p>" & producto.Nombre & "</p>"
                x_Hoja.Cells(nFila, 32) = producto.Nombre
                x_Hoja.Cells(nFila, 33) = producto.Nombre
                x_Hoja.Cells(nFila, 34) = producto.Nombre
                x_Hoja.Cells(nFila, 35) = producto.Nombre                      '' tags
                x_Hoja.Cells(nFila, 36) = ""
                x_Hoja.Cells(nFila, 37) = "En stock"
                x_Hoja.Cells(nFila, 38) = "Pedido disponible"
                x_Hoja.Cells(nFila, 39) = 1
                x_Hoja.Cells(nFila, 40) = ""
                x_Hoja.Cells(nFila, 41) = ""
                x_Hoja.Cells(nFila, 42) = 1
                ' The image URL is built from DominioTienda and the EAN13, so the image file must
                ' be named after the barcode.
                x_Hoja.Cells(nFila, 43) = DominioTienda & "/imagenes/" & producto.EAN13 & ".jpg"
                x_Hoja.Cells(nFila, 44) = 0
                x_Hoja.Cells(nFila, 45) = ""
                x_Hoja.Cells(nFila, 46) = 0
                x_Hoja.Cells(nFila, 47) = "new"
                x_Hoja.Cells(nFila, 48) = 0
                x_Hoja.Cells(nFila, 49) = 0
                x_Hoja.Cells(nFila, 50) = 0
                x_Hoja.Cells(nFila, 51) = 0
                x_Hoja.Cells(nFila, 52) = 0
                x_Hoja.Cells(nFila, 53) = 0
                x_Hoja.Cells(nFila, 54) = 0
                x_Hoja.Cells(nFila, 55) = 0
                nFila += 1
                n += 1
                ' n counts the data rows in the current file. After the 1001st row n is 1001,
                ' which is above 1000, so each full file holds 1001 data rows plus the header.
                If n > 1000 Then
                    x_Libro.SaveAs("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv", Microsoft.Office.Interop.Excel.XlFileFormat.xlCSV)
                    x_Libro.Close()
                    x_Libro = Nothing
                    x_Hoja = Nothing
                    x_Libro = x_Excel.Workbooks.Add
                    x_Hoja = x_Libro.Worksheets(1)
                    nFila = 1
                    ''''== grabar cabecera
                    CabeceraCSVProductos(nFila, x_Hoja)
                    nFila = 2
                    ' The last two characters are read as a number and incremented, for example
                    ' "productos01" becomes "productos" plus Format(1 + 1, "#00"), which gives
                    ' "productos02".
                    NombreFichero = Left(NombreFichero, Len(NombreFichero) - 2) _
                                    & Format(Integer.Parse(Right(NombreFichero, 2)) + 1, "#00")
                    n = 0
                End If
            Next
        End If
        ' Saves the last workbook, which holds the rows written since the previous split.
        x_Libro.SaveAs("C:\EvvoLin\LorroRex\Prestashop\" & NombreFichero & ".csv", Microsoft.Office.Interop.Excel.XlFileFormat.xlCSV)
        Tickets.Cursor = Cursors.Default
        x_Excel.Quit()
        ' Excel is told to quit before its COM object is released and all references are cleared.
        ' GC.Collect then lets the runtime finalize any remaining wrappers.
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default
        Exit Sub
' Any error is reported with a message, and the cleanup below still runs.
EEH:    MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.OkOnly)
        ' Close(False) discards the unsaved workbook. Files already written at earlier splits stay
        ' on disk.
        If x_Libro IsNot Nothing Then x_Libro.Close(False)
        If x_Excel IsNot Nothing Then x_Excel.Quit()
        CerrarCOM(x_Excel)
        x_Libro = Nothing
        x_Hoja = Nothing
        x_Excel = Nothing
        GC.Collect()
        ClearMemory()
        ImportarDatos.Cursor = Cursors.Default
    End Sub
End Module
