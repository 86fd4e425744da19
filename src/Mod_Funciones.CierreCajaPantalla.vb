' Builds the end-of-day cash closing report for one store and date as a text file, then opens it.
' It writes header lines from clsParametros and runs a series of queries over tpv_tickets,
' tpv_tickets_lineas, tpv_categorias, tpv_vales and tpv_pendientes. While it reads the tickets it
' fills local running totals, which later feed the sales-by-seller, sales-by-category, breakdown
' and VAT sections. After the text is written, the user can choose to record the net cash as a row
' in tpv_mov_efectivo. The file is closed before Process.Start opens it.
Imports System.Data.Odbc


Partial Module Mod_Funciones
    Public Sub Imprimir_CierreCajaPantalla(ByVal vFecha As Date, ByVal LaTienda As String)
        Dim vParam As New clsParametros
        Dim sql As String
        Dim Rs As DataSet
        Dim RsL As DataSet
        Dim Total As Double
        Dim Efectivo As Double
        Dim Tarjeta As Double
        Dim Paypal As Double
        Dim EfectivoDev As Double
        Dim TarjetaDev As Double
        Dim PaypalDev As Double
        Dim nCats As Integer
        Dim iRow As Integer

        Dim vCategoria(,) As String

        Dim minTicket As Integer
        Dim maxTicket As Integer
        Dim nTickets As Integer
        Dim nVales As Integer

        Dim vTxt
        Dim Archivo As String

        Dim rw As DataRow

        Dim Descuentos As Double
        Dim TotalVales As Double
        Dim TotalPendiente As Double
        Dim TotalPVales As Double

        Dim TotalSinIva(5) As Double
        Dim TotalIva(5) As Double

        Dim vDatos
        Dim vIva As Double
        Dim vSiva As Double
        Dim vCantidad As Double
        Dim vPos As Double

        Dim NSer As Boolean
        Dim vTiendaSQL As String

        'Creamos el fichero de texto que contendra el arqueo
        vDatos = New Object
        vTxt = New Object

        ' Fixed output path; CreateTextFile is called with overwrite set to True, so each run
        ' replaces the previous report.
        Archivo = "C:\EvvoLin\LorroRex\arqueo.txt"

        vDatos = CreateObject("Scripting.FileSystemObject")                     ' Creamos el objeto
        vTxt = vDatos.CreateTextFile(Archivo, True)                             ' y creamos el fichero de textos

        'Tienda preparada para las consultas
        vTiendaSQL = Replace(Replace(LaTienda, "\", "\\"), "'", "''")

        ' Any exception is shown in a message box and ends the report early; the Finally block
        ' still closes the file, which may be left incomplete.
        Try
            With vParam
                ' Each of the five header lines is written only if it is not blank after trimming.
                If Trim(.Cabecera1) <> "" Then
                    vTxt.writeline(.Cabecera1)
                End If

                If Trim(.Cabecera2) <> "" Then
                    vTxt.writeline(.Cabecera2)
                End If

                If Trim(.Cabecera3) <> "" Then
                    vTxt.writeline(.Cabecera3)
                End If

                If Trim(.Cabecera4) <> "" Then
                    vTxt.writeline(.Cabecera4)
                End If

                If Trim(.Cabecera5) <> "" Then
                    vTxt.writeline(.Cabecera5)
                End If

                'Insertamos el resto de la cabecera
                vTxt.writeline(" ")

                vTxt.writeline("CIERRE DE CAJA")
                vTxt.writeline(" ")

                vTxt.writeline("Tienda: " & LaTienda)
                vTxt.writeline("Fecha de cierre: " & vFecha)
                vTxt.writeline("Hora de impresión: " & Format(Now, "HH:mm"))


                ' The counter is printed before it is advanced, and it is advanced before any
                ' query runs, so a later failure still consumes a number.
                vTxt.writeline("Contador arqueos: " & .ContadorArqueos)
                .Aumentar_ContadorArqueos()

                vTxt.writeline(" ")

                vTxt.writeline("VENTAS POR VENDEDOR")
                vTxt.writeline(" ")

                ' Only tickets with a positive Total and at least one nonzero payment are counted
                ' per seller.
                sql = "SELECT Vendedor, SUM(Efectivo) AS SumaEfectivo, SUM(Tarjeta) AS SumaTarjeta, SUM(Devolucion) AS SumaDevolucion, COUNT(Ticket) AS nTickets " & _
                      "FROM tpv_tickets WHERE Tienda= '" & vTiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'AND Total>0 AND (Efectivo<>0 OR Tarjeta<>0 OR Vale<>0 OR Paypal<>0) GROUP BY Vendedor ORDER BY Vendedor"

                Rs = DATOS_TABLA(sql)
                If Rs.Tables(0).Rows.Count > 0 Then
                    For Each rw In Rs.Tables(0).Rows
                        ' The amount per seller is cash minus change plus card; Paypal and voucher
                        ' payments are left out. For example, SumaEfectivo 50, SumaDevolucion 5
                        ' and SumaTarjeta 20 print 65.
                        vTxt.writeline(rw.Item("nTickets") & "   " & NOMBRE_VENDEDOR(CStr(rw.Item("Vendedor"))) & "        " & Format(rw.Item("SumaEfectivo") - rw.Item("SumaDevolucion") + rw.Item("SumaTarjeta"), Formato2mil))
                    Next
                End If

                Rs = Nothing

                'numero de categorias
                Rs = DATOS_TABLA("SELECT nombre FROM tpv_categorias ORDER BY nombre")
                ' vCategoria has nCats+1 rows. Row 0 is a blank-named slot, and rows 1..nCats hold
                ' the names in order. Column 1 is the accumulated amount and column 2 is the unit
                ' count, both kept as strings. With 3 categories, ReDim (3,2) gives rows 0..3.
                If Rs.Tables(0).Rows.Count > 0 Then
                    nCats = Rs.Tables(0).Rows.Count
                    ReDim vCategoria(nCats, 2)
                    vCategoria(0, 0) = ""
                    vCategoria(0, 1) = "0"
                    vCategoria(0, 2) = "0"

                    iRow = 1
                    For Each rw In Rs.Tables(0).Rows
                        vCategoria(iRow, 0) = rw("nombre")
                        vCategoria(iRow, 1) = "0"
                        vCategoria(iRow, 2) = "0"
                        iRow += 1
                    Next
                Else
                    ' With no categories only the blank row exists; nCats stays 0, so later loops
                    ' run 0 To 0.
                    ReDim vCategoria(0, 2)
                    vCategoria(0, 0) = ""
                    vCategoria(0, 1) = "0"
                    vCategoria(0, 2) = "0"
                End If

                Rs = Nothing

                'Ventas por categoria
                Rs = DATOS_TABLA("SELECT * FROM tpv_tickets WHERE Tienda= '" & vTiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
                ' Every ticket of the store and date is read here. A positive Total marks a sale,
                ' and zero or a negative Total goes to the refund branch.
                If Rs.Tables(0).Rows.Count > 0 Then
                    For Each rw In Rs.Tables(0).Rows
                        'Para cuadrar un problema con el redondeo del PVP
                        'En el caso de las devoluciones, damos por hecho q no hay
                        'cantidades parciales.
                        ' 27/11/2013 - Ahora puede haber devoluciones
                        If rw("Total") > 0 Then
                            'Sumamos el efectivo y el cambio
                            If rw("Efectivo") <> 0 Then
                                ' Devolucion is change handed back. A negative value adds the full
                                ' cash amount; otherwise the change is subtracted, so Efectivo 50
                                ' with Devolucion 5 adds 45.
                                If rw("Devolucion") < 0 Then
                                    Efectivo = Efectivo + rw("Efectivo")
                                Else
                                    Efectivo = Efectivo + (rw("Efectivo") - rw("Devolucion"))
                                End If
                            End If
                            ' Card, voucher and Paypal amounts of sale tickets are added whether
                            ' or not cash was used.
                            Tarjeta = Tarjeta + rw("Tarjeta")
                            TotalPVales = TotalPVales + rw("Vale")
                            Paypal = Paypal + rw("Paypal")
                            'Cogemos las líneas del ticket
                            RsL = DATOS_TABLA("SELECT TipoIVA, Cantidad, PrecioVenta, PVP, Descuento, Familia FROM tpv_tickets_lineas " & _
                               "WHERE Tienda= '" & vTiendaSQL & "' AND " & _
                                     "Fecha= '" & FechaMySQL(vFecha) & "' AND " & _
                                     "BarrasTicket= '" & rw("CodigoBarras") & "' " & _
                               "ORDER BY BarrasTicket")
                            ' Lines are matched to their ticket by store, date and BarrasTicket
                            ' equal to the ticket's CodigoBarras.
                            If RsL.Tables(0).Rows.Count > 0 Then
                                For Each rwL In RsL.Tables(0).Rows
                                    ' A negative quantity marks a returned line. It is kept out of
                                    ' the category totals, and its VAT figures are negated below.
                                    If rwL("Cantidad") < 0 Then
                                        NSer = True
                                    Else
                                        NSer = False
                                        ' Only lines with a positive price count toward a
                                        ' category. A line whose family name matches no row adds
                                        ' nothing, and a blank name would land in row 0.
                                        If rwL("PrecioVenta") > 0 Then
                                            For iRow = 0 To nCats
                                                If vCategoria(iRow, 0) = NOMBRE_CATEGORIA(rwL("Familia")) Then
                                                    ' The amount and units are parsed from the string
                                                    ' cells, summed and stored back as text. Cantidad 2
                                                    ' at PrecioVenta 3.50 adds 7 to column 1 and 2 to
                                                    ' column 2.
                                                    vCategoria(iRow, 1) = Double.Parse(vCategoria(iRow, 1)) + (rwL("Cantidad") * rwL("PrecioVenta"))
                                                    vCategoria(iRow, 2) = Double.Parse(vCategoria(iRow, 2)) + rwL("Cantidad")
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' The absolute quantity is used so that the NSer sign alone
                                    ' decides the direction of the VAT totals.
                                    vCantidad = System.Math.Abs(rwL("Cantidad"))
                                    ' vIva receives the price without VAT, and vSiva receives the
                                    ' VAT part. If TxcIVA returns 21 for the type, a price of
                                    ' 12.10 gives 10.00 and 2.10.
                                    vIva = Format(rwL("PrecioVenta") / (1 + (TxcIVA(rwL("TipoIVA")) / 100)), Formato2)
                                    vSiva = rwL("PrecioVenta") - vIva
                                    If NSer Then
                                        vIva = -vIva
                                        vSiva = -vSiva
                                    End If
                                    ' Each product is formatted with Formato2 and converted back
                                    ' before it is added, so rounding happens per line. Using the
                                    ' previous example with quantity 2, TotalIva gains 4.20 and
                                    ' TotalSinIva gains 20.00. TipoIVA must be 0..5 to index these
                                    ' arrays; otherwise the Catch ends the report.
                                    TotalIva(rwL("TipoIVA")) = TotalIva(rwL("TipoIVA")) + Format(vSiva * vCantidad, Formato2)
                                    TotalSinIva(rwL("TipoIVA")) = TotalSinIva(rwL("TipoIVA")) + Format(vIva * vCantidad, Formato2)
                                    ' With no PVP the discount is a percentage of the sale price:
                                    ' PrecioVenta 20, Descuento 10 and quantity 2 give 4.
                                    ' Otherwise it is the gap between PVP and PrecioVenta per
                                    ' unit.
                                    If rwL("Descuento") <> 0 Then
                                        'Buscamos el producto a ver
                                        If rwL("PVP") = 0 Then
                                            Descuentos = Descuentos + Format(rwL("PrecioVenta") * (rwL("Descuento") / 100) * vCantidad, Formato2)
                                        Else
                                            Descuentos = Descuentos + Format((rwL("PVP") - rwL("PrecioVenta")) * vCantidad, Formato2)
                                        End If
                                    End If
                                Next
                            End If
                            RsL = Nothing
                        Else
                            ' For refund tickets only the header amounts are summed; their lines
                            ' are not read, so they do not affect category, VAT or discount
                            ' totals.
                            Total = Total + rw("Total")
                            EfectivoDev = EfectivoDev + rw("Efectivo")
                            TarjetaDev = TarjetaDev + rw("Tarjeta")
                            PaypalDev = PaypalDev + rw("Paypal")
                        End If
                    Next
                End If
                Rs = Nothing

                ' Refund sums are stored as negatives and turned positive here for printing and
                ' subtraction.
                Total = System.Math.Abs(Total)

                EfectivoDev = System.Math.Abs(EfectivoDev)
                TarjetaDev = System.Math.Abs(TarjetaDev)
                PaypalDev = System.Math.Abs(PaypalDev)

                vTxt.writeline(" ")
                vTxt.writeline("VENTAS POR CATEGORIAS")
                vTxt.writeline(" ")

                For iRow = 0 To nCats
                    ' The string cell is compared with 0 through implicit conversion, so
                    ' categories with no sales are skipped.
                    If vCategoria(iRow, 1) <> 0 Then
                        vTxt.writeline(vCategoria(iRow, 2) & "   " & vCategoria(iRow, 0) & "        " & Format(Double.Parse(vCategoria(iRow, 1)), Formato2mil))
                    End If
                Next
                'Buscamos el total de tickets hecho por la tienda
                Rs = DATOS_TABLA("SELECT COUNT(Ticket) AS nTickets, MIN(Ticket) AS MinTicket, MAX(Ticket) AS MaxTicket " & _
                                 "FROM tpv_tickets WHERE Tienda= '" & vTiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
                ' The ticket range is read only when tickets exist; otherwise both ends stay 0 and
                ' the interval prints as 0-0.
                If Rs.Tables(0).Rows.Count > 0 Then
                    rw = Rs.Tables(0).Rows(0)
                    nTickets = rw("nTickets")
                    If nTickets > 0 Then
                        minTicket = rw("MinTicket")
                        maxTicket = rw("MaxTicket")
                    End If
                End If
                Rs = Nothing

                'Buscamos el total de vales en caja
                Rs = DATOS_TABLA("SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= '" & vTiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
                If Rs.Tables(0).Rows.Count > 0 Then
                    rw = Rs.Tables(0).Rows(0)
                    nVales = rw("nVales")
                    ' SUM returns null when no vouchers match, and TotalVales then stays 0.
                    If Not IsDBNull(rw("TotalVales")) Then
                        TotalVales = rw("TotalVales")
                    End If
                End If

                Rs = Nothing

                'Total - Vales nuevos en caja (estan guardados como ventas)
                Total = Total - TotalVales

                'Buscamos los pendientes
                Rs = DATOS_TABLA("SELECT SUM(pendiente) as TotalPendiente FROM tpv_pendientes WHERE Tienda= '" & vTiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
                ' A null sum leaves TotalPendiente at 0.
                If Rs.Tables(0).Rows.Count > 0 Then
                    rw = Rs.Tables(0).Rows(0)
                    If Not IsDBNull(rw("TotalPendiente")) Then
                        TotalPendiente = rw("TotalPendiente")
                    End If
                End If
                Rs = Nothing

                vTxt.writeline(" ")
                vTxt.writeline("DESGLOSE")
                vTxt.writeline(" ")

                'Si hay vales vendidos
                If TotalVales <> 0 Then
                    ' The vouchers section appears only when the voucher total is nonzero.
                    vTxt.writeline("VALES          " & nVales)
                    vTxt.writeline(Format(TotalVales, Formato2mil))
                    vTxt.writeline(" ")
                End If

                vTxt.writeline("TICKETS        " & nTickets)
                ' This total covers cash, card and Paypal from sale tickets only; voucher payments
                ' are printed separately as P.VALES.
                vTxt.writeline(Format(Efectivo + Tarjeta + Paypal, Formato2mil))

                vTxt.writeline("INTERVALO      " & minTicket & "-" & maxTicket)
                vTxt.writeline(" ")

                vTxt.writeline("EFECTIVO       " & Format(Efectivo, Formato2mil))
                ' vPos is the amount offered as the till movement: cash sales minus cash refunds,
                ' whether or not the refunds are printed below.
                vPos = Efectivo - EfectivoDev
                vTxt.writeline("TARJETA        " & Format(Tarjeta, Formato2mil))
                If Paypal <> 0 Then vTxt.writeline("PAYPAL         " & Format(Paypal, Formato2mil))
                vTxt.writeline(" ")

                ' Format returns text, which is converted for the comparison, so a value that
                ' formats as zero hides the section. Total is now the positive refund sum minus
                ' TotalVales: refunds of -30 and vouchers of 10 give 20.
                If Format(Total, Formato2mil) <> 0 Then
                    vTxt.writeline("DEVOLUCI.      " & Format(Total, Formato2mil))
                    ' Each payment-type refund line is printed only when that refund is positive.
                    ' It is followed by the difference against the matching sale amount.
                    If EfectivoDev > 0 Then
                        vTxt.writeline("EFECTIVO       " & Format(EfectivoDev, Formato2mil))
                        vTxt.writeline("DIF.EFE.       " & Format(Efectivo - EfectivoDev, Formato2mil))
                    End If
                    If TarjetaDev > 0 Then
                        vTxt.writeline("TARJETA        " & Format(TarjetaDev, Formato2mil))
                        vTxt.writeline("DIF.TAR.       " & Format(Tarjeta - TarjetaDev, Formato2mil))
                    End If
                    If PaypalDev > 0 Then
                        vTxt.writeline("PAYPAL         " & Format(PaypalDev, Formato2mil))
                        vTxt.writeline("DIF.PAY.       " & Format(Paypal - PaypalDev, Formato2mil))
                    End If
                    vTxt.writeline(" ")
                    ' The subtotal subtracts the same adjusted Total from the sale payments: 100
                    ' of payments and a Total of 20 give 80.
                    vTxt.writeline("SUBTOTAL       " & Format(Efectivo + Tarjeta + Paypal - Total, Formato2mil))
                    vTxt.writeline(" ")
                End If

                If Format(TotalPendiente, Formato2mil) <> 0 Then
                    vTxt.writeline("PENDIENTE      " & Format(TotalPendiente, Formato2mil))
                    vTxt.writeline(" ")
                End If

                If TotalPVales <> 0 Then
                    vTxt.writeline("P.VALES        " & Format(TotalPVales, Formato2mil))
                    vTxt.writeline(" ")
                End If

                If Descuentos <> 0 Then
                    vTxt.writeline("DESCUENTOS     " & Format(Descuentos, Formato2mil))
                End If
                vTxt.writeline(" ")

                ' Each of the six VAT types with a nonzero net sum gets one line showing its rate,
                ' net amount and VAT amount.
                For iRow = 0 To 5
                    If TotalSinIva(iRow) <> 0 Then
                        vTxt.writeline(TxcIVA(iRow) & "%   " & Format(TotalSinIva(iRow), Formato2mil) & "   " & Format(TotalIva(iRow), Formato2mil))
                    End If
                Next

                ' The movement is written only if the user answers Yes, using the shared dbCommand
                ' and vPos as the amount.
                If MessageBox.Show("¿Desea generar un movimiento de entrada de efectivo correspondiente al arqueo de hoy?", "Generar movimiento", _
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    dbCommand.CommandText = "INSERT INTO tpv_mov_efectivo SET " & _
                                            "Fecha='" & FechaMySQL(vFecha) & "'," & _
                                            "Hora='" & Format(Now, "HH:mm") & "'," & _
                                            "Motivo='Arqueo nº " & .ContadorArqueos & " del dia " & vFecha & " a las " & Format(Now, "HH:mm") & "'," & _
                                            "Importe=" & MySqlNumero(vPos) & "," & _
                                            "Tienda='" & vTiendaSQL & "'"
                    dbCommand.ExecuteNonQuery()
                End If

                ' The file must be closed before Process.Start opens it. Setting vTxt to Nothing
                ' stops the Finally block from closing it a second time.
                vTxt.Close()
                vTxt = Nothing
                ' Process.Start opens the text file with the program the system associates with
                ' .txt files.
                Process.Start(Archivo)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            vParam = Nothing
            Rs = Nothing
            ' The file is closed here only when an exception left it open.
            If vTxt IsNot Nothing Then vTxt.Close()
        End Try
    End Sub
End Module
