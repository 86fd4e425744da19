' Builds the end-of-day summary for one shop and date from the stored tickets and writes it as a
' row of tpv_diarios. Informe_Diario reads each ticket and totals its payment columns. For each
' positive ticket it also reloads the ticket's lines and splits every sale price into base and tax
' per rate. Further aggregate queries then supply the ticket count and number range, the voucher
' totals and the pending amounts. Option Strict Off allows the late-bound ! access to line fields
' and the implicit conversion of Format's string results back to Double.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Data.Odbc
Partial Module Mod_Funciones

	''' <summary>
	''' If any step raises an error, including a database failure, the message is shown in a box and
	''' no daily row is inserted.
	''' </summary>
	Sub Informe_Diario(ByVal vFecha As Date, ByVal LaTienda As String)
		Dim TablaTickets As DataSet
		Dim Reg_Ticket As DataRow
		Dim Reg_Linea_Ticket As Object
        Dim TablaLineasTicket As DataSet
		Dim VentasEfectivoReales As Double ' considerar vales y devoluciones al sacar datos
		Dim VentasEfectivo As Double
        Dim VentasTarjetas As Double
        Dim VentasPaypal As Double
        Dim totalTickets As Double
		
		Dim TotalPVPTTKS As Double
		Dim TotalBaseTTKS As Double
        ' These arrays are indexed directly by each line's TipoIVA value, so only rates 0 to 5
        ' fit; any other value throws and ends the report in the Catch.
        Dim totalIVAGeneral(5) As Double
        Dim totalBaseGeneral(5) As Double

		Dim InstruccionSql As String

		Dim TCantidadTLSigno As Double
		Dim PVBaseTLSigno As Double
		Dim PVConIvaTLSigno As Double
        Dim ticketDevolucion As Boolean
        Dim totalDevoluciones As Double
        Dim totalDescuentos As Double
        Dim nTickets As Integer
        Dim MinTicket As Integer
        Dim MaxTicket As Integer
        Dim nVales As Integer
        Dim TotalVales As Double
        Dim TotalPendiente As Double

        Try
            InstruccionSql = "SELECT * FROM tpv_tickets WHERE Tienda= '" & EscaparValorSQL(LaTienda) & "' AND Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "'"

            TablaTickets = Mod_ADO_Utilidades.DATOS_TABLA(InstruccionSql)
            If TablaTickets.Tables(0).Rows.Count > 0 Then
                For Each Reg_Ticket In TablaTickets.Tables(0).Rows
                    ' A ticket with a positive total is a sale and is broken down by line. A
                    ' ticket with a zero or negative total is a return, and the Else branch only
                    ' sums its payment columns.
                    If Reg_Ticket("Total") > 0 Then
                        If Reg_Ticket("Efectivo") <> 0 Then
                            ' Devolucion is subtracted from the cash received, so a ticket paid
                            ' with 50 cash and a Devolucion of 7.50 counts 42.50. A negative
                            ' Devolucion leaves the cash figure as it is, and tickets with no cash
                            ' skip this step.
                            If Reg_Ticket("Devolucion") < 0 Then
                                VentasEfectivoReales += Reg_Ticket("Efectivo")
                            Else
                                VentasEfectivoReales += Reg_Ticket("Efectivo") - Reg_Ticket("Devolucion")
                            End If
                        End If
                        VentasTarjetas += Reg_Ticket("Tarjeta")
                        totalTickets += Reg_Ticket("Vale")
                        VentasPaypal += Reg_Ticket("Paypal")

                        ' RECUPERAR CADA TICKET
                        InstruccionSql = "SELECT TipoIVA, Cantidad, PrecioVenta, PVP, Descuento, Familia FROM tpv_tickets_lineas WHERE Tienda= '" & EscaparValorSQL(LaTienda) & "' AND Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "' AND BarrasTicket= '" & EscaparValorSQL(Reg_Ticket("CodigoBarras")) & "' ORDER BY BarrasTicket"

                        TablaLineasTicket = Mod_ADO_Utilidades.DATOS_TABLA(InstruccionSql)
                        If TablaLineasTicket.Tables(0).Rows.Count > 0 Then
                            For Each Reg_Linea_Ticket In TablaLineasTicket.Tables(0).Rows

                                ' A negative quantity marks the line as a return. The quantity is
                                ' then used as a magnitude, and the base and tax carry the sign
                                ' instead.
                                If Reg_Linea_Ticket!Cantidad < 0 Then
                                    ticketDevolucion = True
                                Else
                                    ticketDevolucion = False
                                End If

                                TCantidadTLSigno = Math.Abs(Reg_Linea_Ticket!Cantidad)
                                'NO MODIFICAR EL ORDEN DE LAS OPERACIONES
                                PVBaseTLSigno = Format(Reg_Linea_Ticket!PrecioVenta / (1 + TxcIVA(Reg_Linea_Ticket!TipoIVA) / 100), Formato2)
                                PVConIvaTLSigno = Reg_Linea_Ticket!PrecioVenta - PVBaseTLSigno
                                If ticketDevolucion Then
                                    PVBaseTLSigno = -PVBaseTLSigno
                                    PVConIvaTLSigno = -PVConIvaTLSigno
                                End If
                                ' Each line amount is rounded before it is added, so the per-rate
                                ' totals are sums of rounded line amounts.
                                totalIVAGeneral(Reg_Linea_Ticket!TipoIVA) += Format(PVConIvaTLSigno * TCantidadTLSigno, Formato2)
                                totalBaseGeneral(Reg_Linea_Ticket!TipoIVA) += Format(PVBaseTLSigno * TCantidadTLSigno, Formato2)

                                If Reg_Linea_Ticket!Descuento <> 0 Then
                                    ' Without a list price, the discount is a percentage of the
                                    ' sale price. Otherwise it is the gap between list and sale
                                    ' price: a PVP of 20, a PrecioVenta of 15 and a quantity of 2
                                    ' give 10.
                                    If Reg_Linea_Ticket!PVP = 0 Then
                                        totalDescuentos += Format(Reg_Linea_Ticket!PrecioVenta * (Reg_Linea_Ticket!Descuento / 100) * TCantidadTLSigno, Formato2)
                                    Else
                                        totalDescuentos += Format((Reg_Linea_Ticket!PVP - Reg_Linea_Ticket!PrecioVenta) * TCantidadTLSigno, Formato2)
                                    End If
                                End If

                            Next Reg_Linea_Ticket
                        End If
                        TablaLineasTicket = Nothing
                    Else
                        ' These return sums can be negative, so the absolute values taken after
                        ' the loop turn them into magnitudes.
                        totalDevoluciones += Reg_Ticket("Total")
                        VentasEfectivo += Reg_Ticket("Efectivo")
                        TotalPVPTTKS += Reg_Ticket("Tarjeta")
                        TotalBaseTTKS += Reg_Ticket("Paypal")
                    End If
                Next Reg_Ticket
            End If
            TablaTickets = Nothing
            totalDevoluciones = Math.Abs(totalDevoluciones)
            VentasEfectivo = Math.Abs(VentasEfectivo)
            TotalPVPTTKS = Math.Abs(TotalPVPTTKS)
            TotalBaseTTKS = Math.Abs(TotalBaseTTKS)

            ' The count and the first and last numbers come from every ticket of the day, returns
            ' included, independently of the loop above.
            InstruccionSql = "SELECT COUNT(Ticket) AS nTickets, MIN(Ticket) AS MinTicket, MAX(Ticket) AS MaxTicket FROM tpv_tickets WHERE Tienda= '" & EscaparValorSQL(LaTienda) & "' AND Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "'"

            TablaTickets = Mod_ADO_Utilidades.DATOS_TABLA(InstruccionSql)
            If TablaTickets.Tables(0).Rows.Count > 0 Then
                Reg_Ticket = TablaTickets.Tables(0).Rows(0)
                nTickets = Reg_Ticket("nTickets")
                ' MIN and MAX are NULL when no rows match, so they are read only when the count is
                ' positive.
                If nTickets > 0 Then
                    MinTicket = Reg_Ticket("MinTicket")
                    MaxTicket = Reg_Ticket("MaxTicket")
                End If
            End If
            TablaTickets = Nothing

            'Sacar Datos de la tabla vales de los vales impresos en el ticket de venta
            InstruccionSql = "SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= '" & EscaparValorSQL(LaTienda) & "' AND Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "'"

            TablaTickets = Mod_ADO_Utilidades.DATOS_TABLA(InstruccionSql)
            If TablaTickets.Tables(0).Rows.Count > 0 Then
                Reg_Ticket = TablaTickets.Tables(0).Rows(0)
                nVales = Reg_Ticket("nVales")
                ' SUM over no rows returns NULL, so TotalVales stays 0 on a day without vouchers.
                If Not IsDBNull(Reg_Ticket("TotalVales")) Then
                    TotalVales = Reg_Ticket("TotalVales")
                End If
            End If
            TablaTickets = Nothing

            totalDevoluciones -= TotalVales

            InstruccionSql = "SELECT SUM(pendiente) as TotalPendiente FROM tpv_pendientes WHERE Tienda= '" & EscaparValorSQL(LaTienda) & "' AND Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "'"


            TablaTickets = Mod_ADO_Utilidades.DATOS_TABLA(InstruccionSql)
            If TablaTickets.Tables(0).Rows.Count > 0 Then
                Reg_Ticket = TablaTickets.Tables(0).Rows(0)
                If Not IsDBNull(Reg_Ticket("TotalPendiente")) Then
                    TotalPendiente = Reg_Ticket("TotalPendiente")
                End If
            End If
            TablaTickets = Nothing

            ' A day with no tickets writes nothing. TotalVentasNetas adds all six per-rate bases,
            ' and the bases of return lines are already negative.
            If nTickets > 0 Then
                ' Voucher payments are not part of TotalVentas. The net figure is the sum of the
                ' per-rate bases of the sale lines.
                dbCommand.CommandText = "INSERT INTO tpv_diarios SET Fecha= '" & Mod_Inicial.FechaMySQL(vFecha) & "',Tienda= '" & EscaparValorSQL(LaTienda) & "',VentasEfectivo= " & MySqlNumero(VentasEfectivoReales) & ",VentasTarjetas= " & MySqlNumero(VentasTarjetas) & ",TotalVentas= " & MySqlNumero(VentasEfectivoReales + VentasTarjetas + VentasPaypal) & ",NTicketInicial= " & MinTicket & ",NTicketFinal= " & MaxTicket & ",NTickets= " & nTickets & ",TotalVentasNetas= " & MySqlNumero(totalBaseGeneral.Sum())
                ' dbCommand is shared, so its CommandText is overwritten here, and its connection
                ' must already be open for ExecuteNonQuery to succeed.
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        TablaTickets = Nothing
    End Try

End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull. Otherwise it doubles backslashes and then
    ''' single quotes so the value can sit inside a quoted MySQL literal, for example it's becomes
    ''' it''s.
    ''' </summary>
    Private Function EscaparValorSQL(ByVal Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
        Return CStr(Valor).Replace("\", "\\").Replace("'", "''")
    End Function

End Module
