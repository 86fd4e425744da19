' Builds and prints a summarised end-of-day cash closing for one store and date, then optionally
' records the counted cash as a cash movement. Imprimir_CierreCajaResumido reads tpv_tickets row
' by row and queries each sale's lines to build per-VAT-type amounts and discounts. It then runs
' aggregate queries over tickets, vouchers and pending amounts before laying out the ticket. Every
' query goes through DatosTablaParametros, which uses the module-level dbCommand that the final
' INSERT also uses, so each use resets that command's text and parameters. Each result is fully
' loaded into a DataSet before it is read, which lets the per-ticket line query run inside the
' loop over tickets.
Partial Module Mod_Funciones

    ''' <summary>
    ''' Every step runs inside one Try. Any failure, such as a missing logo file or a VAT index out
    ''' of range, ends the routine with a message box, and nothing after the failing step is printed
    ''' or saved. The caller receives no exception and no result.
    ''' </summary>
    Public Sub Imprimir_CierreCajaResumido(vFecha As Date, LaTienda As String)

        Dim MiPar As New clsParametros

        Dim DatosTicket As DataSet
        Dim DatosLineas As DataSet
        Dim vRow As DataRow

        Dim I As Integer
        Dim HayLProrrata As Boolean

        Dim LaCaja(5) As Double
        Dim LaBase(5) As Double
        Dim MiTicket As New ticket
        Dim aBase As Double
        Dim MiIva As Double
        Dim MiCantidad As Double

        Dim NumTickets As Integer
        Dim NumVale As Integer
        Dim MinTicket As Integer
        Dim MaxTicket As Integer
        Dim TotalEfectivo As Double
        Dim TotalTarjeta As Double

        Dim TotalPayPal As Double
        Dim TotalVentaVales As Double
        Dim TotalVales As Double
        Dim TotalPendientes As Double
        Dim TotalDescuentos As Double

        Dim TotalDev As Double
        Dim TotalDevEfectivo As Double
        Dim TotalDevTarjeta As Double
        Dim TotalDevPayPal As Double


        Try

            If MiPar.logoTicket <> "" Then MiTicket.HeaderImage = Bitmap.FromFile(MiPar.logoTicket)
            If Trim(MiPar.Cabecera1) <> "" Then MiTicket.AnadirLineaCabeza(MiPar.Cabecera1)
            If Trim(MiPar.Cabecera2) <> "" Then MiTicket.AnadirLineaCabeza(MiPar.Cabecera2)
            If Trim(MiPar.Cabecera3) <> "" Then MiTicket.AnadirLineaCabeza(MiPar.Cabecera3)
            If Trim(MiPar.Cabecera4) <> "" Then MiTicket.AnadirLineaCabeza(MiPar.Cabecera4)
            If Trim(MiPar.Cabecera5) <> "" Then MiTicket.AnadirLineaCabeza(MiPar.Cabecera5)
            MiTicket.AnadirLineaCabeza(" ")
            MiTicket.AnadirLineaCabeza("CIERRE DE CAJA")
            MiTicket.AnadirLineaCabeza(" ")
            MiTicket.AnadirLineaCabeza("Tienda: " & LaTienda)
            MiTicket.AnadirLineaCabeza("Fecha de cierre: " & vFecha)
            MiTicket.AnadirLineaCabeza("Hora de impresión: " & Format(Now, "HH:mm"))
            MiTicket.AnadirLineaCabeza("Contador arqueos: " & MiPar.ContadorArqueos)
            ' The header line above reads the counter before it is increased, so this closing is
            ' printed with the value read there.
            MiPar.Aumentar_ContadorArqueos()


            ' Values are passed in the same order as the ? placeholders. The date goes through
            ' FechaMySQL in every query so each table is compared against the same form.
            DatosTicket = DatosTablaParametros("SELECT * FROM tpv_tickets WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If DatosTicket.Tables(0).Rows.Count > 0 Then
                For Each vRow In DatosTicket.Tables(0).Rows
                    ' Only tickets with a positive Total count as sales. Zero or negative totals
                    ' are summed in the Else branch as refunds and add nothing to the VAT
                    ' breakdown or the discounts.
                    If vRow("Total") > 0 Then
                        ' A non-negative Devolucion is taken off the cash, so Efectivo 50 with
                        ' Devolucion 7.5 adds 42.5. A negative Devolucion is ignored and the full
                        ' Efectivo is added.
                        If vRow("Efectivo") <> 0 Then
                            If vRow("Devolucion") < 0 Then
                                TotalEfectivo = TotalEfectivo + vRow("Efectivo")
                            Else
                                TotalEfectivo = TotalEfectivo + (vRow("Efectivo") - vRow("Devolucion"))
                            End If
                        End If
                        TotalTarjeta = TotalTarjeta + vRow("Tarjeta")
                        TotalVales = TotalVales + vRow("Vale")
                        TotalPayPal = TotalPayPal + vRow("Paypal")
                        DatosLineas = DatosTablaParametros("SELECT TipoIVA, Cantidad, PrecioVenta, PVP, Descuento, Familia FROM tpv_tickets_lineas WHERE Tienda= ? AND Fecha= ? AND BarrasTicket= ? ORDER BY BarrasTicket", LaTienda, FechaMySQL(vFecha), vRow("CodigoBarras"))
                        If DatosLineas.Tables(0).Rows.Count > 0 Then
                            For Each vRowLinea In DatosLineas.Tables(0).Rows
                                ' A negative quantity flips the sign of both VAT parts while
                                ' MiCantidad keeps the magnitude, so the line lowers the totals
                                ' instead of raising them.
                                If vRowLinea("Cantidad") < 0 Then
                                    HayLProrrata = True
                                Else
                                    HayLProrrata = False
                                End If
                                MiCantidad = Math.Abs(vRowLinea("Cantidad"))
                                ' MiIva holds the price without tax and aBase holds the tax part.
                                ' For example, a PrecioVenta of 121 with TxcIVA giving 21 yields
                                ' MiIva 100 and aBase 21.
                                MiIva = Format(vRowLinea("PrecioVenta") / (1 + TxcIVA(vRowLinea("TipoIVA")) / 100), Formato2)
                                aBase = vRowLinea("PrecioVenta") - MiIva
                                If HayLProrrata Then
                                    MiIva = -MiIva
                                    aBase = -aBase
                                End If
                                ' TipoIVA is used directly as the array index, so it must lie
                                ' between 0 and 5. LaCaja collects the tax part and LaBase the net
                                ' part: the example above with quantity 2 adds 42 and 200.
                                LaCaja(vRowLinea("TipoIVA")) = LaCaja(vRowLinea("TipoIVA")) + Format(aBase * MiCantidad, Formato2)
                                LaBase(vRowLinea("TipoIVA")) = LaBase(vRowLinea("TipoIVA")) + Format(MiIva * MiCantidad, Formato2)
                                ' Without a PVP, the discount is a percentage of PrecioVenta, so
                                ' 80 at 10% for 3 units gives 24. With a PVP, it is the gap to
                                ' PrecioVenta, so 100 against 80 for 2 units gives 40.
                                If vRowLinea("Descuento") <> 0 Then
                                    If vRowLinea("PVP") = 0 Then
                                        TotalDescuentos = TotalDescuentos + Format((vRowLinea("PrecioVenta") * (vRowLinea("Descuento") / 100)) * MiCantidad, Formato2)
                                    Else
                                        TotalDescuentos = TotalDescuentos + Format((vRowLinea("PVP") - vRowLinea("PrecioVenta")) * MiCantidad, Formato2)
                                    End If
                                End If
                            Next
                        End If
                        DatosLineas = Nothing

                    Else
                        ' Refund amounts are summed with their signs and made positive only after
                        ' the loop, so mixed signs net off before Math.Abs is applied.
                        TotalDev = TotalDev + vRow("Total")
                        TotalDevEfectivo = TotalDevEfectivo + vRow("Efectivo")
                        TotalDevTarjeta = TotalDevTarjeta + vRow("Tarjeta")
                        TotalDevPayPal = TotalDevPayPal + vRow("Paypal")
                    End If

                Next
            End If

            DatosTicket = Nothing

            TotalDev = Math.Abs(TotalDev)
            TotalDevEfectivo = Math.Abs(TotalDevEfectivo)
            TotalDevTarjeta = Math.Abs(TotalDevTarjeta)
            TotalDevPayPal = Math.Abs(TotalDevPayPal)

            ' The count covers sale and refund tickets alike. With no tickets, MinTicket and
            ' MaxTicket stay 0 and the interval prints as 0-0.
            DatosTicket = DatosTablaParametros("SELECT COUNT(Ticket) AS nTickets, MIN(Ticket) AS MinTicket, MAX(Ticket) AS MaxTicket FROM tpv_tickets WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If DatosTicket.Tables(0).Rows.Count > 0 Then
                vRow = DatosTicket.Tables(0).Rows.Item(0)
                NumTickets = vRow("nTickets")
                If NumTickets > 0 Then
                    MinTicket = vRow("MinTicket")
                    MaxTicket = vRow("MaxTicket")
                End If
            End If
            DatosTicket = Nothing

            DatosTicket = DatosTablaParametros("SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If DatosTicket.Tables(0).Rows.Count > 0 Then
                vRow = DatosTicket.Tables(0).Rows.Item(0)
                NumVale = vRow("nVales")
                ' SUM gives NULL when the day has no vouchers, and the DBNull check then leaves
                ' TotalVentaVales at 0.
                If Not IsDBNull(vRow("TotalVales")) Then TotalVentaVales = vRow("TotalVales")
            End If
            DatosTicket = Nothing

            ' Voucher sales are taken off the refund total. For example, refunds of 30 and
            ' vouchers sold for 10 leave 20, which is shown under DEVOLUCI. and subtracted in
            ' SUBTOTAL.
            TotalDev = TotalDev - TotalVentaVales

            DatosTicket = DatosTablaParametros("SELECT SUM(pendiente) as TotalPendiente FROM tpv_pendientes WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If DatosTicket.Tables(0).Rows.Count > 0 Then
                vRow = DatosTicket.Tables(0).Rows.Item(0)
                If Not IsDBNull(vRow("TotalPendiente")) Then TotalPendientes = vRow("TotalPendiente")
            End If
            DatosTicket = Nothing

            MiTicket.AnadirTotal("", "")
            MiTicket.AnadirTotal("DESGLOSE", "")
            MiTicket.AnadirTotal("", "")
            If TotalVentaVales <> 0 Then
                MiTicket.AnadirTotal("VALES", NumVale)
                MiTicket.AnadirTotal("", Format(TotalVentaVales, Formato2mil))
                MiTicket.AnadirTotal("", "")
            End If

            MiTicket.AnadirTotal("TICKETS", NumTickets)
            MiTicket.AnadirTotal("", Format(TotalEfectivo + TotalTarjeta + TotalPayPal, Formato2mil))
            MiTicket.AnadirTotal("INTERVALO", MinTicket & "-" & MaxTicket)
            MiTicket.AnadirTotal("", "")


            MiTicket.AnadirTotal("EFECTIVO", Format(TotalEfectivo, Formato2mil))
            ' ElEfectivo is the amount later recorded as the cash movement. Cash refunds are
            ' deducted from it whether or not the refund block below runs.
            Dim ElEfectivo As Double = TotalEfectivo - TotalDevEfectivo
            MiTicket.AnadirTotal("TARJETA", Format(TotalTarjeta, Formato2mil))
            If TotalPayPal <> 0 Then
                MiTicket.AnadirTotal("PAYPAL", Format(TotalPayPal, Formato2mil))
            End If
            MiTicket.AnadirTotal("", "")

            ' The formatted text is compared with 0, so an amount that formats as zero hides the
            ' whole refund block.
            If Format(TotalDev, Formato2mil) <> 0 Then
                MiTicket.AnadirTotal("DEVOLUCI.", Format(TotalDev, Formato2mil))

                ' Each method gets its own refund line only when it had refunds, followed by the
                ' difference from what that method took.
                If TotalDevEfectivo > 0 Then
                    MiTicket.AnadirTotal("EFECTIVO", Format(TotalDevEfectivo, Formato2mil))
                    MiTicket.AnadirTotal("DIF.EFE.", Format(TotalEfectivo - TotalDevEfectivo, Formato2mil))
                End If
                If TotalDevTarjeta > 0 Then
                    MiTicket.AnadirTotal("TARJETA", Format(TotalDevTarjeta, Formato2mil))
                    MiTicket.AnadirTotal("DIF.TAR.", Format(TotalTarjeta - TotalDevTarjeta, Formato2mil))
                End If

                If TotalDevPayPal > 0 Then
                    MiTicket.AnadirTotal("PAYPAL", Format(TotalDevPayPal, Formato2mil))
                    MiTicket.AnadirTotal("DIF.PAY.", Format(TotalPayPal - TotalDevPayPal, Formato2mil))
                End If

                MiTicket.AnadirTotal("", "")
                MiTicket.AnadirTotal("SUBTOTAL", Format(TotalEfectivo + TotalTarjeta + TotalPayPal - TotalDev, Formato2mil))
                MiTicket.AnadirTotal("", "")
            End If

            If Format(TotalPendientes, Formato2mil) <> 0 Then
                MiTicket.AnadirTotal("PENDIENTE", Format(TotalPendientes, Formato2mil))
                MiTicket.AnadirTotal("", "")
            End If

            ' P.VALES is the sum of the Vale column of sale tickets, which is kept apart from the
            ' tpv_vales total printed under VALES.
            If TotalVales <> 0 Then
                MiTicket.AnadirTotal("P.VALES", Format(TotalVales, Formato2mil))
                MiTicket.AnadirTotal("", "")
            End If

            If TotalDescuentos <> 0 Then
                MiTicket.AnadirTotal("DESCUENTOS", Format(TotalDescuentos, Formato2mil))
            End If
            MiTicket.AnadirTotal("", "")
            ' One detail line is printed per VAT type with a non-zero LaBase, giving the rate,
            ' then LaBase, then LaCaja.
            For I = 0 To 5
                If LaBase(I) <> 0 Then
                    MiTicket.AnadirDetalle(TxcIVA(I) & "%", Format((LaBase(I)), Formato2mil), Format((LaCaja(I)), Formato2mil))
                End If
            Next
            ' Printing happens before the prompt, so answering No only skips the database record
            ' and never the printed closing.
            MiTicket.ImprimeCierreCaja(MiPar.Impresora)

            If MessageBox.Show("¿Desea generar un movimiento de entrada de efectivo correspondiente al arqueo de hoy?", "Generar movimiento", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The shared dbCommand is reused here. Parameters are cleared after the insert
                ' even if it fails, and that failure still reaches the outer Catch.
                dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha=?,Hora=?,Motivo=?,Importe=?,Tienda=?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@Fecha", FechaMySQL(vFecha))
                dbCommand.Parameters.AddWithValue("@Hora", Format(Now, "HH:mm"))
                dbCommand.Parameters.AddWithValue("@Motivo", "Arqueo nº " & MiPar.ContadorArqueos & " del dia " & vFecha & " a las " & Format(Now, "HH:mm"))
                dbCommand.Parameters.AddWithValue("@Importe", MySqlNumero(ElEfectivo))
                dbCommand.Parameters.AddWithValue("@Tienda", LaTienda)
                Try
                    dbCommand.ExecuteNonQuery()
                Finally
                    dbCommand.Parameters.Clear()
                End Try
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            MiPar = Nothing
            MiTicket = Nothing
            DatosTicket = Nothing

        End Try

    End Sub

    Private Function DatosTablaParametros(vSql As String, ParamArray vValores() As Object) As DataSet
        Dim vDatos As New DataSet
        dbCommand.CommandText = vSql
        dbCommand.Parameters.Clear()
        For vIndice As Integer = 0 To vValores.Length - 1
            dbCommand.Parameters.AddWithValue("@p" & vIndice, vValores(vIndice))
        Next
        Try
            Using vLector As IDataReader = dbCommand.ExecuteReader()
                vDatos.Load(vLector, LoadOption.OverwriteChanges, "Tabla")
            End Using
        Finally
            dbCommand.Parameters.Clear()
        End Try
        Return vDatos
    End Function


End Module
