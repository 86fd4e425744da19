' Builds and prints an end-of-day cash closing ticket for one shop and date from the point-of-sale
' ticket, ticket-line and voucher tables, and supplies lookups that turn supplier, category, brand
' and shop-category ids into names and a category name back into its id. The closing routine fills
' a ticket object section by section (header, sales per seller, sales per category, payment
' totals, per-tax-rate breakdown) and then sends it to the printer named in the parameters.
' Category names in that report come from NOMBRE_CATEGORIA below. The lookups share the
' module-level losDATOS result set, so each call overwrites the last one's data, and they report
' errors in a message box rather than throwing.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Module Mod_Funciones
    ''' <summary>
    ''' Imprimir el cierre en ticket en caso necesario
    ''' </summary>
    ''' <param name="vFecha">Fecha de cierre</param>
    ''' <param name="LaTienda">Nombre de la tienda (no el código)</param>
    Public Sub Imprimir_CierreCaja_NO(ByVal vFecha As Date, ByVal LaTienda As String)
        Dim dr As DataRow
        Dim mDatos As DataSet
        Dim FilasDevueltas As Integer
        Dim UnidadIVA As Double
        Dim SumaIVA() As Double
        ' Six slots, indexes 0 to 5, one per tax type; every TipoIVA read from the ticket lines
        ' must fall in that range or the indexing throws and the Catch below stops the whole
        ' print.
        ReDim SumaIVA(5)
        Dim TickBase() As Double
        ReDim TickBase(5)

        Dim nVales As Integer = 0
        Dim TotalVales As Double = 0

        Dim MinTicket As Integer = 0
        Dim MaxTicket As Integer = 0
        Dim nTickets As Integer = 0

        Dim SumaEfectivo As Double = 0
        Dim SumaTarjeta As Double = 0
        Dim SumaDevoluciones As Double = 0
        Dim SumaVales As Double = 0

        ' Per-unit split of one line's sale price, recomputed for every ticket line in the
        ' breakdown loop.
        Dim cBase As Double
        Dim cIva As Double

        ' True when the current line has a negative quantity (a return), which flips the sign of
        ' its amounts.
        Dim Sentido As Boolean
        Dim Descuento As Double = 0

        ' The shop name is escaped once and reused in every query below; a Nothing name becomes an
        ' empty string, which then matches only rows stored with an empty shop.
        Dim TiendaSQL As String = MySqlHelper.EscapeString(If(LaTienda, ""))

        Dim cTicket As New ticket
        Dim Imp As New clsParametros

        Try
            'Comienzo imprimiendo la Cabecera del TPV
            If Imp.logoTicket <> "" Then cTicket.HeaderImage = Image.FromFile(Imp.logoTicket)

            If Trim(Imp.Cabecera1) <> "" Then cTicket.AnadirLineaCabeza(Imp.Cabecera1)

            If Trim(Imp.Cabecera2) <> "" Then cTicket.AnadirLineaCabeza(Imp.Cabecera2)

            If Trim(Imp.Cabecera3) <> "" Then cTicket.AnadirLineaCabeza(Imp.Cabecera3)

            If Trim(Imp.Cabecera4) <> "" Then cTicket.AnadirLineaCabeza(Imp.Cabecera4)

            If Trim(Imp.Cabecera5) <> "" Then cTicket.AnadirLineaCabeza(Imp.Cabecera5)

            cTicket.AnadirLineaCabeza(" ")

            cTicket.AnadirLineaCabeza("CIERRE DE CAJA")

            cTicket.AnadirLineaCabeza(" ")

            cTicket.AnadirLineaCabeza("Tienda: " & LaTienda)
            cTicket.AnadirLineaCabeza("Fecha de cierre: " & vFecha)
            cTicket.AnadirLineaCabeza("Hora de impresión: " & Format(Now, "HH:mm"))

            cTicket.AnadirLineaCabeza(" ")

            cTicket.AnadirElemento("", "VENTAS POR VENDEDOR", "")
            cTicket.AnadirElemento("", "", "")

            ' Only tickets with a positive Total are counted here, so return tickets are left out
            ' of the per-seller figures; each printed amount is cash minus refunds plus card.
            mDatos = DATOS_TABLA("SELECT Vendedor, SUM(Efectivo) AS SumaEfectivo, SUM(Tarjeta) AS SumaTarjeta, SUM(Devolucion) AS SumaDevolucion, COUNT(Ticket) AS nTickets FROM tpv_tickets WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'AND Total>0 GROUP BY Vendedor ORDER BY Vendedor")
            If mDatos.Tables(0).Rows.Count > 0 Then
                For Each dr In mDatos.Tables(0).Rows
                    cTicket.AnadirElemento(dr.Item("nTickets"), NOMBRE_VENDEDOR(dr.Item("Vendedor")), Format(dr.Item("SumaEfectivo") - dr.Item("SumaDevolucion") + dr.Item("SumaTarjeta"), Formato2mil))
                Next
            End If
            mDatos = Nothing

            cTicket.AnadirElemento("", "", "")
            cTicket.AnadirElemento("", "VENTAS POR CATEGORIAS", "")
            cTicket.AnadirElemento("", "", "")

            ' COUNT(Cantidad) counts the sale lines per category, not the units sold; lines with
            ' zero or negative quantity are excluded.
            mDatos = DATOS_TABLA("SELECT Familia, SUM(PrecioVenta) AS Sumatorio, COUNT(Cantidad) AS nProds FROM tpv_tickets_lineas WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "' AND Cantidad> 0 GROUP BY Familia ORDER BY Familia")
            If mDatos.Tables(0).Rows.Count > 0 Then
                For Each dr In mDatos.Tables(0).Rows
                    cTicket.AnadirElemento(dr.Item("nProds"), NOMBRE_CATEGORIA(dr.Item("Familia")), Format(dr.Item("Sumatorio"), Formato2mil))
                Next
            End If
            mDatos = Nothing

            ' One aggregate row for all positive tickets of the day; the ticket number range
            ' printed later as INTERVALO comes from MIN and MAX here.
            mDatos = DATOS_TABLA("SELECT COUNT(Ticket) AS nTickets, SUM(Efectivo) AS SumaEfectivo, SUM(Tarjeta) AS SumaTarjeta, SUM(Devolucion) AS SumaDevolucion, SUM(Vale) AS SumaValePago, MIN(Ticket) AS MinTicket, MAX(Ticket) AS MaxTicket FROM tpv_tickets WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "' AND Total> 0")
            If mDatos.Tables(0).Rows.Count > 0 Then
                dr = mDatos.Tables(0).Rows(0)
                nTickets = dr.Item("nTickets")
                ' With no sales every SUM is NULL, so the values are read only when at least one
                ' ticket exists; otherwise the totals stay 0 and the interval prints as 0-0.
                If nTickets > 0 Then
                    If Not IsDBNull(dr.Item("SumaEfectivo")) Then
                        If Not IsDBNull(dr.Item("SumaDevolucion")) Then
                            ' Cash is reported net of refunds; if there are no refunds the raw
                            ' cash sum is kept.
                            SumaEfectivo = dr.Item("SumaEfectivo") - dr.Item("SumaDevolucion")
                        Else
                            SumaEfectivo = dr.Item("SumaEfectivo")
                        End If
                    End If

                    If Not IsDBNull(dr.Item("SumaTarjeta")) Then SumaTarjeta = dr.Item("SumaTarjeta")
                    If Not IsDBNull(dr.Item("SumaValePago")) Then SumaVales = dr.Item("SumaValePago")

                    MinTicket = dr.Item("MinTicket")
                    MaxTicket = dr.Item("MaxTicket")
                End If 'Fin de comprobación de que haya tickets de venta en TicketS
            End If
            mDatos = Nothing

            ' Return tickets are the ones with a negative Total, so this sum is zero or negative.
            mDatos = DATOS_TABLA("SELECT SUM(Total) AS SumaDevoluciones FROM tpv_tickets WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "' AND Total< 0")
            If mDatos.Tables(0).Rows.Count > 0 Then
                dr = mDatos.Tables(0).Rows(0)
                If Not IsDBNull(dr.Item("SumaDevoluciones")) Then SumaDevoluciones = dr.Item("SumaDevoluciones")
            End If
            mDatos = Nothing

            ' Vouchers issued for the shop and date: their count and their original total.
            mDatos = DATOS_TABLA("SELECT COUNT(Vale) AS nVales, SUM(TotalOriginal) as TotalVales FROM tpv_vales WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
            If mDatos.Tables(0).Rows.Count > 0 Then
                dr = mDatos.Tables(0).Rows(0)
                nVales = dr.Item("nVales")
                If Not IsDBNull(dr.Item("TotalVales")) Then TotalVales = dr.Item("TotalVales")
            End If
            mDatos = Nothing

            ' The issued vouchers' total is added to the cash figure, so the EFECTIVO and TICKETS
            ' totals printed below include it.
            SumaEfectivo += TotalVales

            cTicket.AnadirTotal("", "")
            cTicket.AnadirTotal("DESGLOSE", "")
            cTicket.AnadirTotal("", "")

            ' Every line of the day is read, sales and returns alike, to build the tax breakdown
            ' and the discount total.
            mDatos = DATOS_TABLA("SELECT PrecioVenta, Cantidad, TipoIVA, Descuento, PVP FROM tpv_tickets_lineas WHERE Tienda= '" & TiendaSQL & "' AND Fecha= '" & FechaMySQL(vFecha) & "'")
            If mDatos.Tables(0).Rows.Count > 0 Then
                For Each dr In mDatos.Tables(0).Rows
                    If dr.Item("Cantidad") < 0 Then
                        Sentido = True
                    Else
                        Sentido = False
                    End If

                    ' Quantity is taken as an absolute value; the sign is carried separately by
                    ' Sentido.
                    UnidadIVA = Math.Abs(dr.Item("Cantidad"))

                    ' cIva is the sale price divided by one plus the rate, rounded through the
                    ' Formato2 pattern and converted back to a number; cBase is what is left of
                    ' the price. Example: price 121 and TxcIVA of 21 give cIva 100 and cBase 21.
                    cIva = Format(dr.Item("PrecioVenta") / (1 + (TxcIVA(dr.Item("TipoIVA")) / 100)), Formato2)
                    cBase = dr.Item("PrecioVenta") - cIva

                    ' For a return both parts become negative, so returns subtract from the
                    ' per-rate totals.
                    If Sentido = True Then
                        cIva = -cIva
                        cBase = -cBase
                    End If

                    ' Continuing the example with quantity -2: SumaIVA gets -21 times 2 = -42 and
                    ' TickBase gets -100 times 2 = -200, each rounded through Formato2 before
                    ' being added.
                    SumaIVA(dr.Item("TipoIVA")) += Format(cBase * UnidadIVA, Formato2)
                    TickBase(dr.Item("TipoIVA")) += Format(cIva * UnidadIVA, Formato2)

                    ' Discount uses the percentage when no PVP is stored (price 50, 10 percent, 3
                    ' units gives 15), otherwise the gap between PVP and the sale price per unit
                    ' (60 minus 50 over 2 units gives 20).
                    If dr.Item("Descuento") <> 0 Then
                        If dr.Item("PVP") = 0 Then
                            Descuento += Format((dr.Item("PrecioVenta") * (dr.Item("Descuento") / 100)) * UnidadIVA, Formato2)
                        Else
                            Descuento += Format((dr.Item("PVP") - dr.Item("PrecioVenta")) * UnidadIVA, Formato2)
                        End If
                    End If
                Next
            End If


            ' The voucher block is printed only when vouchers were issued for the day.
            If TotalVales <> 0 Then
                cTicket.AnadirTotal("VALES", nVales)
                cTicket.AnadirTotal("", Format(TotalVales, Formato2mil))
                cTicket.AnadirTotal("", "")
            End If

            cTicket.AnadirTotal("TICKETS", nTickets)
            ' Sales total printed under TICKETS is cash (net of refunds, plus issued vouchers)
            ' plus card.
            cTicket.AnadirTotal("", Format(SumaEfectivo + SumaTarjeta, Formato2mil))
            cTicket.AnadirTotal("INTERVALO", MinTicket & "-" & MaxTicket)
            cTicket.AnadirTotal("", "")
            cTicket.AnadirTotal("EFECTIVO", Format(SumaEfectivo, Formato2mil))
            cTicket.AnadirTotal("TARJETA", Format(SumaTarjeta, Formato2mil))
            cTicket.AnadirTotal("", "")

            ' The formatted string is compared with zero, so a sum that rounds to zero under
            ' Formato2mil also hides the returns line; the printed figure adds the issued vouchers
            ' to the return tickets' total.
            If Format(SumaDevoluciones + TotalVales, Formato2mil) <> 0 Then
                cTicket.AnadirTotal("DEVOLUCI.", Format(SumaDevoluciones + TotalVales, Formato2mil))
                cTicket.AnadirTotal("", "")
            End If

            ' Vouchers used as payment on sales tickets, printed only when there were any.
            If SumaVales <> 0 Then
                cTicket.AnadirTotal("P.VALES", Format(SumaVales, Formato2mil))
                cTicket.AnadirTotal("", "")
            End If
            If Descuento <> 0 Then cTicket.AnadirTotal("DESCUENTOS", Format(Descuento, Formato2mil))

            cTicket.AnadirTotal("", "")

            ' One detail line per tax type that had any amount: the rate from TxcIVA, then the
            ' TickBase and SumaIVA totals for that type.
            For FilasDevueltas = 0 To 5
                If TickBase(FilasDevueltas) <> 0 Then
                    cTicket.AnadirDetalle(TxcIVA(FilasDevueltas) & "%", Format(TickBase(FilasDevueltas), Formato2mil), Format(SumaIVA(FilasDevueltas), Formato2mil))
                End If
            Next

            ' Printing happens only when every query and step above succeeded; any exception shows
            ' its message and nothing is printed.
            cTicket.ImprimeCierreCaja(Imp.Impresora)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' References are released whether or not printing succeeded.
            Imp = Nothing
            cTicket = Nothing
            mDatos = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Checks the product images folder and creates it on first use, telling the user where it was
    ''' made.
    ''' </summary>
    Public Sub Carpeta_Imagenes()
        Try
            ' Dir with vbDirectory returns an empty string when the path does not exist, which is
            ' the only case that creates the folder.
            If Dir("C:\EvvoLin\LorroRex\Imagenes", vbDirectory) = "" Then
                My.Computer.FileSystem.CreateDirectory("C:\EvvoLin\LorroRex\Imagenes")
                MessageBox.Show("Directorio de imagenes de productos creado en: " & vbNewLine & "C:\EvvoLin\LorroRex\Imagenes", "Creación directorio", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch
            ' Any failure, such as missing rights to create the folder, is only shown to the user.
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Buscar el nombre de un PROVEEDOR a través de su Codigo
    ''' </summary>
    ''' <param name="Codigo">Código del proveedor</param>
    ''' <returns>Nombre del proveedor</returns>
    Public Function NOMBRE_PROVEEDOR(ByVal Codigo As Integer) As String
        'Buscar el nombre del proveedor a través del Codigo
        Dim Proveedor As String = ""
        ' If several suppliers share the code the last row read wins; with no match or on error
        ' the empty string set above is returned.
        Try
            ' Writes to the shared losDATOS, replacing whatever the previous lookup left there.
            losDATOS = DATOS_TABLA("SELECT Nombre FROM tpv_proveedores WHERE Codigo = " & Codigo)
            For Each dr In losDATOS.Tables(0).Rows
                Proveedor = dr.Item(0).ToString
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Proveedor
    End Function
    ''' <summary>
    ''' Devuelve el nombre de una categoria (FAMILIA) a través de su Id
    ''' </summary>
    ''' <param name="vId">Id de la categoria a buscar</param>
    ''' <returns>Nombre de la categoria en caso de exito</returns>
    ''' <remarks>
    ''' Puede ampliarse para recuperar o no las subfamilias <br>
    ''' Por ahora no he preparado el uso de código intermedio </br></remarks>
    Public Function NOMBRE_CATEGORIA(ByVal vId As Integer) As String
        ' On an exception MiNombre is never assigned, so the function then returns Nothing rather
        ' than an empty string.
        Dim MiNombre As String
        Try
            ' The integer id is concatenated straight into the query; with several matching rows
            ' the last one's name is returned.
            losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_categorias WHERE Id= " & vId)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each dr In losDATOS.Tables(0).Rows
                    MiNombre = dr.Item(0).ToString
                Next
            Else
                MiNombre = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return MiNombre
    End Function
    ''' <summary>
    ''' Devuelve el nombre de una marca a través de su Id
    ''' </summary>
    ''' <param name="vId">Id de la marca a buscar</param>
    ''' <returns>Nombre de la marca en caso de exito</returns>
    Public Function NOMBRE_MARCA(ByVal vId As Integer) As String
        ' Same pattern as NOMBRE_CATEGORIA: empty string when no row matches, Nothing if the query
        ' throws.
        Dim MiNombre As String
        Try
            ' Reads the brand table by id through the shared losDATOS.
            losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_marcas WHERE Id= " & vId)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each dr In losDATOS.Tables(0).Rows
                    MiNombre = dr.Item(0).ToString
                Next
            Else
                MiNombre = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return MiNombre
    End Function
    ''' <summary>
    ''' Devuelve el nombre de una categoria de prestashop (FAMILIA_PS) a través de su Id
    ''' </summary>
    ''' <param name="vId">Id de la categoria a buscar</param>
    ''' <returns>Nombre de la categoria en caso de exito</returns>
    Public Function NOMBRE_CATEGORIA_PS(ByVal vId As Integer) As String
        ' Returns Nothing if the query throws, empty string when no row matches.
        Dim MiNombre As String
        Try
            ' The table name is built from PrefijoBDAPS plus _category_lang; the query does not
            ' filter by language, so when a category has a row for several languages the name from
            ' the last row returned is used.
            losDATOS = DATOS_TABLA("SELECT name FROM " & PrefijoBDAPS & "_category_lang WHERE id_category= " & vId)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each dr In losDATOS.Tables(0).Rows
                    MiNombre = dr.Item(0).ToString
                Next
            Else
                MiNombre = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return MiNombre
    End Function
    ''' <summary>
    ''' Devuelve el Id de la categoria que pasamos a buscar por su Nombre
    ''' </summary>
    ''' <param name="vNombre">Nombre de la categoria a buscar</param>
    ''' <returns>Id de la Categoria</returns>
    Public Function ID_CATEGORIA(ByVal vNombre As String) As Integer
        ' Integer defaults to 0, so both a missing category and a failed query return 0.
        Dim MiRegistro As Integer
        Try
            ' The name is escaped before being placed in the query and a Nothing name searches for
            ' an empty string.
            losDATOS = DATOS_TABLA("SELECT id FROM tpv_categorias WHERE nombre= '" & MySqlHelper.EscapeString(If(vNombre, "")) & "'")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each dr In losDATOS.Tables(0).Rows
                    ' The id is turned into text and implicitly converted back to Integer; if
                    ' several categories share the name the last id read is returned.
                    MiRegistro = dr.Item(0).ToString
                Next
            Else
                MiRegistro = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return MiRegistro
    End Function
End Module
