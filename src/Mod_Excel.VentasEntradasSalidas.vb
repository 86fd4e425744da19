' Builds two Excel reports for one shop and date range through Office interop: a line-by-line
' sales listing and a staff entry/exit log. Each routine starts a visible Excel instance and
' writes a two-line title, a header row and column formats. It then runs a query through
' DATOS_TABLA and writes one sheet row per result row. Both routines reassign the same shared
' x_Excel, x_Libro, x_Hoja and nFila variables. In Finally, both release those variables and reset
' the Tickets form cursor, whether or not an error occurred.
Imports Microsoft.Office.Interop

Partial Module Mod_Excel

    ''' <summary>
    ''' The header lands on row 4 and data starts on row 6, with row 5 left blank, because nFila
    ''' rises by 2 twice from row 2.
    ''' </summary>
    Public Sub Exportar_ListadoVentas(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "LISTADO DE VENTAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:J1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:J2").Merge()

            'rango de columnas de datos
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Ticket"
            x_Hoja.Cells(nFila, 2) = "Caja"
            x_Hoja.Cells(nFila, 3) = "Fecha"
            x_Hoja.Cells(nFila, 4) = "Código barras"
            x_Hoja.Cells(nFila, 5) = "Id"
            x_Hoja.Cells(nFila, 6) = "Descripción"
            x_Hoja.Cells(nFila, 7) = "Referencia"
            x_Hoja.Cells(nFila, 8) = "Coste"
            x_Hoja.Cells(nFila, 9) = "IVA"
            x_Hoja.Cells(nFila, 10) = "Precio Venta"
            x_Hoja.Cells(nFila, 11) = "Cantidad"
            x_Hoja.Cells(nFila, 12) = "Vendedor"
            x_Hoja.Cells(nFila, 13) = "Total Venta"
            x_Hoja.Cells(nFila, 14) = "Total Devolución"
            x_Hoja.Cells(nFila, 15) = "Descuento"

            ' Text format keeps codes such as barcodes, descriptions and references as typed text
            ' instead of letting Excel turn them into numbers.
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "@"
            x_Hoja.Range("G:G").NumberFormat = "@"
            x_Hoja.Range("H:H").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("I:I").NumberFormat = "0.00%"
            x_Hoja.Range("J:J").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("K:K").NumberFormat = "###,###,##0"
            x_Hoja.Range("L:L").NumberFormat = "@"
            x_Hoja.Range("M:M").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("N:N").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("O:O").NumberFormat = "@"

            nFila += 2
            ' Backslashes and single quotes in the shop name are doubled before it goes into the
            ' quoted literal, and both dates pass through FechaMySQL for the inclusive BETWEEN.
            ' Ticket lines join their ticket header through BarrasTicket to get the hour and
            ' seller. Rows come newest date first, with each ticket's lines kept together in line
            ' order.
            Dim SQL As String = "SELECT TL.Ticket AS TicketTL, TL.Caja AS CajaTL, TL.Fecha AS FechaTL, TL.CodigoBarras AS CodigoBarrasTL, " _
            & "TL.Id AS IdTL, TL.Descripcion AS DescripcionTL, TL.Referencia AS ReferenciaTL, TL.Coste AS CosteTL, TL.TipoIVA AS TipoIVATL, TL.PrecioVenta AS PrecioVentaTL, TL.Cantidad AS CantidadTL, " _
            & "T.Hora AS HoraT, T.Vendedor AS VendedorT, TL.Descuento AS Dto, TL.PVP as PVPLINEA FROM tpv_tickets_lineas TL INNER JOIN tpv_tickets T ON TL.BarrasTicket = T.CodigoBarras WHERE TL.Tienda= '" _
            & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND TL.Fecha BETWEEN '" & FechaMySQL(fIni) _
            & "' AND '" & FechaMySQL(fFin) & "' ORDER BY TL.Fecha DESC, TL.BarrasTicket, TL.Linea"
            Dim Lector As DataSet = DATOS_TABLA(SQL)

            If Lector.Tables(0).Rows.Count > 0 Then
                For Each row As Object In Lector.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = row("TicketTL")
                    x_Hoja.Cells(nFila, 2) = row("CajaTL")
                    ' Date and ticket hour are joined into one text cell, so column C holds text
                    ' rather than an Excel date.
                    x_Hoja.Cells(nFila, 3) = row("FechaTL") & " (" & row("HoraT") & ")"
                    x_Hoja.Cells(nFila, 4) = row("CodigoBarrasTL")
                    x_Hoja.Cells(nFila, 5) = row("IdTL")
                    x_Hoja.Cells(nFila, 6) = row("DescripcionTL")
                    x_Hoja.Cells(nFila, 7) = row("ReferenciaTL")
                    x_Hoja.Cells(nFila, 8) = Double.Parse(row("CosteTL"))
                    x_Hoja.Cells(nFila, 9) = TxcIVA(row("TipoIVATL")) & "%"
                    x_Hoja.Cells(nFila, 10) = Double.Parse(row("PrecioVentaTL"))
                    x_Hoja.Cells(nFila, 11) = Double.Parse(row("CantidadTL"))
                    x_Hoja.Cells(nFila, 12) = NOMBRE_VENDEDOR(row("VendedorT"))
                    ' The sign of the quantity picks the total column. For example, 2 units at
                    ' 10.50 put 21 in Total Venta, and -1 unit puts -10.50 in Total Devolución. A
                    ' quantity of 0 also goes to Total Devolución, as 0.
                    If row("CantidadTL") > 0 Then
                        x_Hoja.Cells(nFila, 13) = Double.Parse(row("CantidadTL")) * Double.Parse(row("PrecioVentaTL"))
                    Else
                        x_Hoja.Cells(nFila, 14) = Double.Parse(row("CantidadTL")) * Double.Parse(row("PrecioVentaTL"))
                    End If
                    ' Only discounted lines get a note combining the percentage with the original
                    ' PVP formatted by Formato2; other lines leave column O empty.
                    If row("Dto") <> 0 Then x_Hoja.Cells(nFila, 15) = "Dto.: " & row("Dto") & "%    PVP original: " & Format(row("PVPLINEA"), Formato2)
                    nFila += 1
                Next
            End If

            nFila += 1
            Lector = Nothing
            x_Hoja.Range("A:O").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            ' nFila shows the sheet row being written when the failure happened.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Runs after success or error: the Excel application is passed to CerrarCOM, the
            ' shared references are cleared, and a garbage collection is forced so the interop
            ' wrappers can be released.
            CerrarCOM(x_Excel)
            x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same sheet layout as the sales listing, but with four columns and rows ordered by date,
    ''' hour, then minute.
    ''' </summary>
    Public Sub Exportar_EntradasSalidas(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "REGISTRO ENTRADAS Y SALIDAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:J1").Merge()
            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:J2").Merge()

            'rango de columnas de datos
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Nombre"
            x_Hoja.Cells(nFila, 2) = "Fecha"
            x_Hoja.Cells(nFila, 3) = "Hora"
            x_Hoja.Cells(nFila, 4) = "Tipo"

            x_Hoja.Range("A:A").NumberFormat = "@"
            ' Column B gets a date format because fecha is written as the raw value, unlike the
            ' text date in the sales listing.
            x_Hoja.Range("B:B").NumberFormat = "dd-mm-yyyy"
            x_Hoja.Range("C:C").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "@"

            nFila += 2
            ' The shop name is escaped the same way as in the sales query.
            Dim SQL As String = "SELECT nombre, hora, minuto, fecha, tipo FROM tpv_entradassalidas WHERE tienda= '" _
            & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND fecha BETWEEN '" & FechaMySQL(fIni) _
            & "' AND '" & FechaMySQL(fFin) & "' ORDER BY fecha, hora, minuto"
            Dim Lector As DataSet = DATOS_TABLA(SQL)

            If Lector.Tables(0).Rows.Count > 0 Then
                For Each row As Object In Lector.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = row("nombre")
                    x_Hoja.Cells(nFila, 2) = row("fecha")
                    ' Hour and minute are stored separately; "#00" pads each to two digits, so 9
                    ' and 5 give "09:05".
                    x_Hoja.Cells(nFila, 3) = Format(row("hora"), "#00") & ":" & Format(row("minuto"), "#00")
                    ' Any tipo other than "E" or "S" leaves the Tipo cell empty.
                    Select Case row("tipo")
                        Case "E" : x_Hoja.Cells(nFila, 4) = "ENTRADA"
                        Case "S" : x_Hoja.Cells(nFila, 4) = "SALIDA"
                    End Select
                    nFila += 1
                Next
            End If

            nFila += 1
            Lector = Nothing
            ' Autofit spans A to J, the same width as the merged title rows, although only A to D
            ' hold data.
            x_Hoja.Range("A:J").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' The cursor reset here also covers exits through either Catch block, since the one
            ' after the message box runs only on success.
            CerrarCOM(x_Excel)
            x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

End Module
