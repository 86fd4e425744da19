' Helper routines for the point-of-sale screens: making sure a local export folder exists, forcing
' a price to end in ,99, spotting duplicate-key ODBC errors, printing sale and gift receipts, and
' generating barcodes. Both print routines follow the same path. They load the ticket header with
' clsTickets, read its line numbers with DATOS_TABLA, load each line with clsTicketsLinea, and
' fill a ticket object's header, items, totals and footer before ImprimeTicket sends it to
' Parametro.Impresora. GenerarCodigoBarras keeps its last code for each format in a dictionary at
' module level, shared by every call. The folder and print routines catch errors and show them in
' a message box instead of passing them on.
Imports System.IO

Partial Module Mod_Funciones

    Friend Sub Carpeta_Prestashop()
        Try
            ' Dir with vbDirectory returns a non-empty name when the folder already exists, so
            ' creation is skipped. CreateDirectory also builds any missing parent folders in the
            ' path.
            If Dir("C:\EvvoLin\LorroRex\Prestashop", vbDirectory) <> "" Then Exit Sub
            My.Computer.FileSystem.CreateDirectory("C:\EvvoLin\LorroRex\Prestashop")
        Catch ex As Exception
            MsgBox(Err.Description)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' PVP is untyped, so any value Format and Math.Truncate accept can be passed. The result is
    ''' PVP unchanged when its formatted text already ends in 99.
    ''' </summary>
    Public Function Redondeara099(ByVal PVP) As Double

        Dim cenProductoFin As Double = PVP

        Dim PVPx As Integer
        Dim cenPVP99 As Double
        Dim aux As String

        aux = Format(PVP, Formato2).ToString

        ' The check is on the last two characters of the Formato2 text, so it depends on that
        ' format's decimal places.
        If Not Right(aux, 2) = "99" Then

            PVPx = Math.Truncate(PVP)
            ' The text PVPx & ",99" is turned into a Double using the current culture. With a
            ' comma decimal separator, 12.4 truncates to 12 and becomes 12.99. Truncation goes
            ' toward zero, so -3.5 becomes -3,99.
            cenPVP99 = PVPx & ",99"
            cenProductoFin = cenPVP99

        End If

        Return cenProductoFin


    End Function
    ''' <summary>
    ''' True when ex is an ODBC error with SQL state 23000, which MariaDB gives for a duplicate key.
    ''' </summary>
    Friend Function EsClaveDuplicada(ByVal ex As Exception) As Boolean
        ' Only the first entry of the Errors collection is inspected.
        Return TypeOf ex Is Odbc.OdbcException AndAlso CType(ex, Odbc.OdbcException).Errors(0).SQLState = "23000"
    End Function

    ''' <summary>
    ''' Prints the full sale receipt for the ticket whose barcode is nBarras: header, item lines
    ''' with prices, payment totals, a VAT breakdown, customer details with points, then the
    ''' configured footer lines.
    ''' </summary>
    Public Sub Imprimir_Ticket_Normal(ByVal nBarras As String)

        Dim Parametro As New clsParametros

        Dim TicketImp As New ticket

        Dim lTicket As New clsTickets(nBarras, False)

        Dim CntPagos As Integer

        Dim iva1 As Double

        Dim y As Integer

        Dim Vendedor As String

        Dim DtsLineas As DataSet

        Dim Linea As Object

        Dim lTicketLinea As clsTicketsLinea

        ' BaseIva and CuotaIva are indexed directly by each line's TipoIVA (0 to 5). They
        ' accumulate the net base and the tax amount per rate across all lines.
        Dim BaseIva(5) As Double

        Dim CuotaIva(5) As Double

        Dim lCliente As clsClientes

        Try

            ' CABECERA DEL TICKET

            If Not Parametro.logoTicket = "" Then TicketImp.HeaderImage = Image.FromFile(Parametro.logoTicket)

            If Not Trim(Parametro.Cabecera1) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera1)

            If Not Trim(Parametro.Cabecera2) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera2)

            If Not Trim(Parametro.Cabecera3) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera3)

            If Not Trim(Parametro.Cabecera4) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera4)

            If Not Trim(Parametro.Cabecera5) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera5)

            TicketImp.AnadirLineaCabeza(" ")

            TicketImp.AnadirLineaCabeza(lTicket.Fecha.ToShortDateString & " " & lTicket.Hora)

            ' A seller name of "." means no seller is shown. It also decides the second argument
            ' passed to ImprimeTicket at the end.
            Vendedor = NOMBRE_VENDEDOR(lTicket.Vendedor)

            ' Only the two language values add the ticket number and seller lines. Any other
            ' IdiomaTicket leaves them out of the header.
            Select Case IdiomaTicket

                Case "ESPAÑOL"

                    TicketImp.AnadirLineaCabeza("Factura Simplificada # " & lTicket.Ticket)

                    If Not (Vendedor = ".") Then TicketImp.AnadirLineaCabeza("Le atendió: " & Vendedor)


                Case "DEUTSCHLAND"

                    TicketImp.AnadirLineaCabeza("Vereinfachte Rechnung # " & lTicket.Ticket)

                    If Not (Vendedor = ".") Then TicketImp.AnadirLineaCabeza("Es bediente Sie: " & Vendedor)

            End Select

            ' Calcular número de pagos

            If Not lTicket.Efectivo = 0 Then CntPagos = CntPagos + 1

            If Not lTicket.Tarjeta = 0 Then CntPagos = CntPagos + 1

            If Not lTicket.Vale = 0 Then CntPagos = CntPagos + 1

            If Not lTicket.Paypal = 0 Then CntPagos = CntPagos + 1

            If Not lTicket.TarjetaTienda = 0 Then CntPagos = CntPagos + 1


            ' Leer las líneas del Ticket

            DtsLineas = DATOS_TABLA("select Linea FROM tpv_tickets_lineas WHERE BarrasTicket= '" & Replace(Replace(nBarras, "\", "\\"), "'", "''") & "' ORDER BY Linea")

            ' Backslashes and single quotes in nBarras are escaped before the barcode is placed in
            ' the SQL text. ORDER BY Linea keeps items in their sale order. With no rows, no items
            ' print and every VAT total stays zero.
            If DtsLineas.Tables(0).Rows.Count > 0 Then

                For Each Linea In DtsLineas.Tables(0).Rows

                    lTicketLinea = New clsTicketsLinea(nBarras, Linea(0), False)

                    ' A line with zero quantity and zero price is printed as text only, without
                    ' quantity or amount columns.
                    If lTicketLinea.Cantidad = 0 And lTicketLinea.PrecioVenta = 0 Then

                        TicketImp.AnadirElemento("", lTicketLinea.Descripcion, "")

                    Else

                        TicketImp.AnadirElemento(lTicketLinea.Cantidad, lTicketLinea.Descripcion, Format(lTicketLinea.PrecioVenta * lTicketLinea.Cantidad, Formato2mil))

                    End If

                    ' The net base is the gross amount divided by (1 + rate/100), rounded through
                    ' Formato2 and converted back to Double. The tax is gross minus that base, so
                    ' base plus tax equals the line's gross. Example: 12.10 at 21% gives base
                    ' 10.00 and tax 2.10.
                    iva1 = Format(lTicketLinea.PrecioVenta * lTicketLinea.Cantidad / (1 + TxcIVA(lTicketLinea.TipoIVA) / 100), Formato2)

                    CuotaIva(lTicketLinea.TipoIVA) += lTicketLinea.PrecioVenta * lTicketLinea.Cantidad - iva1

                    BaseIva(lTicketLinea.TipoIVA) += iva1

                    ' In Spanish the original PVP is printed beside the discount only when the
                    ' sale price is below it. German always prints the PVP.
                    If Not (lTicketLinea.Descuento = 0) Then

                        Select Case IdiomaTicket

                            Case "ESPAÑOL"

                                If lTicketLinea.PrecioVenta < lTicketLinea.PVP Then

                                    TicketImp.AnadirElemento("", "PVP: " & Format(lTicketLinea.PVP, Formato2) & " Dto: " & lTicketLinea.Descuento & " %", "")

                                Else

                                    TicketImp.AnadirElemento("", " Dto: " & lTicketLinea.Descuento & " %", "")
                                End If


                            Case "DEUTSCHLAND"

                                TicketImp.AnadirElemento("", "VerK.: " & Format(lTicketLinea.PVP, Formato2) & " Rabatt: " & lTicketLinea.Descuento & " %", "")


                        End Select

                    End If

                    lTicketLinea = Nothing

                Next

            End If

            Select Case IdiomaTicket

                Case "ESPAÑOL"

                    If Not lTicket.Efectivo = 0 Then

                        ' Cash is printed net of change. Paying a 17.50 total with 20 in cash
                        ' prints EFECTIVO 17.50, RECIBIDO 20.00 and CAMBIO 2.50.
                        TicketImp.AnadirTotal("EFECTIVO", Format(lTicket.Efectivo - lTicket.Devolucion, Formato2mil))

                    End If

                    If Not lTicket.Tarjeta = 0 Then

                        TicketImp.AnadirTotal("TARJETA", Format(lTicket.Tarjeta, Formato2mil))


                    End If

                    If Not lTicket.Vale = 0 Then

                        TicketImp.AnadirTotal("VALE", Format(lTicket.Vale, Formato2mil))

                    End If

                    If Not lTicket.Paypal = 0 Then

                        TicketImp.AnadirTotal("PAYPAL", Format(lTicket.Paypal, Formato2mil))

                    End If

                    If Not lTicket.TarjetaTienda = 0 Then

                        TicketImp.AnadirTotal("TARJ.TIEN.", Format(lTicket.TarjetaTienda, Formato2mil))

                    End If

                    TicketImp.AnadirTotal("TOTAL", Format(lTicket.Total, Formato2mil))

                    TicketImp.AnadirTotal("", "")

                    ' RECIBIDO adds every tender at its full amount, including cash before change
                    ' is taken off.
                    TicketImp.AnadirTotal("RECIBIDO", Format(lTicket.Efectivo + lTicket.Tarjeta + lTicket.Vale + lTicket.Paypal + lTicket.TarjetaTienda, Formato2mil))

                    TicketImp.AnadirTotal("CAMBIO", Format(lTicket.Devolucion, Formato2mil))

                    TicketImp.AnadirTotal("", "")

                Case "DEUTSCHLAND"

                    If Not lTicket.Efectivo = 0 Then

                        TicketImp.AnadirTotal("Bargeld", Format(lTicket.Efectivo - lTicket.Devolucion, Formato2mil))

                    End If

                    If Not lTicket.Tarjeta = 0 Then

                        TicketImp.AnadirTotal("Karte", Format(lTicket.Tarjeta, Formato2mil))

                    End If

                    If Not lTicket.Vale = 0 Then

                        TicketImp.AnadirTotal("Bon", Format(lTicket.Vale, Formato2mil))

                    End If

                    If Not lTicket.Paypal = 0 Then

                        TicketImp.AnadirTotal("PayPal", Format(lTicket.Paypal, Formato2mil))

                    End If

                    If Not lTicket.TarjetaTienda = 0 Then

                        TicketImp.AnadirTotal("Gutschein", Format(lTicket.TarjetaTienda, Formato2mil))

                    End If

                    TicketImp.AnadirTotal("Summe", Format(lTicket.Total, Formato2mil))

                    TicketImp.AnadirTotal("", "")

                    TicketImp.AnadirTotal("Ausgehän", Format(lTicket.Efectivo + lTicket.Tarjeta + lTicket.Vale + lTicket.Paypal + lTicket.TarjetaTienda, Formato2mil))

                    TicketImp.AnadirTotal("Rückgabe", Format(lTicket.Devolucion, Formato2mil))

                    TicketImp.AnadirTotal("", "")

            End Select

            ' DETALLE IVA

            TicketImp.AnadirTotal("", "")

            ' Only indexes 1 to 5 are printed, so amounts collected under TipoIVA 0 never appear.
            ' A rate is listed only when its tax amount is non-zero, so a 0% rate never shows even
            ' when it has a base.
            For y = 1 To 5

                If Not CuotaIva(y) = 0 Then

                    TicketImp.AnadirDetalle(TxcIVA(y) & "%", Format((BaseIva(y)), Formato2mil), Format((CuotaIva(y)), Formato2mil))

                End If

            Next

            'PIE

            If Not lTicket.Cliente = 0 Then

                ' The customer block is printed only when the ticket has a customer id and the
                ' loaded record has a Nombre.
                lCliente = New clsClientes(lTicket.Cliente, False)

                If Not IsNothing(lCliente.Nombre) Then

                    TicketImp.AnadeLineaAlPie(lCliente.Nombre)

                    TicketImp.AnadeLineaAlPie(lCliente.Direccion)

                    TicketImp.AnadeLineaAlPie(lCliente.CPostal & " " & lCliente.Poblacion)

                    TicketImp.AnadeLineaAlPie(lCliente.Provincia)

                    TicketImp.AnadeLineaAlPie(lCliente.Nif)

                    Dim aux As Double

                    ' A non-zero EurosPuntos on the customer overrides the global EurosPuntos
                    ' value. For example, 150 points at 0.02 prints as 3.00 €.
                    If lCliente.EurosPuntos = 0 Then

                        aux = EurosPuntos

                    Else

                        aux = lCliente.EurosPuntos

                    End If

                    Select Case IdiomaTicket

                        Case "ESPAÑOL"

                            TicketImp.AnadeLineaAlPie(lCliente.Puntos & " puntos acumulados. " & Format(lCliente.Puntos * aux, Formato2) & " €")

                        Case "DEUTSCHLAND"

                            TicketImp.AnadeLineaAlPie(lCliente.Puntos & " Angesammelte Punkte. " & Format(lCliente.Puntos * aux, Formato2) & " €")

                    End Select

                    TicketImp.AnadeLineaAlPie(" ")

                    lCliente = Nothing

                End If

            End If

            If Not Trim(Parametro.Pie1) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie1)

            If Not Trim(Parametro.Pie2) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie2)

            If Not Trim(Parametro.Pie3) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie3)

            If Not Trim(Parametro.Pie4) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie4)

            If Not Trim(Parametro.Pie5) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie5)

            If Not Trim(Parametro.Pie6) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie6)

            If Not Trim(Parametro.Pie7) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie7)

            If Not Trim(Parametro.Pie8) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie8)

            If Not Trim(Parametro.Pie9) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie9)

            If Not Trim(Parametro.Pie10) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie10)

            If Not Trim(Parametro.Pie11) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie11)

            If Not Trim(Parametro.Pie12) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie12)

            If Not Trim(Parametro.Pie13) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie13)

            If Not Trim(Parametro.Pie14) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie14)

            If Not Trim(Parametro.Pie15) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie15)

            If Not Trim(Parametro.Pie16) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie16)

            ' The second argument is the barcode only when a real seller name was found. Otherwise
            ' it is empty.
            If Vendedor = "." Then

                TicketImp.ImprimeTicket(Parametro.Impresora, "")

            Else

                TicketImp.ImprimeTicket(Parametro.Impresora, nBarras)

            End If

        Catch ex As Exception

            ' Any failure is shown in a message box and not rethrown, so a ticket may be left
            ' unprinted. Examples are an unreadable logo file, a failed query or a printer error.
            MsgBox(ex.Message)

        Finally
            Parametro = Nothing

            TicketImp = Nothing

            DtsLineas = Nothing

            lTicketLinea = Nothing

        End Try


    End Sub
    ''' <summary>
    ''' Prints a gift receipt for the ticket whose barcode is nBarras. It uses the same header,
    ''' footer and printer path as the sale receipt, but lists only quantities and descriptions,
    ''' with no prices, totals, VAT or customer data.
    ''' </summary>
    Public Sub Imprimir_Ticket_Regalo(ByVal nBarras As String)

        Dim Parametro As New clsParametros

        Dim TicketImp As New ticket

        Dim lTicket As New clsTickets(nBarras, False)

        Dim Vendedor As String

        Dim DtsLineas As DataSet

        Dim Linea As Object

        Dim lTicketLinea As clsTicketsLinea

        Dim BaseIva(5) As Double

        Dim CuotaIva(5) As Double

        Try

            ' CABECERA DEL TICKET

            If Not Parametro.logoTicket = "" Then TicketImp.HeaderImage = Image.FromFile(Parametro.logoTicket)

            If Not Trim(Parametro.Cabecera1) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera1)

            If Not Trim(Parametro.Cabecera2) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera2)

            If Not Trim(Parametro.Cabecera3) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera3)

            If Not Trim(Parametro.Cabecera4) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera4)

            If Not Trim(Parametro.Cabecera5) = "" Then TicketImp.AnadirLineaCabeza(Parametro.Cabecera5)

            TicketImp.AnadirLineaCabeza(" ")

            TicketImp.AnadirLineaCabeza(lTicket.Fecha.ToShortDateString & " " & lTicket.Hora)

            ' The header text here depends on IDMarca, not on IdiomaTicket, and the seller line is
            ' always in Spanish.
            If IDMarca = "PIP" Then

                TicketImp.AnadirLineaCabeza("Ticket # " & lTicket.Ticket)

            Else

                TicketImp.AnadirLineaCabeza("Factura Simplificada # " & lTicket.Ticket)

            End If

            Vendedor = NOMBRE_VENDEDOR(lTicket.Vendedor)

            If Not (Vendedor = ".") Then TicketImp.AnadirLineaCabeza("Le atendió: " & Vendedor)

            ' Leer las líneas del Ticket

            DtsLineas = DATOS_TABLA("select Linea FROM tpv_tickets_lineas WHERE BarrasTicket= '" & Replace(Replace(nBarras, "\", "\\"), "'", "''") & "' ORDER BY Linea")

            If DtsLineas.Tables(0).Rows.Count > 0 Then

                For Each Linea In DtsLineas.Tables(0).Rows

                    lTicketLinea = New clsTicketsLinea(nBarras, Linea(0), False)

                    ' The amount column is left empty for every line, including text-only lines
                    ' with zero quantity.
                    TicketImp.AnadirElemento(lTicketLinea.Cantidad, lTicketLinea.Descripcion, "")

                    lTicketLinea = Nothing

                Next

            End If

            If Not Trim(Parametro.Pie1) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie1)

            If Not Trim(Parametro.Pie2) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie2)

            If Not Trim(Parametro.Pie3) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie3)

            If Not Trim(Parametro.Pie4) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie4)

            If Not Trim(Parametro.Pie5) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie5)

            If Not Trim(Parametro.Pie6) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie6)

            If Not Trim(Parametro.Pie7) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie7)

            If Not Trim(Parametro.Pie8) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie8)

            If Not Trim(Parametro.Pie9) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie9)

            If Not Trim(Parametro.Pie10) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie10)

            If Not Trim(Parametro.Pie11) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie11)

            If Not Trim(Parametro.Pie12) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie12)

            If Not Trim(Parametro.Pie13) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie13)

            If Not Trim(Parametro.Pie14) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie14)

            If Not Trim(Parametro.Pie15) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie15)

            If Not Trim(Parametro.Pie16) = "" Then TicketImp.AnadeLineaAlPie(Parametro.Pie16)

            ' Same rule as the sale receipt: a "." seller passes an empty second argument to
            ' ImprimeTicket.
            If Vendedor = "." Then

                TicketImp.ImprimeTicket(Parametro.Impresora, "")

            Else

                TicketImp.ImprimeTicket(Parametro.Impresora, nBarras)

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            Parametro = Nothing

            TicketImp = Nothing

            DtsLineas = Nothing

            lTicketLinea = Nothing

        End Try


    End Sub

    ''' <summary>
    ''' Holds the last code handed out for each format string. It lives for the whole run and is
    ''' shared by every caller of GenerarCodigoBarras.
    ''' </summary>
    Private ReadOnly UltimosCodigosGenerados As New Dictionary(Of String, Long)

    ' A 13-digit barcode made from the clock in the given format, moved past the last code of that
    ' format given out, so that two codes made within one clock tick differ.
    Friend Function GenerarCodigoBarras(Optional formato As String = "yyMMddfffffff") As String
        ' With the default format, this gives six date digits followed by seven digits of the
        ' current second's fraction. A format whose output is not a whole number makes CLng throw,
        ' and the exception is not caught here.
        Dim Codigo As Long = CLng(Format(Now, formato))
        Dim Ultimo As Long
        ' If the clock gives a value no higher than the last code for this format, the code
        ' becomes the last one plus one. Example: last 1000000000500 and clock 1000000000500 give
        ' 1000000000501.
        If UltimosCodigosGenerados.TryGetValue(formato, Ultimo) AndAlso Codigo <= Ultimo Then Codigo = Ultimo + 1
        UltimosCodigosGenerados(formato) = Codigo
        ' Codes shorter than 13 digits are padded with leading zeros. Longer ones are printed in
        ' full, not cut.
        Return Format(Codigo, "0000000000000")
    End Function

End Module
