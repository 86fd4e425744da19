' Writes a summarised cash-close report for one shop and date to a text file, then opens it.
' Imprimir_CierreCajaPantallaResumido reads the day's tickets, their lines, vouchers and pending
' amounts through Consultar_Tienda, adds up totals by payment method and tax type, writes the
' report and can insert a cash movement. Both routines share the module-level dbCommand.
' Consultar_Tienda loads each result fully into a DataSet before the command is reused, so the
' per-ticket query can run inside the loop over ticket rows.
Imports System.Data.Odbc
Partial Module Mod_Funciones


    Public Sub Imprimir_CierreCajaPantallaResumido(ByVal vFecha As Date, ByVal LaTienda As String)

        ' Supplies the five optional header lines and the close counter printed on the report.
        Dim CDatos As New clsParametros

        Dim s As Object

        Dim TotalEfectivo As Double
        Dim TotalPayPal As Double
        Dim TotalTarjeta As Double
        Dim DifEfectivo As Double

        Dim Productos As Boolean
        Dim nTickets As Integer

        Dim RsLineas As DataSet
        Dim Rs As DataSet
        Dim RsSesion As DataSet

        Dim CierreSesion As Boolean

        Dim MinTicket As Integer
        Dim MaxTicket As Integer
        Dim nVales As Integer


        Dim fich As Object

        Dim mififo As String

        Dim fichero As Object = New Object()

        Dim Mihora As String
        Dim Totaliza, SumT, SumEf, SumTa, SumPay, SumV, SumPe As Double
        Dim TotalVale As Double

        Dim SDDevoluciones As Double
        Dim SDDescuentos As Double

        ' Indices 0 to 5 are the tax types; a TipoIVA outside that range raises an error, which
        ' the outer Catch shows in a message box.
        Dim SumBI(5), SumIVA(5) As Double

        Dim BaseImp As Double, Cantidad As Double

        Dim IVA As Double, BI As Double

        Dim i As Integer

        fich = New Object()

        ' Fixed output path; CreateTextFile with True overwrites the previous report each time.
        mififo = "C:\EvvoLin\LorroRex\arqueo.txt"

        fichero = CreateObject("Scripting.FileSystemObject")

        fich = fichero.CreateTextFile(mififo, True)

        Try

            If Trim(CDatos.Cabecera1) <> "" Then
                fich.writeline(CDatos.Cabecera1)
            End If

            If Trim(CDatos.Cabecera2) <> "" Then
                fich.writeline(CDatos.Cabecera2)
            End If

            If Trim(CDatos.Cabecera3) <> "" Then
                fich.writeline(CDatos.Cabecera3)
            End If

            If Trim(CDatos.Cabecera4) <> "" Then
                fich.writeline(CDatos.Cabecera4)
            End If

            If Trim(CDatos.Cabecera5) <> "" Then
                fich.writeline(CDatos.Cabecera5)
            End If

            fich.writeline(" ")

            fich.writeline("CIERRE DE CAJA")
            fich.writeline(" ")

            fich.writeline("Tienda: " & LaTienda)

            fich.writeline("Fecha de cierre: " & vFecha)
            fich.writeline("Hora de impresión: " & Format(Now, "HH:mm"))

            ' The counter is printed first and then advanced, so the next report shows the next
            ' number.
            fich.writeline("Contador arqueos: " & CDatos.ContadorArqueos)
            CDatos.Aumentar_ContadorArqueos()


            Rs = Consultar_Tienda("SELECT * FROM tpv_tickets WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If Rs.Tables(0).Rows.Count > 0 Then
                For Each DR As DataRow In Rs.Tables(0).Rows
                    ' Tickets with a positive Total count as sales; zero or negative totals are
                    ' treated as refunds and summed separately.
                    If DR("Total") > 0 Then

                        ' When Devolucion is not negative it is change handed back, so it is taken
                        ' off the cash tendered. For example, Efectivo 50 with Devolucion 3.20
                        ' adds 46.80.
                        If DR("Efectivo") <> 0 Then
                            If DR("Devolucion") < 0 Then
                                TotalEfectivo += DR("Efectivo")
                            Else
                                TotalEfectivo += (DR("Efectivo") - DR("Devolucion"))
                            End If
                        End If


                        TotalTarjeta += DR("Tarjeta")
                        SumV += DR("Vale")
                        TotalPayPal += DR("Paypal")

                        ' The lines of each sale ticket are fetched separately and matched by the
                        ' ticket's CodigoBarras.
                        RsLineas = Consultar_Tienda("SELECT TipoIVA, Cantidad, PrecioVenta, PVP, Descuento, Familia" &
                                                " FROM tpv_tickets_lineas WHERE Tienda= ? AND Fecha= ? AND BarrasTicket= ? ORDER BY BarrasTicket",
                                                LaTienda, FechaMySQL(vFecha), DR("CodigoBarras").ToString())
                        If RsLineas.Tables(0).Rows.Count > 0 Then
                            For Each vcw As Object In RsLineas.Tables(0).Rows
                                ' The sign of the quantity is kept in Productos and Cantidad is
                                ' made positive, so negative lines lower the tax totals.
                                If vcw("Cantidad") < 0 Then
                                    Productos = True
                                Else
                                    Productos = False
                                End If
                                Cantidad = Math.Abs(vcw("Cantidad"))
                                ' Takes the tax out of the price and rounds through Format. At
                                ' price 12.10 and a rate of 21, the result is 10.00 and IVA is
                                ' 2.10.
                                BaseImp = Format(vcw("PrecioVenta") / (1 + TxcIVA(vcw("TipoIVA")) / 100), Formato2)

                                IVA = vcw("PrecioVenta") - BaseImp
                                If Productos = True Then
                                    BaseImp = -BaseImp
                                    IVA = -IVA
                                End If
                                ' Per-type totals are rounded line by line before being added, so
                                ' they can differ by cents from rounding the day's sum.
                                SumBI(vcw("TipoIVA")) = SumBI(vcw("TipoIVA")) + Format(IVA * Cantidad, Formato2)
                                SumIVA(vcw("TipoIVA")) = SumIVA(vcw("TipoIVA")) + Format(BaseImp * Cantidad, Formato2)

                                If vcw("Descuento") <> 0 Then
                                    ' With no PVP the discount is a percentage of PrecioVenta;
                                    ' otherwise it is the gap from PVP. PVP 20, PrecioVenta 15 and
                                    ' quantity 2 give 10.
                                    If vcw("PVP") = 0 Then
                                        SDDescuentos = SDDescuentos + Format(vcw("PrecioVenta") * (vcw("Descuento") / 100) * Cantidad, Formato2)
                                    Else
                                        SDDescuentos = SDDescuentos + Format((vcw("PVP") - vcw("PrecioVenta")) * Cantidad, Formato2)
                                    End If
                                End If
                            Next
                        End If
                        RsLineas = Nothing

                    Else

                        SumT = SumT + DR("Total")
                        SumEf = SumEf + DR("Efectivo")
                        SumTa = SumTa + DR("Tarjeta")
                        SumPay = SumPay + DR("Paypal")

                    End If
                Next
            End If
            Rs = Nothing

            ' Refund sums are negative, so they are made positive before they are printed and
            ' subtracted.
            SumT = Math.Abs(SumT)
            SumEf = Math.Abs(SumEf)
            SumTa = Math.Abs(SumTa)
            SumPay = Math.Abs(SumPay)

            'Calculamos el valor máximo y mínimo de los tickets
            Rs = Consultar_Tienda("SELECT COUNT(Ticket) AS nTickets, MIN(Ticket) AS MinTicket, MAX(Ticket) AS MaxTicket FROM tpv_tickets WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If Rs.Tables(0).Rows.Count > 0 Then
                With Rs.Tables(0).Rows(0)
                    nTickets = .Item("nTickets")
                    ' MIN and MAX are NULL when there are no tickets, so they are read only when
                    ' the count is positive.
                    If nTickets > 0 Then
                        MinTicket = .Item("MinTicket")
                        MaxTicket = .Item("MaxTicket")
                    End If
                End With
            End If
            Rs = Nothing

            'Calculamos los vales en un periodo
            Rs = Consultar_Tienda("SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If Rs.Tables(0).Rows.Count > 0 Then
                With Rs.Tables(0).Rows(0)
                    nVales = .Item("nVales")

                    ' COUNT always returns a number, but SUM is NULL when the day has no vouchers.
                    ' In that case TotalVale stays 0.
                    If Not IsDBNull(.Item("TotalVales")) Then TotalVale = .Item("TotalVales")
                End With
            End If
            Rs = Nothing

            ' Vouchers issued are taken off the refund total. Refunds of 30 with vouchers of 10
            ' print DEVOLUCI. 20.
            SumT = SumT - TotalVale

            ''COMPRUEBO EL IMPORTE EN PENDIENTES
            Rs = Consultar_Tienda("SELECT SUM(pendiente) as TotalPendiente FROM tpv_pendientes WHERE Tienda= ? AND Fecha= ?", LaTienda, FechaMySQL(vFecha))
            If Rs.Tables(0).Rows.Count > 0 Then
                With Rs.Tables(0).Rows(0)
                    If Not IsDBNull(.Item("TotalPendiente")) Then SumPe = .Item("TotalPendiente")
                End With
            End If
            Rs = Nothing

            fich.writeline(" ")
            fich.writeline("DESGLOSE")
            fich.writeline(" ")

            If TotalVale <> 0 Then
                fich.writeline("VALES          " & nVales)
                fich.writeline(Format((TotalVale), Formato2mil))
                fich.writeline(" ")
            End If


            fich.writeline("TICKETS        " & nTickets)
            ' Gross sales across all payment methods, before refunds.
            fich.writeline(Format(TotalEfectivo + TotalTarjeta + TotalPayPal, Formato2mil))
            fich.writeline("INTERVALO      " & MinTicket & "-" & MaxTicket)
            fich.writeline(" ")

            fich.writeline("EFECTIVO       " & Format(TotalEfectivo, Formato2mil))
            ' The cash difference is the cash taken minus cash refunds, whether or not the refund
            ' block is printed. It is the amount stored in the cash movement.
            DifEfectivo = TotalEfectivo - SumEf

            fich.writeline("TARJETA        " & Format(TotalTarjeta, Formato2mil))
            If TotalPayPal <> 0 Then
                fich.writeline("PAYPAL         " & Format(TotalPayPal, Formato2mil))
            End If
            fich.writeline(" ")

            ' The refund block, including SUBTOTAL, is printed only when the formatted refund
            ' total is not zero.
            If Format(SumT, Formato2mil) <> 0 Then
                fich.writeline("DEVOLUCI.      " & Format(SumT, Formato2mil))
                If SumEf > 0 Then
                    fich.writeline("EFECTIVO       " & Format(SumEf, Formato2mil))
                    fich.writeline("DIF.EFE.       " & Format(TotalEfectivo - SumEf, Formato2mil))
                End If

                If SumTa > 0 Then
                    fich.writeline("TARJETA        " & Format(SumTa, Formato2mil))
                    fich.writeline("DIF.TAR.       " & Format(TotalTarjeta - SumTa, Formato2mil))
                End If

                If SumPay > 0 Then
                    fich.writeline("PAYPAL         " & Format(SumPay, Formato2mil))
                    fich.writeline("DIF.PAY.       " & Format(TotalPayPal - SumPay, Formato2mil))
                End If

                fich.writeline(" ")

                ' Gross sales minus refunds net of vouchers.
                fich.writeline("SUBTOTAL       " & Format((TotalEfectivo + TotalTarjeta + TotalPayPal) - (SumT), Formato2mil))

                fich.writeline(" ")
            End If

            If Format(SumPe, Formato2mil) <> 0 Then
                fich.writeline("PENDIENTE      " & Format(SumPe, Formato2mil))
                fich.writeline(" ")
            End If

            If SumV <> 0 Then
                fich.writeline("P.VALES        " & Format(SumV, Formato2mil))
                fich.writeline(" ")
            End If

            If SDDescuentos <> 0 Then
                fich.writeline("DESCUENTOS     " & Format(SDDescuentos, Formato2mil))
            End If

            fich.writeline(" ")

            ' Prints one line per tax type whose accumulated total is not zero, with the rate
            ' taken from TxcIVA.
            For i = 0 To 5
                If SumIVA(i) <> 0 Then
                    fich.writeline(TxcIVA(i) & "%   " & Format(SumIVA(i), Formato2mil) & "   " & Format(SumBI(i), Formato2mil))
                End If
            Next

            ' Asks the user and, on Yes, records DifEfectivo as a cash entry for the shop. This
            ' reuses the shared dbCommand directly with positional parameters.
            If MessageBox.Show("¿Desea generar un movimiento de entrada de efectivo correspondiente al arqueo de hoy?", "Generar movimiento",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha=?," &
                        "Hora=?," &
                        "Motivo=?," &
                        "Importe=?," &
                        "Tienda=?"
                dbCommand.Parameters.Clear()
                Try
                    dbCommand.Parameters.AddWithValue("Fecha", FechaMySQL(vFecha))
                    dbCommand.Parameters.AddWithValue("Hora", Format(Now, "HH:mm"))
                    dbCommand.Parameters.AddWithValue("Motivo", "Arqueo nº " & CDatos.ContadorArqueos & " del dia " & vFecha & " a las " & Format(Now, "HH:mm"))
                    dbCommand.Parameters.AddWithValue("Importe", MySqlNumero(DifEfectivo))
                    dbCommand.Parameters.AddWithValue("Tienda", LaTienda)
                    dbCommand.ExecuteNonQuery()
                Finally
                    dbCommand.Parameters.Clear()
                End Try
            End If


            ' Setting fich to Nothing after closing keeps the Finally block from closing it a
            ' second time.
            fich.Close()
            fich = Nothing
            ' Opens the report with the program Windows associates with .txt files.
            Process.Start(mififo)

        Catch ex As Exception
            ' Any failure in the queries, the file writes or the insert ends the report at that
            ' point and shows only the message.
            MsgBox(ex.Message)
        Finally
            CDatos = Nothing
            Rs = Nothing
            ' The file is created before the Try, so fich is set when Finally runs unless it was already closed.
            If fich IsNot Nothing Then fich.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs a parameterised query on the shared dbCommand and returns all its rows in a new
    ''' DataSet.
    ''' </summary>
    Private Function Consultar_Tienda(ByVal Consulta As String, ByVal ParamArray Valores() As Object) As DataSet
        Dim Resultado As New DataSet
        dbCommand.CommandText = Consulta
        ' Clearing first drops any parameters left from an earlier use of the shared command.
        dbCommand.Parameters.Clear()
        Try
            For Each Valor As Object In Valores
                ' ODBC binds "?" markers by position, so Valores must follow the order of the
                ' markers in Consulta.
                dbCommand.Parameters.AddWithValue("?", Valor)
            Next
            Using Adaptador As New OdbcDataAdapter(dbCommand)
                Adaptador.Fill(Resultado)
            End Using
        Finally
            ' Parameters are cleared even when Fill fails, so the next caller starts with an empty
            ' list.
            dbCommand.Parameters.Clear()
        End Try
        Return Resultado
    End Function



End Module
