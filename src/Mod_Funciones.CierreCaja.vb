' Prints the end-of-day cash closing ticket for one store and date, then optionally records the
' counted cash as a cash-in movement. Imprimir_CierreCaja reads the logo, header lines, closing
' counter and printer from clsParametros. It runs aggregate and detail queries through DATOS_TABLA
' over tickets, ticket lines, categories, vouchers and pending amounts. The results build up
' sales, returns, category, VAT and discount totals in local variables, which are then laid out in
' the ticket's header, item, total and detail sections. Each query filters on the store through
' TextoLiteralSQL and on the date through FechaMySQL.
Imports System.Data.Odbc
Imports System.Data.SqlClient

Partial Module Mod_Funciones

    ''' <summary>
    ''' Builds the whole report in one pass, and all accumulators start at their default zero. Any
    ''' exception from a query, the logo file or the printer goes to the Catch block, which ends the
    ''' routine before the cash-movement question is asked.
    ''' </summary>
    Public Sub Imprimir_CierreCaja(ByVal vFecha As Date, ByVal LaTienda As String)
        Dim tklCierre As New clsParametros
        Dim vTotalTef, vTotalTar, vTotalDev, vTotalPay As Double
        Dim nLinea As Integer
        Dim RsTemp, tbLineas As DataSet
        Dim vEfectivo As Double
        Dim vContador As Integer
        ' Category table: column 0 holds the name, column 1 the sold amount and column 2 the sold
        ' quantity, both kept as text and parsed on each update. Row 0 is a blank-named slot, and
        ' rows 1 to tlrR1 follow the category query's name order.
        Dim vCatTicket(,) As String
        Dim tlrR1, vPrimerTicket, vUltimoTicket, vNumerTickets, nVales As Integer
        Dim tlrRow As DataRow
        Dim tlrLinea As Object
        Dim vSumaEfectivo, vSumaTarjeta, vSumaPaypal, vSumaVales As Double
        Dim vTotalVales, vTotalPendiente, vTotalDescuento As Double
        Dim Ticket As New ticket
        ' VAT accumulators indexed by the line's TipoIVA, so TipoIVA must lie between 0 and 5;
        ' each index pairs with TxcIVA for the printed rate.
        Dim vTotIVA(5) As Double
        Dim vTotBase(5) As Double
        Dim vIva, vBase, vCantidad As Double
        Dim vNegativo As Boolean

        Try

            ' An empty logo path skips the image, and a missing file makes Image.FromFile throw
            ' into the Catch block.
            If tklCierre.logoTicket <> "" Then
                Ticket.HeaderImage = Image.FromFile(tklCierre.logoTicket)
            End If

            If Trim(tklCierre.Cabecera1) <> "" Then Ticket.AnadirLineaCabeza(tklCierre.Cabecera1)
            If Trim(tklCierre.Cabecera2) <> "" Then Ticket.AnadirLineaCabeza(tklCierre.Cabecera2)
            If Trim(tklCierre.Cabecera3) <> "" Then Ticket.AnadirLineaCabeza(tklCierre.Cabecera3)
            If Trim(tklCierre.Cabecera4) <> "" Then Ticket.AnadirLineaCabeza(tklCierre.Cabecera4)
            If Trim(tklCierre.Cabecera5) <> "" Then Ticket.AnadirLineaCabeza(tklCierre.Cabecera5)

            Ticket.AnadirLineaCabeza(" ")
            Ticket.AnadirLineaCabeza("CIERRE DE CAJA")
            Ticket.AnadirLineaCabeza(" ")

            Ticket.AnadirLineaCabeza("Tienda: " & LaTienda)
            Ticket.AnadirLineaCabeza("Fecha de cierre: " & vFecha)
            Ticket.AnadirLineaCabeza("Hora de impresión: " & Format$(Now, "HH:mm"))
            ' The counter is printed before it is advanced, and it is advanced before any query
            ' runs, so it still moves on if a later step fails.
            Ticket.AnadirLineaCabeza("Contador arqueos: " & tklCierre.ContadorArqueos)
            tklCierre.Aumentar_ContadorArqueos()

            Ticket.AnadirLineaCabeza(" ")

            Ticket.AnadirElemento("", "VENTAS POR VENDEDOR", "")
            Ticket.AnadirElemento("", "", "")

            ' Only sale tickets (Total above zero) with at least one non-zero payment are grouped
            ' per seller; returns are handled later in the detail loop.
            RsTemp = DATOS_TABLA("SELECT Vendedor, SUM(Efectivo) AS SumaEfectivo, SUM(Tarjeta) AS SumaTarjeta, " & _
                                 "SUM(Devolucion) AS SumaDevolucion, COUNT(Ticket) AS nTickets FROM tpv_tickets " & _
                                 "WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & "' AND Fecha= '" & FechaMySQL(vFecha) & "'" & _
                                 "AND Total>0 AND (Efectivo<>0 OR Tarjeta<>0 OR Vale<>0 OR Paypal<>0) GROUP BY Vendedor ORDER BY Vendedor")

            If RsTemp.Tables(0).Rows.Count > 0 Then
                For Each tlrRow In RsTemp.Tables(0).Rows
                    ' The amount column is cash minus change plus card. Vouchers and PayPal are
                    ' not included here, so this column need not match the totals block.
                    Ticket.AnadirElemento(tlrRow.Item("nTickets"), _
                                                  NOMBRE_VENDEDOR(tlrRow.Item("Vendedor")), _
                                                  Format(tlrRow.Item("SumaEfectivo") - tlrRow.Item("SumaDevolucion") + tlrRow.Item("SumaTarjeta"), Formato2mil))
                Next
            End If

            RsTemp = Nothing

            RsTemp = DATOS_TABLA("SELECT nombre FROM tpv_categorias ORDER BY nombre")
            If RsTemp.Tables(0).Rows.Count > 0 Then
                ' tlrR1 doubles as the upper bound for every later loop over vCatTicket. With no
                ' categories it keeps its default of 0, so those loops touch only row 0.
                tlrR1 = RsTemp.Tables(0).Rows.Count
                ReDim vCatTicket(tlrR1, 2)
                vCatTicket(0, 0) = ""
                vCatTicket(0, 1) = "0"
                vCatTicket(0, 2) = "0"

                nLinea = 1
                For Each tlrRow In RsTemp.Tables(0).Rows
                    vCatTicket(nLinea, 0) = tlrRow.Item("nombre")
                    vCatTicket(nLinea, 1) = "0"
                    vCatTicket(nLinea, 2) = "0"
                    nLinea = nLinea + 1
                Next
            Else
                ReDim vCatTicket(0, 2)
                vCatTicket(0, 0) = ""
                vCatTicket(0, 1) = "0"
                vCatTicket(0, 2) = "0"
            End If

            RsTemp = Nothing

            ' Full ticket rows for the day, with no Total filter: the loop below sends positive
            ' tickets to the sales sums and the rest, including zero totals, to the returns sums.
            RsTemp = DATOS_TABLA("SELECT * FROM tpv_tickets WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & _
                                 "' AND Fecha= '" & FechaMySQL(vFecha) & "'")

            If RsTemp.Tables(0).Rows.Count > 0 Then
                For Each tlrRow In RsTemp.Tables(0).Rows
                    If tlrRow.Item("Total") > 0 Then
                        If tlrRow.Item("Efectivo") <> 0 Then
                            ' A non-negative Devolucion is treated as change handed back and taken
                            ' off the cash. Example: Efectivo 20 and Devolucion 3.50 add 16.50,
                            ' while a negative Devolucion leaves the 20 untouched.
                            If tlrRow.Item("Devolucion") < 0 Then
                                vSumaEfectivo = vSumaEfectivo + tlrRow.Item("Efectivo")
                            Else
                                vSumaEfectivo = vSumaEfectivo + (tlrRow.Item("Efectivo") - tlrRow.Item("Devolucion"))
                            End If
                        End If
                        vSumaTarjeta = vSumaTarjeta + tlrRow.Item("Tarjeta")
                        vSumaVales = vSumaVales + tlrRow.Item("Vale")
                        vSumaPaypal = vSumaPaypal + tlrRow.Item("Paypal")

                        ' One extra query per sale ticket, matching lines by the ticket's
                        ' CodigoBarras within the same store and date.
                        tbLineas = DATOS_TABLA("SELECT TipoIVA, Cantidad, PrecioVenta, PVP, Descuento, " & _
                                               "Familia FROM tpv_tickets_lineas WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & _
                                               "' AND Fecha= '" & FechaMySQL(vFecha) & "' AND BarrasTicket= '" & _
                                               TextoLiteralSQL(tlrRow.Item("CodigoBarras")) & "' ORDER BY BarrasTicket")

                        If tbLineas.Tables(0).Rows.Count > 0 Then
                            For Each tlrLinea In tbLineas.Tables(0).Rows
                                ' Negative-quantity lines are never added to a category, but they
                                ' still count toward VAT and discounts below, with their sign
                                ' restored through vNegativo.
                                If tlrLinea("Cantidad") < 0 Then
                                    vNegativo = True
                                Else
                                    vNegativo = False
                                    ' Each line is compared with every row, including row 0. A
                                    ' category name that resolves to an empty string therefore
                                    ' lands in the blank row, and duplicate names would each
                                    ' collect the same line.
                                    If tlrLinea("PrecioVenta") > 0 Then
                                        'Introduciendo el dato en su correspondiente categoria
                                        For nLinea = 0 To tlrR1
                                            If vCatTicket(nLinea, 0) = NOMBRE_CATEGORIA(tlrLinea("Familia")) Then
                                                vCatTicket(nLinea, 1) = Double.Parse(vCatTicket(nLinea, 1)) + (tlrLinea("Cantidad") * tlrLinea("PrecioVenta"))
                                                vCatTicket(nLinea, 2) = Double.Parse(vCatTicket(nLinea, 2)) + tlrLinea("Cantidad")
                                            End If
                                        Next

                                    End If
                                End If

                                vCantidad = Math.Abs(tlrLinea("Cantidad"))

                                ' The base is taken out of the VAT-inclusive price and rounded to
                                ' two decimals through Formato2, and the VAT is whatever remains.
                                ' Example: price 12.10 at a 21 rate gives base 10.00 and VAT 2.10.
                                vBase = Format(tlrLinea("PrecioVenta") / (1 + (Mod_Variables.TxcIVA(tlrLinea("TipoIVA")) / 100)), Formato2)
                                vIva = tlrLinea("PrecioVenta") - vBase

                                ' vCantidad is the absolute quantity, so flipping both parts here
                                ' makes a line with quantity -2 subtract twice its base and VAT.
                                If vNegativo = True Then
                                    vBase = -vBase
                                    vIva = -vIva
                                End If

                                ' Each line's product is rounded before it is added, so the totals
                                ' are sums of rounded amounts.
                                vTotIVA(tlrLinea("TipoIVA")) += Format(vIva * vCantidad, Formato2)
                                vTotBase(tlrLinea("TipoIVA")) += Format(vBase * vCantidad, Formato2)

                                If tlrLinea("Descuento") <> 0 Then
                                    ' Without a list price, Descuento is read as a percentage of
                                    ' the selling price. With one, the discount is the gap between
                                    ' list and selling price. Example: PVP 10, PrecioVenta 8 and
                                    ' quantity 2 add 4.
                                    If tlrLinea("PVP") = 0 Then
                                        vTotalDescuento = vTotalDescuento + _
                                                            Format(tlrLinea("PrecioVenta") * (tlrLinea("Descuento") / 100) * vCantidad, Formato2)
                                    Else
                                        vTotalDescuento = vTotalDescuento + _
                                                            Format((tlrLinea("PVP") - tlrLinea("PrecioVenta")) * vCantidad, Formato2)
                                    End If
                                End If

                            Next
                        End If
                        tbLineas = Nothing
                    Else
                        ' Return sums are negative here and turned positive by the Math.Abs calls
                        ' after the loop.
                        vTotalDev = vTotalDev + tlrRow.Item("Total")
                        vTotalTef = vTotalTef + tlrRow.Item("Efectivo")
                        vTotalTar = vTotalTar + tlrRow.Item("Tarjeta")
                        vTotalPay = vTotalPay + tlrRow.Item("Paypal")
                    End If
                Next
            End If

            RsTemp = Nothing

            vTotalDev = Math.Abs(vTotalDev)
            vTotalTef = Math.Abs(vTotalTef)
            vTotalTar = Math.Abs(vTotalTar)
            vTotalPay = Math.Abs(vTotalPay)

            Ticket.AnadirElemento("", "", "")
            Ticket.AnadirElemento("", "VENTAS POR CATEGORIAS", "")
            Ticket.AnadirElemento("", "", "")

            ' Categories with a zero amount are skipped; the string-to-number comparison relies on
            ' implicit conversion of the stored text.
            For nLinea = 0 To tlrR1
                If vCatTicket(nLinea, 1) <> 0 Then
                    Ticket.AnadirElemento(vCatTicket(nLinea, 2), _
                                        vCatTicket(nLinea, 0), _
                                        Format(Double.Parse(vCatTicket(nLinea, 1)), Formato2mil))
                End If
            Next

            ' The count and the first and last numbers cover every ticket of the day, returns
            ' included. With no tickets the interval stays 0-0.
            RsTemp = DATOS_TABLA("SELECT COUNT(Ticket) AS nTickets, MIN(Ticket) AS MinTicket, MAX(Ticket) " & _
                                 "AS MaxTicket FROM tpv_tickets WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & _
                                 "' AND Fecha= '" & FechaMySQL(vFecha) & "'")

            If RsTemp.Tables(0).Rows.Count > 0 Then
                tlrRow = RsTemp.Tables(0).Rows(0)
                vNumerTickets = tlrRow.Item("nTickets")
                If vNumerTickets > 0 Then
                    vPrimerTicket = tlrRow.Item("MinTicket")
                    vUltimoTicket = tlrRow.Item("MaxTicket")
                End If
            End If

            RsTemp = Nothing

            ' Vouchers issued that day. Their original total is taken off the returns figure
            ' below, so returns settled by voucher do not appear as money refunded.
            RsTemp = DATOS_TABLA("SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & _
                   "' AND Fecha= '" & FechaMySQL(vFecha) & "'")

            If RsTemp.Tables(0).Rows.Count > 0 Then
                tlrRow = RsTemp.Tables(0).Rows(0)
                nVales = tlrRow.Item("nVales")
                If Not IsDBNull(tlrRow.Item("TotalVales")) Then
                    vTotalVales = tlrRow.Item("TotalVales")
                End If
            End If
            RsTemp = Nothing

            ' Example: returns of 50 and vouchers of 20 print DEVOLUCI. 30 and reduce the SUBTOTAL
            ' by 30.
            vTotalDev = vTotalDev - vTotalVales

            ' SUM gives DBNull when no pending rows exist, so the IsDBNull check leaves the total
            ' at zero.
            RsTemp = DATOS_TABLA("SELECT SUM(pendiente) as TotalPendiente FROM tpv_pendientes WHERE Tienda= '" & TextoLiteralSQL(LaTienda) & _
                  "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
            If RsTemp.Tables(0).Rows.Count > 0 Then
                tlrRow = RsTemp.Tables(0).Rows(0)
                If Not IsDBNull(tlrRow.Item("TotalPendiente")) Then
                    vTotalPendiente = tlrRow.Item("TotalPendiente")
                End If
            End If
            RsTemp = Nothing

            Ticket.AnadirTotal("", "")
            Ticket.AnadirTotal("DESGLOSE", "")
            Ticket.AnadirTotal("", "")

            If vTotalVales <> 0 Then
                Ticket.AnadirTotal("VALES", nVales)
                Ticket.AnadirTotal("", Format(vTotalVales, Formato2mil))
                Ticket.AnadirTotal("", "")
            End If

            Ticket.AnadirTotal("TICKETS", vNumerTickets)

            ' This amount is the day's takings in cash, card and PayPal only; vouchers used as
            ' payment are listed separately as P.VALES.
            Ticket.AnadirTotal("", Format(vSumaEfectivo + vSumaTarjeta + vSumaPaypal, Formato2mil))

            Ticket.AnadirTotal("INTERVALO", vPrimerTicket & "-" & vUltimoTicket)
            Ticket.AnadirTotal("", "")

            Ticket.AnadirTotal("EFECTIVO", Format(vSumaEfectivo, Formato2mil))
            ' vEfectivo is the amount recorded in the cash movement. Cash returned is taken off
            ' whether or not the returns are shown.
            vEfectivo = vSumaEfectivo - vTotalTef

            Ticket.AnadirTotal("TARJETA", Format(vSumaTarjeta, Formato2mil))
            If vSumaPaypal <> 0 Then Ticket.AnadirTotal("PAYPAL", Format(vSumaPaypal, Formato2mil))

            Ticket.AnadirTotal("", "")

            ' Comparing the formatted text with zero hides totals that only round to 0.00.
            If Format(vTotalDev, Formato2mil) <> 0 Then
                Ticket.AnadirTotal("DEVOLUCI.", Format(vTotalDev, Formato2mil))

                If vTotalTef > 0 Then
                    Ticket.AnadirTotal("EFECTIVO", Format(vTotalTef, Formato2mil))
                    Ticket.AnadirTotal("DIF.EFE.", Format(vSumaEfectivo - vTotalTef, Formato2mil))
                End If

                If vTotalTar > 0 Then
                    Ticket.AnadirTotal("TARJETA", Format(vTotalTar, Formato2mil))
                    Ticket.AnadirTotal("DIF.TAR.", Format(vSumaTarjeta - vTotalTar, Formato2mil))
                End If

                If vTotalPay > 0 Then
                    Ticket.AnadirTotal("PAYPAL", Format(vTotalPay, Formato2mil))
                    Ticket.AnadirTotal("DIF.PAY.", Format(vSumaPaypal - vTotalPay, Formato2mil))
                End If

                Ticket.AnadirTotal("", "")
                ' SUBTOTAL is the sum of cash, card and PayPal minus the returns figure after
                ' vouchers are taken off, not minus the per-method refunds listed above it.
                Ticket.AnadirTotal("SUBTOTAL", Format(vSumaEfectivo + vSumaTarjeta + vSumaPaypal - vTotalDev, Formato2mil))
                Ticket.AnadirTotal("", "")
            End If

            If Format(vTotalPendiente, Formato2mil) <> 0 Then
                Ticket.AnadirTotal("PENDIENTE", Format(vTotalPendiente, Formato2mil))
                Ticket.AnadirTotal("", "")
            End If

            If vSumaVales <> 0 Then
                Ticket.AnadirTotal("P.VALES", Format(vSumaVales, Formato2mil))
                Ticket.AnadirTotal("", "")
            End If

            If vTotalDescuento <> 0 Then Ticket.AnadirTotal("DESCUENTOS", Format(vTotalDescuento, Formato2mil))

            Ticket.AnadirTotal("", "")

            ' One detail row per VAT rate that has a non-zero base, in index order.
            For vContador = 0 To 5
                If vTotBase(vContador) <> 0 Then
                    Ticket.AnadirDetalle(TxcIVA(vContador) & "%", Format(vTotBase(vContador), Formato2mil), Format(vTotIVA(vContador), Formato2mil))
                End If
            Next

            ' The printer name comes from the same parameters object that supplied the header.
            Ticket.ImprimeCierreCaja(tklCierre.Impresora)

            If MessageBox.Show("¿Desea generar un movimiento de entrada de efectivo " & _
                               "correspondiente al arqueo de hoy?", "Generar movimiento", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                Windows.Forms.DialogResult.Yes Then

                ' Uses the shared dbCommand and stores vEfectivo, the cash after cash refunds. The
                ' reason text reads ContadorArqueos again after Aumentar_ContadorArqueos has run.
                ' Answering No leaves no record, and there is no other way to trigger this insert
                ' for the closing.
                dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha='" & FechaMySQL(vFecha) & _
                                                      "',Hora='" & Format(Now, "HH:mm") & _
                                                      "',Motivo='Arqueo nº " & tklCierre.ContadorArqueos & " del dia " & vFecha & " a las " & Format(Now, "HH:mm") & _
                                                      "',Importe=" & MySqlNumero(vEfectivo) & _
                                                      ",Tienda='" & TextoLiteralSQL(LaTienda) & "'"
                dbCommand.ExecuteNonQuery()

            End If

        Catch ex As Exception
            ' Errors are only shown to the user, and nothing already printed or inserted is
            ' undone.
            MsgBox(ex.Message)
        Finally
            tklCierre = Nothing
            Ticket = Nothing
            RsTemp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted literal
    ''' where the backslash acts as an escape character. Example: O'Neil\A becomes O''Neil\\A.
    ''' Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function TextoLiteralSQL(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("\", "\\").Replace("'", "''")
    End Function

End Module
