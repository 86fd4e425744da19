' Builds two Excel reports from the tpv_tickets rows of one store over a date range. The first
' counts tickets and sums their amounts for each hour of the day. The second lists each customer's
' tickets and adds a total per customer. Both methods use the module-level x_Excel, x_Libro,
' x_Hoja, nFila and losDatos. Each method opens a visible Excel instance, writes title rows 1–2
' and headers on row 4, and starts data on row 6. Its Finally block always releases the COM
' objects and restores the cursor, even after an error.
Imports Microsoft.Office.Interop

Partial Module Mod_Excel

    Public Sub Exportar_EstadisticaPorHora(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR HORAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:G1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:G2").Merge()

            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Hora"
            x_Hoja.Cells(nFila, 2) = "Nº tickets"
            x_Hoja.Cells(nFila, 3) = "Importe total"
            x_Hoja.Cells(nFila, 4) = "Importe medio"

            ' Column A is set to text, so the hour labels written later stay as strings.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "###,###,##0"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"

            ' nFila is now 6, which is the first data row and the start of the sort range used
            ' below.
            nFila += 2

            ' Index 0 to 23 is the hour of the day, so each array holds 24 slots: a ticket count
            ' and an amount sum for each hour.
            Dim ventaxhora(23) As Integer
            Dim ventaxTotal(23) As Double
            Dim laHora As Integer
            Dim i As Integer


            ' The store name has backslashes and single quotes doubled so it can sit inside the
            ' quoted SQL literal.
            losDatos = DATOS_TABLA("SELECT Hora, Total FROM tpv_tickets WHERE Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Hora")
            If losDatos.Tables(0).Rows.Count > 0 Then

                For Each Fila As Object In losDatos.Tables(0).Rows
                    ' The hour comes from the first two characters of Hora, so "09:15:00" gives 9.
                    ' A prefix that is not a number from 0 to 23 throws, and the generic handler
                    ' reports it with the current row.
                    laHora = CInt(Microsoft.VisualBasic.Left(Fila("Hora"), 2))
                    ventaxhora(laHora) += 1
                    ventaxTotal(laHora) += Fila("Total")
                Next
            End If
            losDatos = Nothing

            ' Only hours with at least one ticket get a row, so the average never divides by zero.
            ' For example, 3 tickets totalling 45.00 at hour 10 produce the row "10", 3, 45.00,
            ' 15.00.
            For i = 0 To 23
                If ventaxhora(i) > 0 Then
                    x_Hoja.Cells(nFila, 1) = Format(i, "#0")
                    x_Hoja.Cells(nFila, 2) = ventaxhora(i)
                    x_Hoja.Cells(nFila, 3) = ventaxTotal(i)
                    x_Hoja.Cells(nFila, 4) = ventaxTotal(i) / ventaxhora(i)
                    nFila += 1
                End If
            Next
            x_Hoja.Range("A:D").Columns.AutoFit()

            'ORDENAMOS POR IMPORTE TOTAL DESCENDENTE
            With x_Hoja.Sort
                .SortFields.Clear()
                ' The hour rows are written in hour order and then re-sorted by column C (total
                ' amount), largest first, from row 6 down to the last written row (nFila - 1).
                .SortFields.Add(x_Hoja.Range("C6"), Excel.XlSortOn.xlSortOnValues, Excel.XlSortOrder.xlDescending, Excel.XlSortDataOption.xlSortNormal)
                .SetRange(x_Hoja.Range("A6:D" & (nFila - 1)))
                .MatchCase = False
                .Header = Excel.XlYesNoGuess.xlNo
                .Orientation = Excel.XlSortOrientation.xlSortColumns
                .SortMethod = Excel.XlSortMethod.xlPinYin
                .Apply()
            End With

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' The Finally block runs on success and on error, so the Excel references are dropped
            ' and the wait cursor is reset in both cases.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

    Public Sub Exportar_EstadisticaPorCliente(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR CLIENTE DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:I1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:I2").Merge()

            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Ticket"
            x_Hoja.Cells(nFila, 2) = "Caja"
            x_Hoja.Cells(nFila, 3) = "Fecha"
            x_Hoja.Cells(nFila, 4) = "Hora"
            x_Hoja.Cells(nFila, 5) = "Vendedor"
            x_Hoja.Cells(nFila, 6) = "Total"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.00"

            ' Data starts on row 6, as in the hourly report.
            nFila += 2

            Dim nota As DataSet
            Dim nombre As String
            Dim elCliente As Object
            Dim fila As Object
            Dim total As Double
            Dim totalCliente As Double


            ' One row per distinct customer who has tickets in the range, ordered by customer.
            ' Each customer then gets its own block of rows.
            losDatos = DATOS_TABLA("SELECT DISTINCT(Cliente) FROM tpv_tickets WHERE Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Cliente")
            If losDatos.Tables(0).Rows.Count > 0 Then

                For Each elCliente In losDatos.Tables(0).Rows
                    totalCliente = 0
                    nombre = NOMBRE_CLIENTE(elCliente("Cliente"), "")
                    ' A customer with no name found, including a blank code, is labelled "Venta
                    ' mostrador".
                    If Trim(nombre) = "" Then nombre = "Venta mostrador"
                    ' The whole worksheet row of the customer header is shaded so each block
                    ' stands out.
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = Color.LightGray
                    x_Hoja.Cells(nFila, 1) = nombre
                    nFila += 1
                    ' A second query per customer fetches that customer's tickets, newest ticket
                    ' number first. Both values pass through TextoSQL before being embedded.
                    nota = DATOS_TABLA("SELECT * FROM tpv_tickets WHERE Tienda= '" & TextoSQL(TiendaActiva) & "' AND Cliente='" & TextoSQL(elCliente("Cliente").ToString) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Ticket DESC")
                    If nota.Tables(0).Rows.Count > 0 Then
                        For Each fila In nota.Tables(0).Rows
                            ' The amount is rebuilt from the payment columns rather than read from
                            ' Total. Cash counts only when positive, net of change. For example,
                            ' Tarjeta 10, Paypal 0, Efectivo 20 and Devolucion 5 give 10 + 0 + (20
                            ' − 5) = 25.
                            total = fila("Tarjeta") + fila("Paypal")
                            If fila("Efectivo") > 0 Then total += (fila("Efectivo") - fila("Devolucion"))
                            x_Hoja.Cells(nFila, 1) = fila("Ticket")
                            x_Hoja.Cells(nFila, 2) = fila("Caja")
                            x_Hoja.Cells(nFila, 3) = fila("Fecha")
                            x_Hoja.Cells(nFila, 4) = fila("Hora")
                            x_Hoja.Cells(nFila, 5) = NOMBRE_VENDEDOR(fila("Vendedor"))
                            x_Hoja.Cells(nFila, 6) = total
                            totalCliente += total
                            nFila += 1
                        Next
                    End If
                    ' One blank row is skipped before the summary line. The +2 afterwards leaves
                    ' one more blank row before the next customer's header.
                    nFila += 1
                    x_Hoja.Cells(nFila, 1) = nombre
                    x_Hoja.Cells(nFila, 5) = "Total:"
                    x_Hoja.Cells(nFila, 6) = totalCliente
                    nFila += 2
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
