' Builds Excel worksheets through COM interop for three reports: cash movements copied from a
' ListView, and points usage and voluntary drawer openings read from database tables for a store
' and a date range. Each routine starts a visible Excel instance, writes a title block and a
' header row, then fills data rows while advancing the module-level row counter nFila. Its Finally
' block calls CerrarCOM, clears the COM fields and forces a garbage collection. All three routines
' share the Excel, workbook, sheet, row and dataset fields, so overlapping calls would overwrite
' each other's objects.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports Microsoft.Office.Interop

Module Mod_Excel
    Dim x_Excel As Excel.Application
    Dim x_Libro As Excel.Workbook
    Dim x_Hoja As Excel.Worksheet
    ''' <summary>
    ''' Holds the next sheet row to write; every error message appends it, pointing to the row being
    ''' written when the failure happened.
    ''' </summary>
    Dim nFila As Integer
    Dim losDatos As DataSet
    ''' <summary>
    ''' The ListView columns are read as date (item text), hour, reason and amount (subitems 1 to
    ''' 3); an amount that CDbl cannot convert raises an exception that the Catch blocks report.
    ''' </summary>
    Sub Exportar_MovimientosEfectivo(ByVal TiendaActiva As String, ByVal Lv As ListView)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            ' Layout: row 1 holds the title, row 2 the print date and row 4 the headers, and data
            ' starts at row 6, leaving rows 3 and 5 blank.
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "MOVIMIENTOS EFECTIVO DE " & TiendaActiva
            x_Hoja.Range("A1:D1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "Fecha impresión: " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A2:D2").Merge()
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Fecha"
            x_Hoja.Cells(nFila, 2) = "Hora"
            x_Hoja.Cells(nFila, 3) = "Motivo"
            x_Hoja.Cells(nFila, 4) = "Importe"
            x_Hoja.Cells(nFila, 5) = "Salidas"
            ' Column A is formatted as text, so the dates copied from the list keep their written
            ' form instead of being converted by Excel.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("E:E").NumberFormat = "###,###,##0.00"
            nFila += 2
            Dim Total As Double = 0
            Dim TotalSalidas As Double = 0
            ' Every amount adds to Total; negative amounts are also copied to column E and summed
            ' into TotalSalidas. For example, amounts 50 and -20 give Total 30 and TotalSalidas
            ' -20.
            For i = 0 To Lv.Items.Count - 1
                x_Hoja.Cells(nFila, 1) = Lv.Items(i).Text
                x_Hoja.Cells(nFila, 2) = Lv.Items(i).SubItems(1).Text
                x_Hoja.Cells(nFila, 3) = Lv.Items(i).SubItems(2).Text
                x_Hoja.Cells(nFila, 4) = CDbl(Lv.Items(i).SubItems(3).Text)
                Total += CDbl(Lv.Items(i).SubItems(3).Text)
                If CDbl(Lv.Items(i).SubItems(3).Text) < 0 Then
                    x_Hoja.Cells(nFila, 5) = CDbl(Lv.Items(i).SubItems(3).Text)
                    TotalSalidas += CDbl(Lv.Items(i).SubItems(3).Text)
                End If
                nFila += 1
            Next
            ' One blank row separates the data from the totals; with an empty list, both totals
            ' are 0 and land on row 7.
            nFila += 1
            x_Hoja.Cells(nFila, 4) = Total
            x_Hoja.Cells(nFila, 5) = TotalSalidas
            x_Hoja.Range("A:E").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default
            Dim Carpeta As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EvvoLin"
            ' The store name is uppercased in the file name, so a store "centro" saves as "CENTRO
            ' - MOVIMIENTOS.xlsx" in the EvvoLin folder under Documents.
            Dim Archivo As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EvvoLin\" & UCase(TiendaActiva) & " - MOVIMIENTOS.xlsx"
            If Not Directory.Exists(Carpeta) Then
                Directory.CreateDirectory(Carpeta)
            End If
            ' Any earlier export for the same store is deleted first, so SaveAs writes to a path
            ' that holds no file.
            If File.Exists(Archivo) Then
                File.Delete(Archivo)
            End If
            x_Libro.SaveAs(Archivo)
            MessageBox.Show("Creación de hoja excel concluida. Guardado en Documentos/EvvoLin", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Cerrar el libro, salir de Excel, y liberar los objetos COM que hemos usado.
            If x_Libro IsNot Nothing Then x_Libro.Close(False)
            If x_Excel IsNot Nothing Then x_Excel.Quit()
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            ' The COM fields are cleared before collecting, so the runtime can release its
            ' wrappers around the Excel objects.
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Only this report and the drawer openings report query the database; neither saves or quits,
    ''' so the workbook stays open in the visible Excel for the user.
    ''' </summary>
    Sub Exportar_UsoPuntos(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            nFila = 1
            x_Hoja.Cells(nFila, 1) = "USO DE PUNTOS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:H1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:H2").Merge()
            nFila += 2
            ' The two increments place the headers on row 6 and, after the next increment, data
            ' from row 8.
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Fecha"
            x_Hoja.Cells(nFila, 2) = "Hora"
            x_Hoja.Cells(nFila, 3) = "Cliente"
            x_Hoja.Cells(nFila, 4) = "Producto"
            x_Hoja.Cells(nFila, 5) = "Puntos"
            x_Hoja.Cells(nFila, 6) = "Vendedor"
            nFila += 2

            ' Backslashes and single quotes in the store name are doubled before it is placed in
            ' the SQL text; BETWEEN includes both end dates, and rows come newest first.
            losDatos = DATOS_TABLA("SELECT * FROM tpv_productos_puntos WHERE tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "'  ORDER BY Fecha DESC, Hora DESC")
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each item In losDatos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = item("fecha")
                    x_Hoja.Cells(nFila, 2) = item("hora")
                    ' Names are looked up by id once per row, so each data row costs two extra
                    ' lookups.
                    x_Hoja.Cells(nFila, 3) = NOMBRE_CLIENTE(item("idcli"), "")
                    x_Hoja.Cells(nFila, 4) = NOMBRE_PRODUCTO(item("idprod"))
                    x_Hoja.Cells(nFila, 5) = item("puntos")
                    x_Hoja.Cells(nFila, 6) = item("vendedor")
                    nFila += 1
                Next
            End If
            losDatos = Nothing
            x_Hoja.Range("A:F").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Liberar los objetos COM que hemos usado.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Lists only the date and hour of each recorded drawer opening, oldest first, in columns A and
    ''' B.
    ''' </summary>
    Sub Exportar_ApeturasCajon(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            nFila = 1
            x_Hoja.Cells(nFila, 1) = "APERTURAS DE CAJÓN VOLUNTARIAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:H1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:H2").Merge()
            nFila += 2
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Fecha"
            x_Hoja.Cells(nFila, 2) = "Hora"
            nFila += 2

            ' The same escaping and inclusive date range as the points query apply here.
            losDatos = DATOS_TABLA("SELECT * FROM tpv_contador_aperturas_cajon WHERE Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "'  ORDER BY Fecha, Hora")
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each item In losDatos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = item("fecha")
                    x_Hoja.Cells(nFila, 2) = item("hora")
                    nFila += 1
                Next
            End If
            losDatos = Nothing
            x_Hoja.Range("A:B").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Liberar los objetos COM que hemos usado.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Module
