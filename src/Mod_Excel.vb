' Exports the rows of a ListView into a new, visible Excel workbook, with one routine per kind of
' listing. Every routine follows the same path: it starts Excel through COM Interop, writes a
' header in row 1, copies one ListView item per sheet row from row 3 on, and reports success in a
' message box. Each routine keeps the application, workbook, sheet and row counter in the shared
' module fields x_Excel, x_Libro, x_Hoja and nFila, and its Finally block hands x_Excel to
' CerrarCOM and then clears those fields. Because that state is shared, one export must finish
' before another starts. During the copy the Tickets cursor shows a wait cursor.
Partial Module Mod_Excel

    Dim nColumna As Integer

#Region "Exportar_Tickets"
    Public Sub Exportar_Tickets(ByVal Lv As ListView)
        Try
            ' Excel is made visible before any data is written, so the user watches the sheet fill
            ' and keeps the workbook open afterwards.
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            ' The wait cursor is reset both on the success path and in Finally, so a failed
            ' conversion never leaves it stuck.
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "Núm. ticket"
            x_Hoja.Cells(nFila, 2) = "Fecha"
            x_Hoja.Cells(nFila, 3) = "Hora"
            x_Hoja.Cells(nFila, 4) = "Vendedores"
            x_Hoja.Cells(nFila, 5) = "Cliente"
            x_Hoja.Cells(nFila, 6) = "Total"
            x_Hoja.Cells(nFila, 7) = "Efectivo"
            x_Hoja.Cells(nFila, 8) = "Tarjeta"
            x_Hoja.Cells(nFila, 9) = "Vale"
            x_Hoja.Cells(nFila, 10) = "Paypal"
            x_Hoja.Cells(nFila, 11) = "Tarj. tienda"
            x_Hoja.Cells(nFila, 12) = "Devolución"
            ' Data starts at row 3, leaving row 2 blank under the header, so sheet row = item
            ' index + 3 and the row shown in an error message maps back to item (nFila - 3).
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                ' SubItems(0) is never exported here. Columns 1 to 12 read SubItems(1) to
                ' SubItems(11), and column 2 and column 3 both come from SubItems(2).
                x_Hoja.Cells(nFila, 1) = Lv.Items.Item(I).SubItems(1).Text
                ' SubItems(2) holds a combined date and time. The first 8 characters become the
                ' date and the last 5 become the time, so "05/03/24 17:45" gives the date 05/03/24
                ' and the text "17:45". A different length or layout makes CDate throw, and the
                ' Catch reports that row.
                x_Hoja.Cells(nFila, 2) = CDate(Microsoft.VisualBasic.Left(Lv.Items.Item(I).SubItems(2).Text, 8))
                x_Hoja.Cells(nFila, 3) = Microsoft.VisualBasic.Right(Lv.Items.Item(I).SubItems(2).Text, 5)
                x_Hoja.Cells(nFila, 4) = Lv.Items.Item(I).SubItems(3).Text
                x_Hoja.Cells(nFila, 5) = Lv.Items.Item(I).SubItems(4).Text
                ' CDbl parses the amount text with the current culture. Text that is empty or not
                ' numeric throws and stops the export at this row, leaving the earlier rows on the
                ' visible sheet.
                x_Hoja.Cells(nFila, 6) = CDbl(Lv.Items.Item(I).SubItems(5).Text)
                x_Hoja.Cells(nFila, 7) = CDbl(Lv.Items.Item(I).SubItems(6).Text)
                x_Hoja.Cells(nFila, 8) = CDbl(Lv.Items.Item(I).SubItems(7).Text)
                x_Hoja.Cells(nFila, 9) = CDbl(Lv.Items.Item(I).SubItems(8).Text)
                x_Hoja.Cells(nFila, 10) = CDbl(Lv.Items.Item(I).SubItems(9).Text)
                x_Hoja.Cells(nFila, 11) = CDbl(Lv.Items.Item(I).SubItems(10).Text)
                x_Hoja.Cells(nFila, 12) = CDbl(Lv.Items.Item(I).SubItems(11).Text)
                nFila = nFila + 1
            Next
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            ' nFila is the sheet row being written when the conversion failed, not the ListView
            ' index.
            MessageBox.Show(ex.Message + " fila :" & nFila)
        Finally
            ' CerrarCOM receives the application before the shared references are cleared. Only
            ' after that are the fields set to Nothing, followed by a forced collection and
            ' ClearMemory.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Exportar_Alquilados"
    Public Sub Exportar_Alquilados(ByVal Lv As ListView)
        Try
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "Núm. ticket"
            x_Hoja.Cells(nFila, 2) = "Fecha alquiler"
            x_Hoja.Cells(nFila, 3) = "Hora alquiler"
            x_Hoja.Cells(nFila, 4) = "Hora devolución"
            x_Hoja.Cells(nFila, 5) = "Exceso"
            x_Hoja.Cells(nFila, 6) = "Producto"
            x_Hoja.Cells(nFila, 7) = "Cliente"
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                x_Hoja.Cells(nFila, 1) = Lv.Items.Item(I).SubItems(1).Text
                ' Here the date cell is all of SubItems(2). The two hour columns stay text, so
                ' Excel does not turn them into date or time values.
                x_Hoja.Cells(nFila, 2) = CDate(Lv.Items.Item(I).SubItems(2).Text)
                x_Hoja.Cells(nFila, 3) = Lv.Items.Item(I).SubItems(3).Text
                x_Hoja.Cells(nFila, 4) = Lv.Items.Item(I).SubItems(4).Text
                x_Hoja.Cells(nFila, 5) = Lv.Items.Item(I).SubItems(5).Text
                ' Column 6 joins two subitems as "product (detail)", for example SubItems(6) =
                ' "Bike" and SubItems(8) = "M" give "Bike (M)". SubItems(8) gets no column of its
                ' own.
                x_Hoja.Cells(nFila, 6) = Lv.Items.Item(I).SubItems(6).Text & " (" & Lv.Items.Item(I).SubItems(8).Text & ")"
                x_Hoja.Cells(nFila, 7) = Lv.Items.Item(I).SubItems(7).Text
                nFila = nFila + 1
            Next

            ' AutoFit runs after all rows are written, so column widths match the longest content,
            ' headers included.
            x_Hoja.Range("A:G").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Exportar_Pendientes"
    Public Sub Exportar_Pendientes(ByVal Lv As ListView)
        Try
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "Fecha"
            x_Hoja.Cells(nFila, 2) = "Hora"
            x_Hoja.Cells(nFila, 3) = "Cliente"
            x_Hoja.Cells(nFila, 4) = "Vendedores"
            x_Hoja.Cells(nFila, 5) = "Pendiente"
            x_Hoja.Cells(nFila, 6) = "Núm. ticket"
            x_Hoja.Cells(nFila, 7) = "Total ticket"
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                ' In this listing the date is in SubItems(1), not in SubItems(2) as in the ticket
                ' export, and it is converted whole.
                x_Hoja.Cells(nFila, 1) = CDate(Lv.Items.Item(I).SubItems(1).Text)
                x_Hoja.Cells(nFila, 2) = Lv.Items.Item(I).SubItems(2).Text
                x_Hoja.Cells(nFila, 3) = Lv.Items.Item(I).SubItems(3).Text
                ' SubItems(4) is skipped, so sheet columns 4 to 7 take SubItems(5) to SubItems(8).
                x_Hoja.Cells(nFila, 4) = Lv.Items.Item(I).SubItems(5).Text
                x_Hoja.Cells(nFila, 5) = CDbl(Lv.Items.Item(I).SubItems(6).Text)
                x_Hoja.Cells(nFila, 6) = Lv.Items.Item(I).SubItems(7).Text
                x_Hoja.Cells(nFila, 7) = CDbl(Lv.Items.Item(I).SubItems(8).Text)
                nFila = nFila + 1
            Next
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message + " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Exportar_Detalle"
    Public Sub Exportar_TicketsDetalle(ByVal Lv As ListView, Nombre As String)
        Try
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            ' In place of a header row, the caller's Nombre goes alone into A1 as a title, and the
            ' item rows are written below it from row 3.
            x_Hoja.Cells(nFila, 1) = Nombre
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                x_Hoja.Cells(nFila, 1) = Lv.Items.Item(I).SubItems(1).Text
                ' Only two values per item are exported: the text of SubItems(1) and the number
                ' parsed from SubItems(2). Any other subitems are ignored.
                x_Hoja.Cells(nFila, 2) = CDbl(Lv.Items.Item(I).SubItems(2).Text)
                nFila = nFila + 1
            Next
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message + " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Exportar_Vales"
    Public Sub Exportar_Vales(ByVal Lv As ListView)
        Try
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "Núm. vale"
            x_Hoja.Cells(nFila, 2) = "Fecha"
            x_Hoja.Cells(nFila, 3) = "Hora"
            x_Hoja.Cells(nFila, 4) = "Vendedores"
            x_Hoja.Cells(nFila, 5) = "Cliente"
            x_Hoja.Cells(nFila, 6) = "Total"
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                x_Hoja.Cells(nFila, 1) = Lv.Items.Item(I).SubItems(1).Text
                ' Same split as the ticket export: the first 8 characters of SubItems(2) give the
                ' date and the last 5 give the time.
                x_Hoja.Cells(nFila, 2) = CDate(Microsoft.VisualBasic.Left(Lv.Items.Item(I).SubItems(2).Text, 8))
                x_Hoja.Cells(nFila, 3) = Microsoft.VisualBasic.Right(Lv.Items.Item(I).SubItems(2).Text, 5)
                x_Hoja.Cells(nFila, 4) = Lv.Items.Item(I).SubItems(3).Text
                x_Hoja.Cells(nFila, 5) = Lv.Items.Item(I).SubItems(4).Text
                x_Hoja.Cells(nFila, 6) = CDbl(Lv.Items.Item(I).SubItems(5).Text)
                nFila = nFila + 1
            Next
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message + " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Exportar_TarjetasRegalo"
    Public Sub Exportar_TarjetasRegalo(ByVal Lv As ListView)
        Try
            x_Excel = New Microsoft.Office.Interop.Excel.Application()
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            ' Column A is set to text format before any code is written, so Excel stores codes
            ' literally and does not reinterpret them as numbers, which would drop leading zeros.
            x_Hoja.Range("A:A").NumberFormat = "@"
            ' Columns C and D show two decimals with thousand separators. The values stay numeric
            ' because CDbl converts them before they are stored.
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "Código"
            x_Hoja.Cells(nFila, 2) = "Fecha creación"
            x_Hoja.Cells(nFila, 3) = "Valor"
            x_Hoja.Cells(nFila, 4) = "Importe inicial"
            nFila = 3
            Dim I As Integer
            For I = 0 To Lv.Items.Count - 1
                ' This export reads the item's own Text as the code, unlike the other exports,
                ' which skip the first column.
                x_Hoja.Cells(nFila, 1) = Lv.Items(I).Text
                x_Hoja.Cells(nFila, 2) = CDate(Lv.Items(I).SubItems(1).Text)
                x_Hoja.Cells(nFila, 3) = CDbl(Lv.Items(I).SubItems(2).Text)
                x_Hoja.Cells(nFila, 4) = CDbl(Lv.Items(I).SubItems(3).Text)
                nFila = nFila + 1
            Next

            ' Widths are fitted over A:D after the number formats and data are in place, so they
            ' reflect the formatted display.
            x_Hoja.Range("A:D").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As System.OutOfMemoryException
        Catch ex As Exception
            ' On a conversion error, rows before nFila are already written and formatted. The
            ' workbook stays visible while the Finally block runs.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Module
