' Exports the tickets of one store between two dates to a new Excel workbook, with one row per
' ticket and bold subtotal rows wherever the day or month changes between consecutive rows. The
' sheet, the workbook, the Excel instance and the row pointer nFila are not local to the method,
' so any other routine that uses them shares them with this one. Rows come from DATOS_TABLA in
' query order, and each row feeds both the daily and the monthly accumulators. The workbook is
' saved to Documents\EvvoLin, and then Explorer opens on that folder. The Finally block always
' closes Excel and clears the shared references, even after an error.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel
Imports O_Excel = Microsoft.Office.Interop.Excel

Partial Module Mod_Excel

    ''' <summary>
    ''' fIni and fFin go into a SQL BETWEEN, so tickets dated on either end date are included.
    ''' </summary>
    Public Sub Exportar_Arqueo(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)

        Dim lNomFichero As String, lDirFichero As String
        ' Assigning Nothing to an Integer gives 0, and 0 serves as the "no previous row" marker,
        ' because a real day or month is never 0.
        Dim lDia As Integer = Nothing, lMes As Integer = Nothing
        ' Each Diario total is reset at every day break and each Mensual total at every month
        ' break; the card totals feed columns G to J according to the EsAMEX code.
        Dim lEfectivoDiario As Double = Nothing, lEfectivoMensual As Double = Nothing, lTarjetaDiario As Double = Nothing, lTarjetaMensual As Double = Nothing, lAMEXDiario As Double = Nothing, lAMEXMensual As Double = Nothing, lVisa1Diario As Double = Nothing, lVisa1Mensual As Double = Nothing, lVisa2Diario As Double = Nothing, lVisa2Mensual As Double = Nothing
        Dim cVisa2Diario As Double = Nothing, cVisa2Mensual As Double = Nothing

        Dim x As Object

        Try
            ' Excel is created and made visible so the user can watch the sheet fill.
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            ' nFila is the next row to write, and both error messages show it, so it points to the
            ' row that was being written when a failure happened.
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ARQUEO " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:E1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:E2").Merge()
            ' Adding two leaves row 3 blank and puts the column headers on row 4.
            nFila = nFila + 2
            x_Hoja.Cells(nFila, 2) = "Fecha"
            x_Hoja.Cells(nFila, 3) = "nº Ticket"
            x_Hoja.Cells(nFila, 4) = "Efectivo"
            x_Hoja.Cells(nFila, 5) = "VISA/MAST"
            x_Hoja.Cells(nFila, 6) = " "
            x_Hoja.Cells(nFila, 7) = "SABADELL VISA"
            x_Hoja.Cells(nFila, 8) = "SABADELL AMEX"
            x_Hoja.Cells(nFila, 9) = "CAIXABANK VISA"
            x_Hoja.Cells(nFila, 10) = "CAIXABANK AMEX"
            x_Hoja.Range(nFila & ":" & nFila).Font.Color = Color.Blue
            x_Hoja.Range(nFila & ":" & nFila).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            x_Hoja.Range("B:B").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

            ' Column A holds seller names, and the text format stops Excel from reinterpreting
            ' them as numbers or dates.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "dd-mm-yyyy"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("E:E").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("G:G").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("H:H").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("I:I").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("J:J").NumberFormat = "###,###,##0.00"

            ' Ticket rows start at row 6, leaving row 5 blank under the headers.
            nFila = nFila + 2

            ' Backslashes and single quotes in the store name are doubled before the name goes
            ' into the SQL literal. A subtotal is written wherever two consecutive rows differ, so
            ' the ORDER BY decides where the breaks fall.
            losDatos = DATOS_TABLA("SELECT * FROM tpv_tickets WHERE Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Ticket DESC, Fecha DESC, Hora DESC")

            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each x In losDatos.Tables(0).Rows

                    ' A daily subtotal is written when this row's day differs from the previous
                    ' row's day and a previous row exists. For example, with rows dated 15/03,
                    ' 15/03 and 14/03, the third row finds lDia = 15, which is not 14, so the
                    ' totals for the 15th are written here and reset, and one blank row is
                    ' skipped.
                    If Not lDia = CDate(x("Fecha")).Day And lDia <> Nothing Then
                        x_Hoja.Cells(nFila, 4) = lEfectivoDiario
                        x_Hoja.Cells(nFila, 5) = lTarjetaDiario
                        x_Hoja.Cells(nFila, 7) = lAMEXDiario
                        x_Hoja.Cells(nFila, 8) = lVisa1Diario
                        x_Hoja.Cells(nFila, 9) = lVisa2Diario
                        x_Hoja.Cells(nFila, 10) = cVisa2Diario
                        ' Column F holds card plus cash for the day, shown in gray.
                        x_Hoja.Cells(nFila, 6) = lTarjetaDiario + lEfectivoDiario
                        x_Hoja.Range("F" & nFila).Font.Color = Color.Gray
                        x_Hoja.Range(nFila & ":" & nFila).Font.Bold = True
                        lEfectivoDiario = 0
                        lTarjetaDiario = 0
                        lAMEXDiario = 0
                        lVisa1Diario = 0
                        lVisa2Diario = 0
                        cVisa2Diario = 0
                        nFila = nFila + 2
                    End If

                    ' The month check runs after the day check, so when the month changes the
                    ' daily subtotal comes first and the monthly subtotal follows two rows below
                    ' it.
                    If Not lMes = CDate(x("Fecha")).Month And lMes <> Nothing Then
                        x_Hoja.Cells(nFila, 4) = lEfectivoMensual
                        x_Hoja.Cells(nFila, 5) = lTarjetaMensual
                        x_Hoja.Cells(nFila, 7) = lAMEXMensual
                        x_Hoja.Cells(nFila, 8) = lVisa1Mensual
                        x_Hoja.Cells(nFila, 9) = lVisa2Mensual
                        x_Hoja.Cells(nFila, 10) = cVisa2Mensual
                        x_Hoja.Cells(nFila, 6) = lTarjetaMensual + lEfectivoMensual
                        x_Hoja.Range("F" & nFila).Font.Color = Color.Gray
                        x_Hoja.Range(nFila & ":" & nFila).Font.Bold = True
                        lEfectivoMensual = 0
                        lTarjetaMensual = 0
                        lAMEXMensual = 0
                        lVisa1Mensual = 0
                        lVisa2Mensual = 0
                        cVisa2Mensual = 0
                        nFila = nFila + 2
                    End If

                    x_Hoja.Cells(nFila, 1) = NOMBRE_VENDEDOR(x("Vendedor"))
                    x_Hoja.Range("A" & nFila).Font.Color = Color.Gray
                    x_Hoja.Cells(nFila, 2) = x("Fecha")
                    x_Hoja.Cells(nFila, 3) = x("Ticket")
                    ' Cash is shown net of Devolucion only when Efectivo is nonzero. For example,
                    ' Efectivo 50 and Devolucion 5.5 give 44.5, while Efectivo 0 shows 0 whatever
                    ' Devolucion holds.
                    If x("Efectivo") <> 0 Then
                        x_Hoja.Cells(nFila, 4) = Double.Parse(x("Efectivo")) - Double.Parse(x("Devolucion"))
                    Else
                        x_Hoja.Cells(nFila, 4) = 0
                    End If
                    ' Every ticket's Tarjeta amount is added to the VISA/MAST total, whatever its
                    ' EsAMEX code.
                    x_Hoja.Cells(nFila, 5) = Double.Parse(x("Tarjeta"))
                    lTarjetaDiario += Double.Parse(x("Tarjeta"))

                    lTarjetaMensual += Double.Parse(x("Tarjeta"))

                    ' EsAMEX codes 1 to 4 copy the card amount into one of columns G to J and into
                    ' its accumulators; any other value adds no breakdown.
                    Select Case x("EsAMEX")
                        Case 1
                            x_Hoja.Cells(nFila, 7) = Double.Parse(x("Tarjeta"))
                            lAMEXDiario += Double.Parse(x("Tarjeta"))
                            lAMEXMensual += Double.Parse(x("Tarjeta"))

                        Case 2
                            x_Hoja.Cells(nFila, 8) = Double.Parse(x("Tarjeta"))
                            lVisa1Diario += Double.Parse(x("Tarjeta"))
                            lVisa1Mensual += Double.Parse(x("Tarjeta"))

                        Case 3
                            x_Hoja.Cells(nFila, 9) = Double.Parse(x("Tarjeta"))
                            lVisa2Diario += Double.Parse(x("Tarjeta"))
                            lVisa2Mensual += Double.Parse(x("Tarjeta"))

                        Case 4
                            x_Hoja.Cells(nFila, 10) = Double.Parse(x("Tarjeta"))
                            cVisa2Diario += Double.Parse(x("Tarjeta"))
                            cVisa2Mensual += Double.Parse(x("Tarjeta"))

                    End Select

                    ' The accumulators use the same nonzero-Efectivo rule as the cell written
                    ' above, so the subtotals match the sum of the cash column.
                    If Not x("Efectivo") = 0 Then
                        lEfectivoDiario += (Double.Parse(x("Efectivo")) - Double.Parse(x("Devolucion")))
                    End If
                    If Not x("Efectivo") = 0 Then
                        lEfectivoMensual += (Double.Parse(x("Efectivo")) - Double.Parse(x("Devolucion")))
                    End If

                    ' The day and month are stored for comparison with the next row.
                    lDia = CDate(x("Fecha")).Day
                    lMes = CDate(x("Fecha")).Month
                    nFila = nFila + 1

                Next
                ' After the loop, the last day and the last month are still open, so both are
                ' written here; unlike the breaks inside the loop, they go on consecutive rows
                ' with no blank row between them.
                x_Hoja.Cells(nFila, 4) = lEfectivoDiario
                x_Hoja.Cells(nFila, 5) = lTarjetaDiario
                x_Hoja.Cells(nFila, 7) = lAMEXDiario
                x_Hoja.Cells(nFila, 8) = lVisa1Diario
                x_Hoja.Cells(nFila, 9) = lVisa2Diario
                x_Hoja.Cells(nFila, 10) = cVisa2Diario
                x_Hoja.Cells(nFila, 6) = lTarjetaDiario + lEfectivoDiario
                x_Hoja.Range("F" & nFila).Font.Color = Color.Gray
                x_Hoja.Range(nFila & ":" & nFila).Font.Bold = True
                nFila = nFila + 1
                x_Hoja.Cells(nFila, 4) = lEfectivoMensual
                x_Hoja.Cells(nFila, 5) = lTarjetaMensual
                x_Hoja.Cells(nFila, 7) = lAMEXMensual
                x_Hoja.Cells(nFila, 8) = lVisa1Mensual
                x_Hoja.Cells(nFila, 9) = lVisa2Mensual
                x_Hoja.Cells(nFila, 10) = cVisa2Mensual
                x_Hoja.Cells(nFila, 6) = lTarjetaMensual + lEfectivoMensual
                x_Hoja.Range("F" & nFila).Font.Color = Color.Gray
                x_Hoja.Range(nFila & ":" & nFila).Font.Bold = True

                ' Only column A is widened, because it holds seller names.
                x_Hoja.Columns("A:A").columnwidth = 20
            End If

            losDatos = Nothing

            Tickets.Cursor = Cursors.Default

            ' The folder is created on first use; an existing file with the same name is deleted
            ' so that SaveAs writes to a free path.
            lDirFichero = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EvvoLin"
            lNomFichero = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EvvoLin\" & UCase(TiendaActiva) & " - ARQUEO.xlsx"
            If Not IO.Directory.Exists(lDirFichero) Then
                IO.Directory.CreateDirectory(lDirFichero)
            End If

            If IO.File.Exists(lNomFichero) Then
                IO.File.Delete(lNomFichero)
            End If

            x_Libro.SaveAs(lNomFichero)
            MessageBox.Show("Creación de hoja excel concluida. Guardado en Documentos/EvvoLin", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Process.Start("explorer.exe", lDirFichero)

        Catch ex As OutOfMemoryException
            ' Both handlers report the message and the current row, and nothing is saved because
            ' SaveAs is skipped.
            MessageBox.Show("" & ex.Message & " fila :" & CStr(nFila))

        Catch ex As Exception
            MessageBox.Show("" & ex.Message & " fila :" & CStr(nFila))

        Finally
            ' The workbook is closed without saving, because SaveAs has already run on success;
            ' Excel is then quit and passed to CerrarCOM, and the shared references are cleared.
            If x_Libro IsNot Nothing Then
                x_Libro.Close(False)
            End If
            If x_Excel IsNot Nothing Then
                x_Excel.Quit()
                CerrarCOM(x_Excel)
            End If
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing

            ' Forcing a collection after the references are cleared lets the COM wrappers be
            ' finalized.
            GC.Collect()
            ClearMemory()

            ' The cursor is reset here as well, so an exception does not leave the wait cursor
            ' showing.
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Module
