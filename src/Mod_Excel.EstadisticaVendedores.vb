' Builds two Excel reports for one store and date range from ticket data, through Excel COM
' interop. Both routines share the module-level x_Excel, x_Libro, x_Hoja and the row cursor nFila.
' Each routine resets nFila to 1 and advances it as it writes rows. Their Finally blocks drop the
' COM references and restore the Tickets cursor. The first lists each ticket grouped by seller,
' with a total per seller, and does not save the workbook. The second sums sales per seller, adds
' variable pay, saves to Documents\EvvoLin and opens that folder.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Partial Module Mod_Excel

    ''' <summary>
    ''' Row layout: title on row 1, date range on row 2, headers on row 4, first seller on row 6.
    ''' Each seller gets a grey name row, one row per ticket, a blank row, a total row, then a blank
    ''' row before the next seller.
    ''' </summary>
    Public Sub Exportar_EstadisticaPorVendedor(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR VENDEDOR DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:I1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:I2").Merge()
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Ticket"
            x_Hoja.Cells(nFila, 2) = "Caja"
            x_Hoja.Cells(nFila, 3) = "Fecha"
            x_Hoja.Cells(nFila, 4) = "Hora"
            x_Hoja.Cells(nFila, 5) = "Cliente"
            x_Hoja.Cells(nFila, 6) = "Total"
            ' The format is set on the whole F column before any data is written, so every ticket
            ' and total amount shows two decimals.
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.00"
            nFila += 2
            ' Backslashes and single quotes are doubled so the name fits inside a quoted SQL
            ' literal. For example, O'Neil becomes O''Neil.
            Dim tiendaSql As String = Replace(Replace(TiendaActiva, "\", "\\"), "'", "''")
            ' BETWEEN includes both end dates. The list of distinct sellers drives the outer loop,
            ' so a seller with no tickets in the range gets no section.
            losDatos = DATOS_TABLA("SELECT DISTINCT(Vendedor) FROM tpv_tickets WHERE Tienda= '" & tiendaSql & "' AND Fecha BETWEEN '" & Mod_Inicial.FechaMySQL(fIni) & "' AND '" & Mod_Inicial.FechaMySQL(fFin) & "' ORDER BY Vendedor")
            If losDatos.Tables(0).Rows.Count > 0 Then
                Dim dr As Object
                Dim lote As DataSet
                Dim rw As Object
                Dim suma_vendedor, suma_ticket As Double

                For Each dr In losDatos.Tables(0).Rows
                    suma_vendedor = 0
                    x_Hoja.Cells(nFila, 1) = NOMBRE_VENDEDOR(dr("Vendedor"))
                    ' The range "n:n" is the whole sheet row, so the grey fill spans every column.
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = Color.LightGray

                    nFila += 1

                    ' Runs one query per seller, with tickets newest first.
                    lote = DATOS_TABLA("SELECT * FROM tpv_tickets WHERE Tienda= '" & tiendaSql & "' AND Vendedor='" & Replace(Replace(CStr(dr("Vendedor")), "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & Mod_Inicial.FechaMySQL(fIni) & "' AND '" & Mod_Inicial.FechaMySQL(fFin) & "' ORDER BY Ticket DESC")
                    If lote.Tables(0).Rows.Count > 0 Then
                        For Each rw In lote.Tables(0).Rows
                            ' Worked example: Tarjeta 10, Paypal 5, Efectivo 20, Devolucion 3
                            ' gives 32. If Efectivo is 0, Devolucion is not subtracted, so the
                            ' same row with no cash gives 15.
                            suma_ticket = rw("Tarjeta") + rw("Paypal")
                            If rw("Efectivo") > 0 Then suma_ticket += rw("Efectivo") - rw("Devolucion")
                            x_Hoja.Cells(nFila, 1) = rw("Ticket")
                            x_Hoja.Cells(nFila, 2) = rw("Caja")
                            x_Hoja.Cells(nFila, 3) = rw("Fecha")
                            x_Hoja.Cells(nFila, 4) = rw("Hora")
                            x_Hoja.Cells(nFila, 5) = NOMBRE_CLIENTE(rw("Cliente"), "")
                            x_Hoja.Cells(nFila, 6) = suma_ticket
                            suma_vendedor += suma_ticket
                            nFila += 1
                        Next
                    End If

                    ' Skipping one row leaves a blank line between the last ticket and the
                    ' seller's total row.
                    nFila += 1
                    x_Hoja.Cells(nFila, 1) = NOMBRE_VENDEDOR(dr("Vendedor"))
                    x_Hoja.Cells(nFila, 5) = "Total:"
                    x_Hoja.Cells(nFila, 6) = suma_vendedor
                    nFila += 2
                Next
            End If

            losDatos = Nothing
            x_Hoja.Range("A:I").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            ' Both handlers show the message with the row reached, which locates where writing
            ' stopped. Rows already written stay in the sheet.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Runs on success and on error, so the next export starts with fresh module-level
            ' references.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            System.GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sales per seller, each seller's percentage, and a fixed monthly amount that is paid only to
    ''' sellers who reach the store's monthly target.
    ''' </summary>
    Public Sub informe_Vendedores_Variables(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            Dim datos As DataSet
            Dim dr As DataRow
            Dim previo As Double
            Dim suma_total As Double
            Dim importe_mensual As Double

            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1

            x_Hoja.Cells(nFila, 1) = "INFORME DE VENTAS POR VENDEDOR DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:H1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:F2").Merge()
            nFila += 2

            Dim tiendaSql As String = Replace(Replace(TiendaActiva, "\", "\\"), "'", "''")
            ' The column read is named after the month of fIni only, even when fFin falls in a
            ' later month. MonthName follows the current culture, so the column names in
            ' tpv_tiendas must match that language.
            datos = DATOS_TABLA("SELECT " & LCase(MonthName(fIni.Month)) & ", variable FROM tpv_tiendas WHERE nombre= '" & tiendaSql & "'")
            If datos.Tables(0).Rows.Count > 0 Then
                dr = datos.Tables(0).Rows(0)
                ' dr(0) is the monthly target. It is stored in previo, and "variable" is the fixed
                ' amount stored in importe_mensual.
                x_Hoja.Cells(nFila, 1) = "PREVISIÓN MESUAL DE " & UCase(MonthName(fIni.Month)) & ": " & Format(dr(0), Formato2mil)
                x_Hoja.Range("A4:F4").Merge()
                importe_mensual = dr("variable")
                previo = dr(0)
            Else
                ' VB still runs Finally after Exit Sub. Because the references are already Nothing
                ' by then, the Close and Quit calls there are skipped.
                MessageBox.Show("Ha ocurrido un error. Operación cancelada", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CerrarCOM(x_Excel)
                x_Libro = Nothing
                x_Hoja = Nothing
                x_Excel = Nothing
                System.GC.Collect()
                ClearMemory()
                Tickets.Cursor = Cursors.Default
                Exit Sub
            End If

            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Vendedor"
            x_Hoja.Cells(nFila, 2) = "Ventas"
            x_Hoja.Cells(nFila, 3) = "% Variable"
            x_Hoja.Cells(nFila, 4) = "Importe Variable"
            x_Hoja.Cells(nFila, 5) = "Variable Fijo"
            x_Hoja.Cells(nFila, 6) = "Total Variable"

            x_Hoja.Range("B:B").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("E:E").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.00"

            nFila += 2
            ' This report sums the stored Total column, not the Tarjeta/Paypal/Efectivo
            ' calculation used by the per-ticket report.
            datos = DATOS_TABLA("SELECT SUM(Total) AS SUMATOTAL, Vendedor FROM tpv_tickets WHERE Tienda= '" & tiendaSql & "' AND Fecha BETWEEN '" & Mod_Inicial.FechaMySQL(fIni) & "' AND '" & Mod_Inicial.FechaMySQL(fFin) & "' GROUP BY Vendedor ORDER BY Vendedor")
            If datos.Tables(0).Rows.Count > 0 Then
                Dim v_porcentaje, v_importe As Double

                For Each dr In datos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = NOMBRE_VENDEDOR(dr("Vendedor"))
                    x_Hoja.Cells(nFila, 2) = dr("SUMATOTAL")

                    suma_total += dr("SUMATOTAL")

                    v_porcentaje = VARIABLE_VENDEDOR(dr("Vendedor"))
                    x_Hoja.Cells(nFila, 3) = v_porcentaje

                    ' Example: sales 5000, 2 percent, target 4000, fixed 100 gives an importe of
                    ' 100 and a total of 200. With sales of 3000, the importe is 60, the fixed
                    ' part is 0 and the total is 60. With 0 percent, all three columns are 0 even
                    ' when the target is met.
                    If v_porcentaje <> 0 Then
                        v_importe = (v_porcentaje / 100) * dr("SUMATOTAL")
                        x_Hoja.Cells(nFila, 4) = v_importe

                        ' The test is greater-or-equal, so sales exactly equal to the target still
                        ' earn the fixed amount.
                        If dr("SUMATOTAL") >= previo Then
                            x_Hoja.Cells(nFila, 5) = importe_mensual
                            x_Hoja.Cells(nFila, 6) = importe_mensual + v_importe
                        Else
                            x_Hoja.Cells(nFila, 5) = 0
                            x_Hoja.Cells(nFila, 6) = v_importe
                        End If
                    Else
                        x_Hoja.Cells(nFila, 4) = 0
                        x_Hoja.Cells(nFila, 5) = 0
                        x_Hoja.Cells(nFila, 6) = 0
                    End If
                    nFila += 1
                Next
            End If

            datos = Nothing
            nFila += 1
            ' The grand sales total goes in column B, one blank row below the last seller. It has
            ' no label.
            x_Hoja.Cells(nFila, 2) = suma_total
            x_Hoja.Range("A:F").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default

            Dim el_directorio, el_archivo As String
            el_directorio = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\EvvoLin"
            ' The file name is the store name in capitals, so each store overwrites its own
            ' previous report.
            el_archivo = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\EvvoLin\" + UCase(TiendaActiva) + " - VARIABLE.xlsx"
            If Directory.Exists(el_directorio) = False Then Directory.CreateDirectory(el_directorio)
            ' The old file is deleted first, so SaveAs never meets an existing file.
            If File.Exists(el_archivo) = True Then File.Delete(el_archivo)
            x_Libro.SaveAs(el_archivo)
            MessageBox.Show("Creación de hoja excel concluida. Guardado en la carpeta Documentos/EvvoLin", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Process.Start("explorer.exe", el_directorio)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' This routine saved its workbook, so it closes it without saving again and quits
            ' Excel. The per-ticket export does not do this.
            If x_Libro IsNot Nothing Then x_Libro.Close(False)
            If x_Excel IsNot Nothing Then x_Excel.Quit()
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            System.GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Module
