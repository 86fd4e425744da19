' Builds Excel worksheets through COM interop from database query results, one for the local
' product table and one for a PrestaShop product-text table. Both procedures work through the
' module-level fields x_Excel, x_Libro, x_Hoja, nFila and losDatos, so two exports must not run at
' the same time. Each one writes a title in row 1, headers in row 3 and data from row 5 on, then
' autofits the columns and shows a completion message. The Finally block always closes the COM
' objects, clears the references, forces a collection and resets the Tickets cursor, whether or
' not an error occurred.
Partial Module Mod_Excel

#Region "Exportar"

    ''' <summary>
    ''' Exports every row of tpv_productos into 18 columns, replacing the stored category and
    ''' supplier values with the results of NOMBRE_CATEGORIA and NOMBRE_PROVEEDOR.
    ''' </summary>
    Public Sub Exportar_Listado_Productos()
        Try
            ' creamos la instancia a excel
            x_Excel = New Microsoft.Office.Interop.Excel.Application
            ' hacemos visible la hoja excel
            x_Excel.Visible = True
            ' Worksheets is 1-based, so index 1 is the first sheet of the new workbook.
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)

            ' The wait cursor is reset both on success and in Finally, so an exception cannot
            ' leave it active.
            Tickets.Cursor = Cursors.WaitCursor

            'Note:
            'nFila = numero de fila a escribir y que siempre he de actualizar
            '     cada vez que escribo una fila
            nFila = 1

            ' primera fila titulo
            x_Hoja.Cells(nFila, 1) = "LISTADO DE PRODUCTOS " & "CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' Only A–L are merged, so the title spans 12 columns even though the headers reach
            ' column R.
            x_Hoja.Range("A1:L1").Merge()
            ' nFila goes from 1 to 3, which leaves row 2 blank before the header row.
            nFila += 2

            x_Hoja.Cells(nFila, 1) = "Nombre"
            x_Hoja.Cells(nFila, 2) = "Referencia"
            x_Hoja.Cells(nFila, 3) = "Código de barras"
            x_Hoja.Cells(nFila, 4) = "Categoría"
            x_Hoja.Cells(nFila, 5) = "Proveedor"
            x_Hoja.Cells(nFila, 6) = "Coste"
            x_Hoja.Cells(nFila, 7) = "PVP"
            x_Hoja.Cells(nFila, 8) = "Temporada"
            x_Hoja.Cells(nFila, 9) = "Puntos que acumula"
            x_Hoja.Cells(nFila, 10) = "Puntos para gratis"
            x_Hoja.Cells(nFila, 11) = "Id"
            x_Hoja.Cells(nFila, 12) = "Prestashop"
            x_Hoja.Cells(nFila, 13) = "Título"
            x_Hoja.Cells(nFila, 14) = "Descripción corta"
            x_Hoja.Cells(nFila, 15) = "Descripción"
            x_Hoja.Cells(nFila, 16) = "Meta título"
            x_Hoja.Cells(nFila, 17) = "Meta descripción"
            x_Hoja.Cells(nFila, 18) = "Palabras clave"

            ' Formats apply to whole columns before any data is written, so values placed later in
            ' A–C and H are stored as text and a barcode such as 0012345 keeps its leading zeros.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "@"
            ' Cost and price show two decimals with thousands grouping, so 1234.5 appears as
            ' 1,234.50 with the separators of the active locale.
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("G:G").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("H:H").NumberFormat = "@"
            x_Hoja.Range("I:I").NumberFormat = "###,###,##0"
            x_Hoja.Range("J:J").NumberFormat = "###,###,##0"

            ' nFila goes from 3 to 5, which leaves row 4 blank; data starts on row 5.
            nFila += 2
            ' preparamos los datos
            losDatos = DATOS_TABLA("SELECT * FROM tpv_productos ORDER BY nombre, referencia")
            ' volvemos a ver si hay datos
            If losDatos.Tables(0).Rows.Count > 0 Then
                ' Rows arrive ordered by nombre and then referencia, and each one fills the next
                ' sheet row.
                For Each row In losDatos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = row("nombre")
                    x_Hoja.Cells(nFila, 2) = row("referencia")
                    x_Hoja.Cells(nFila, 3) = row("ean13")
                    x_Hoja.Cells(nFila, 4) = NOMBRE_CATEGORIA(row("categoria"))
                    x_Hoja.Cells(nFila, 5) = NOMBRE_PROVEEDOR(row("proveedor"))
                    ' A cost or price that cannot be parsed raises an exception; the generic Catch
                    ' then shows it together with nFila, which points to the sheet row being
                    ' written.
                    x_Hoja.Cells(nFila, 6) = Double.Parse(row("coste"))
                    x_Hoja.Cells(nFila, 7) = Double.Parse(row("precio"))
                    x_Hoja.Cells(nFila, 8) = row("temporada")
                    x_Hoja.Cells(nFila, 9) = row("puntos")
                    x_Hoja.Cells(nFila, 10) = row("puntos_gratuito")
                    x_Hoja.Cells(nFila, 11) = row("id")
                    x_Hoja.Cells(nFila, 12) = row("prestashop")
                    x_Hoja.Cells(nFila, 13) = row("titulo")
                    x_Hoja.Cells(nFila, 14) = row("descripcion_corta")
                    x_Hoja.Cells(nFila, 15) = row("descripcion")
                    x_Hoja.Cells(nFila, 16) = row("meta_titulo")
                    x_Hoja.Cells(nFila, 17) = row("meta_descripcion")
                    x_Hoja.Cells(nFila, 18) = row("etiquetas")
                    nFila += 1
                Next
            End If
            ' nos quitamos los datos de encima
            losDatos = Nothing

            ' A–M covers only the first 13 of the 18 written columns.
            x_Hoja.Range("A:M").Columns.AutoFit()

            ' The cursor is reset before the modal message box so the user sees a normal pointer
            ' while it is open.
            Tickets.Cursor = Cursors.Default
            System.Windows.Forms.MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            ' tratamos la excepcion OutOfMemoryException
            System.Windows.Forms.MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            ' capturamos cualquier error
            System.Windows.Forms.MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' liberamos recursos
            CerrarCOM(x_Excel)
            ' References are cleared after CerrarCOM so that GC.Collect can reclaim the COM
            ' wrappers they held.
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ' limpiamos la memoria
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Exports every row of the PrestaShop table whose name is built from the PrefijoBDAPS prefix,
    ''' ordered by name, into six text columns with the same row layout.
    ''' </summary>
    Public Sub Exportar_Listado_Productos_Prestashop()
        Try
            ' creamos la instancia a excel
            x_Excel = New Microsoft.Office.Interop.Excel.Application
            ' hacemos visible la hoja excel
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            'Note:
            'nFila = numero de fila a escribir y que siempre he de actualizar
            '     cada vez que escribo una fila
            nFila = 1

            ' primera fila titulo
            x_Hoja.Cells(nFila, 1) = "LISTADO DE PRODUCTOS DE PRESTASHOP " & "CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' This uses the same A–L title merge as the product listing, although only six columns
            ' follow.
            x_Hoja.Range("A1:L1").Merge()
            nFila += 2

            x_Hoja.Cells(nFila, 1) = "Nombre"
            x_Hoja.Cells(nFila, 2) = "Descripción"
            x_Hoja.Cells(nFila, 3) = "Descripción corta"
            x_Hoja.Cells(nFila, 4) = "meta descripción"
            x_Hoja.Cells(nFila, 5) = "meta palabras clave"
            x_Hoja.Cells(nFila, 6) = "meta titulo"

            ' All six columns are text-formatted, so descriptions and keywords are stored as
            ' entered rather than reinterpreted as numbers or dates.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("E:E").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "@"

            ' nFila goes from 3 to 5, matching the other export's layout.
            nFila += 2
            ' preparamos los datos
            losDatos = DATOS_TABLA("SELECT * FROM " & PrefijoBDAPS & "_product_lang ORDER BY name")
            ' volvemos a ver si hay datos
            If losDatos.Tables(0).Rows.Count > 0 Then
                ' Each table row fills one sheet row, and nFila advances after all six cells are
                ' written.
                For Each row In losDatos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = row("name")
                    x_Hoja.Cells(nFila, 2) = row("description")
                    x_Hoja.Cells(nFila, 3) = row("description_short")
                    x_Hoja.Cells(nFila, 4) = row("meta_description")
                    x_Hoja.Cells(nFila, 5) = row("meta_keywords")
                    x_Hoja.Cells(nFila, 6) = row("meta_title")
                    nFila += 1
                Next
            End If
            ' nos quitamos los datos de encima
            losDatos = Nothing
            ' The autofit range matches exactly the six columns written.
            x_Hoja.Range("A:F").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            System.Windows.Forms.MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            ' tratamos la excepcion OutOfMemoryException
            System.Windows.Forms.MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            ' capturamos cualquier error
            System.Windows.Forms.MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' liberamos recursos
            CerrarCOM(x_Excel)
            ' This cleanup mirrors the first export: close COM, clear the references, collect,
            ' then release memory.
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ' limpiamos la memoria
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Module
