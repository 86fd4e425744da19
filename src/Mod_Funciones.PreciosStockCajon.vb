' Reads and updates product prices, discounts, loyalty points and stock in the point-of-sale
' tables, and opens the cash drawer through the active printer. Every query is built as SQL text,
' with string values passed through EscaparSql, and runs through the shared DATOS_TABLA reader or
' the shared dbCommand. The batch routines PonerPuntosIgualAPrecio, PonerPrecioAttr and
' Borrar_Residuos_Productos first ask the user to confirm, then walk the rows and update or delete
' them one by one. ACTUALIZAR_STOCK calls ES_PRESTASHOP to decide whether a stock change made in
' the store tables is also written to the PrestaShop tables named with PrefijoBDAPS. Abrir_Cajon
' depends on Obtener_Puerto_Impresora finding a port for the printer before it sends the drawer
' command.
Partial Module Mod_Funciones


    ''' <summary>
    ''' Returns the store discount for a barcode in the current store nTienda, or 0 when no row
    ''' exists; only the first row is read, and the value is converted to Integer on assignment. The
    ''' result set goes into the shared losDATOS, which replaces whatever it held before.
    ''' </summary>
    Public Function DTO_PRODUCTO(ByVal vEan13 As String) As Integer

        DTO_PRODUCTO = 0
        losDATOS = DATOS_TABLA("SELECT descuento FROM tpv_productos_tienda WHERE tienda= '" & EscaparSql(nTienda) & "' AND ean13= '" & EscaparSql(vEan13) & "'")
        If losDATOS.Tables(0).Rows.Count > 0 Then
            Dim Fila As DataRow = losDATOS.Tables(0).Rows(0)
            DTO_PRODUCTO = Fila("descuento")
        End If

    End Function

    ''' <summary>
    ''' Works like DTO_PRODUCTO but reads descuentoPVP and returns it as a Double, so fractional
    ''' discounts are kept; it is 0 when the product is not stocked in this store.
    ''' </summary>
    Public Function DTO_PRODUCTO_PVP(ByVal vEan13 As String) As Double

        DTO_PRODUCTO_PVP = 0
        losDATOS = DATOS_TABLA("SELECT descuentoPVP FROM tpv_productos_tienda WHERE tienda= '" & EscaparSql(nTienda) & "' AND ean13= '" & EscaparSql(vEan13) & "'")
        If losDATOS.Tables(0).Rows.Count > 0 Then
            Dim Fila As DataRow = losDATOS.Tables(0).Rows(0)
            DTO_PRODUCTO_PVP = Fila("descuentoPVP")
        End If

    End Function


    ''' <summary>
    ''' Looks the product up by numeric id rather than by barcode and returns 0 for an unknown id.
    ''' </summary>
    Public Function PVP_PRODUCTO(ByVal vID As Integer) As Double

        PVP_PRODUCTO = 0
        losDATOS = DATOS_TABLA("SELECT precio FROM tpv_productos WHERE id= " & vID)
        If losDATOS.Tables(0).Rows.Count > 0 Then
            Dim Fila As DataRow = losDATOS.Tables(0).Rows(0)
            PVP_PRODUCTO = Fila("precio")
        End If

    End Function

    ''' <summary>
    ''' Sets each product's points to the whole-euro part of its price, so a price of 12.99 gives 12
    ''' points and 0.50 gives 0. The user can cancel before anything is written.
    ''' </summary>
    Public Sub PonerPuntosIgualAPrecio()
        If MessageBox.Show("Esta operación pondrá los puntos que acumula cada producto igual a su precio. ¿Desea continuar?", "Actualización de puntos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim dSet = DATOS_TABLA("select id, precio, puntos FROM tpv_productos ORDER BY id")
        If dSet.Tables(0).Rows.Count > 0 Then
            For Each Fila In dSet.Tables(0).Rows
                Dim precio = Math.Truncate(Fila("precio"))
                Dim Puntos As Integer = precio
                ' Runs one UPDATE per product as its own statement, so if the run stops partway,
                ' the rows already done keep their new points.
                dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET puntos= " & Puntos & " WHERE id= " & Fila("id")
                dbCommand.ExecuteNonQuery()
            Next
        End If
        MessageBox.Show("Operación realizada con éxito", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Copies each product's card price to its attribute rows whose price is 0, one combination at
    ''' a time.
    ''' </summary>
    Public Sub PonerPrecioAttr()
        If MessageBox.Show("Esta operación pondrá el precio de la ficha del producto a todos sus atributos que actualmente esten a 0,00 €. ¿Desea continuar?", "Actualización de precios", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        '#####################################################################
        '##### RECUPERAR CONJUNTOS DEL ATTR   #################################
        '#####################################################################
        Dim dSet = DATOS_TABLA("select id_producto, id_combinacion FROM tpv_productos_atributos WHERE precio= 0")
        If dSet.Tables(0).Rows.Count > 0 Then
            Dim elProducto As clsProductos
            For Each Fila In dSet.Tables(0).Rows

                ' A new clsProductos is loaded only when id_producto differs from the previous
                ' row's id, so consecutive rows of the same product reuse one lookup.
                If IsNothing(elProducto) Then
                    elProducto = New clsProductos("", Fila("id_producto"), False)
                Else
                    If elProducto.Id <> Fila("id_producto") Then elProducto = New clsProductos("", Fila("id_producto"), False)
                End If
                ' Attributes whose parent product no longer exists are skipped and keep their 0
                ' price.
                If elProducto.ProductosExistente Then
                    dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET precio= " & MySqlNumero(elProducto.Precio) & " WHERE id_combinacion= " & Fila("id_combinacion")
                    dbCommand.ExecuteNonQuery()
                End If
            Next
        End If

        MessageBox.Show("Operación realizada con éxito", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Repairs store rows with an empty name: if the product still exists, the name and category
    ''' are copied from its card; if not, its attributes and the store row are deleted.
    ''' </summary>
    Public Sub Borrar_Residuos_Productos()
        If MessageBox.Show("Esta operación borrará atributos y residuos de productos que hayan sido borrados de su ficha. ¿Desea continuar?", "Borrado de residuos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' The loop repeats the query after every deletion and ends only when a full pass over the
        ' rows deletes nothing. For example, with rows A (product exists), B (missing) and C: A is
        ' renamed, B is deleted, the loop restarts, and the new query returns C, plus A again if
        ' its card name is empty.
        Do
            Dim dSet = DATOS_TABLA("SELECT id FROM tpv_productos_tienda WHERE nombre= ''")
            If dSet.Tables(0).Rows.Count > 0 Then
                Dim elProducto As clsProductos
                For Each Fila In dSet.Tables(0).Rows

                    elProducto = New clsProductos("", Fila("id"), False)
                    If elProducto.ProductosExistente Then
                        dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre= '" & EscaparSql(elProducto.Nombre) & "',categoria= " & elProducto.Categoria & " WHERE id= " & Fila("id")
                        dbCommand.ExecuteNonQuery()
                    Else
                        ' Attributes are deleted before the store row, so an interrupted run still
                        ' leaves the store row to be found and cleaned on the next run.
                        dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto= " & Fila("id")
                        dbCommand.ExecuteNonQuery()
                        ' Lets the form process pending messages between the two deletes so the
                        ' window stays responsive during long runs.
                        Application.DoEvents()
                        dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id= " & Fila("id")
                        dbCommand.ExecuteNonQuery()
                        Continue Do
                    End If
                Next
                Exit Do
            Else
                Exit Do
            End If
        Loop
        MessageBox.Show("Operación realizada con éxito", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub


    ''' <summary>
    ''' Does nothing when no port is found for the active printer. A Nothing return from the lookup
    ''' also counts, because VB compares Nothing equal to "".
    ''' </summary>
    Friend Sub Abrir_Cajon()

        Dim SERIAL_CAJON As String = Obtener_Puerto_Impresora(ImpresoraActiva)
        If SERIAL_CAJON = "" Then Exit Sub

        ' The port is only checked for presence. The bytes go to the active printer whose port
        ' was checked. ESC p with pin 0 and pulse times 40, 40 is the ESC/POS
        ' drawer-kick command.
        RawPrinterHelper.SendStringToPrinter(ImpresoraActiva, Chr(27) & "p" & Chr(0) & Chr(40) & Chr(40))

    End Sub

    ''' <summary>
    ''' Searches the printers listed under the local-machine registry for one whose name matches,
    ''' ignoring case, and returns its "port" value. If the port value is empty, it shows an error
    ''' and returns "". If no printer matches, or a registry read throws (the exception is
    ''' swallowed), the function returns Nothing.
    ''' </summary>
    Private Function Obtener_Puerto_Impresora(ByVal LaImpresora As String) As String
        Try
            Dim NombreImpresora As String
            NombreImpresora = LaImpresora
            Dim Reg As Microsoft.Win32.RegistryKey
            Reg = Microsoft.Win32.Registry.LocalMachine
            Reg = Reg.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Print\Printers", False)
            Dim Instala() As String
            Instala = Reg.GetSubKeyNames
            Reg.Close()
            Dim I As Long
            For I = 0 To UBound(Instala)
                If UCase(Instala(I).ToString) = UCase(NombreImpresora) Then
                    Dim Reg2 As Microsoft.Win32.RegistryKey
                    Reg2 = Microsoft.Win32.Registry.LocalMachine
                    Reg2 = Reg2.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Print\Printers\" & Instala(I).ToString, False)
                    Dim AA As String
                    AA = Reg2.GetValue("port", "")
                    Reg2.Close()
                    If AA = "" Then
                        MsgBox("No se ha encontrado la clave PORT de la impresora seleccionada", MsgBoxStyle.Critical)
                        Obtener_Puerto_Impresora = ""
                    Else
                        Obtener_Puerto_Impresora = AA
                    End If
                    ' Moving the counter to the upper bound makes the For loop end after this
                    ' pass, so only the first matching printer is used.
                    I = UBound(Instala)
                End If
            Next
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a barcode can be sold as scanned. It is valid if it belongs to an attribute
    ''' combination, or to a product that has no attributes. It is invalid if it is unknown, or if
    ''' it belongs to a product that has attributes, because one of them must be chosen. When
    ''' vMensaje is True, the reason is shown to the user.
    ''' </summary>
    Public Function ES_ATTR_CORRECTO(ByVal vBarras As String, ByVal vMensaje As Boolean) As Boolean
        ES_ATTR_CORRECTO = False

        Dim dSet = DATOS_TABLA("SELECT id_producto FROM tpv_productos_atributos WHERE ean13= '" & EscaparSql(vBarras) & "'")
        If dSet.Tables(0).Rows.Count = 0 Then
            dSet = DATOS_TABLA("SELECT id FROM tpv_productos WHERE ean13= '" & EscaparSql(vBarras) & "'")
            If dSet.Tables(0).Rows.Count = 0 Then
                If vMensaje Then MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim Fila As DataRow = dSet.Tables(0).Rows(0)
                Dim vId As Integer = Fila("id")
                dSet = DATOS_TABLA("SELECT id_producto FROM tpv_productos_atributos WHERE id_producto= " & vId)
                If dSet.Tables(0).Rows.Count = 0 Then  '## ES UN PRODUCTO, NO UN PRODUCTO CON ATTR
                    ES_ATTR_CORRECTO = True
                Else
                    If vMensaje Then MessageBox.Show("Este es un producto con atributos. Haga la selección del atributo de este producto", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ES_ATTR_CORRECTO = False
                End If
            End If
        Else   '## ES OK
            ES_ATTR_CORRECTO = True
        End If

    End Function


    ''' <summary>
    ''' Returns True only when the product's prestashop flag equals 1. A nonzero vId looks the
    ''' product up by id and ignores the barcode. Otherwise the barcode is matched against
    ''' attributes first and then against products.
    ''' </summary>
    Public Function ES_PRESTASHOP(ByVal vBarras As String, ByVal vId As Integer) As Boolean
        ES_PRESTASHOP = False

        If vId <> 0 Then
            '#####################################################################
            '### SE DA EL ID DEL TICKET, NO UN CÓDIGO DE BARRAS EAN13
            '#####################################################################
            Dim dSet As DataSet = DATOS_TABLA("SELECT prestashop FROM tpv_productos WHERE id= " & vId)
            If dSet.Tables(0).Rows.Count = 0 Then
                Exit Function
            Else
                Dim Fila As DataRow = dSet.Tables(0).Rows(0)
                If Fila("prestashop") = 1 Then
                    ES_PRESTASHOP = True
                Else
                    ES_PRESTASHOP = False
                End If
            End If
        Else
            Dim dSet As DataSet = DATOS_TABLA("SELECT P.prestashop AS PRESTA FROM tpv_productos_atributos PA LEFT JOIN tpv_productos P ON PA.id_producto = P.id WHERE PA.ean13= '" & EscaparSql(vBarras) & "'")
            If dSet.Tables(0).Rows.Count = 0 Then
                dSet = DATOS_TABLA("SELECT prestashop FROM tpv_productos WHERE ean13= '" & EscaparSql(vBarras) & "'")  '## VEMOS SI ES UN PRODUCTO
                If dSet.Tables(0).Rows.Count = 0 Then
                    ES_PRESTASHOP = False
                Else
                    Dim Fila As DataRow = dSet.Tables(0).Rows(0)
                    If Fila("prestashop") = 1 Then
                        ES_PRESTASHOP = True
                    Else
                        ES_PRESTASHOP = False
                    End If
                End If
            Else
                Dim Fila As DataRow = dSet.Tables(0).Rows(0)
                ' The LEFT JOIN gives a null flag when the attribute's parent product row is
                ' missing, and that case is treated as not PrestaShop.
                If IsDBNull(Fila("PRESTA")) Then
                    ES_PRESTASHOP = False
                ElseIf Fila("PRESTA") = 1 Then
                    ES_PRESTASHOP = True
                Else
                    ES_PRESTASHOP = False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Updates every attribute row with this barcode. MySqlNumero formats the price for the SQL
    ''' text.
    ''' </summary>
    Public Sub ACTUALIZAR_PRECIO_ATTR(ByVal vEan13 As String, ByVal nPVP As Double)
        dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET precio= " & MySqlNumero(nPVP) & " WHERE ean13= '" & EscaparSql(vEan13) & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' When ValorAbsoluto is True, the quantity is replaced; otherwise vUnidades is subtracted. For
    ''' example, stock 10 with vUnidades 3 becomes 7, and a negative vUnidades adds stock back.
    ''' </summary>
    Public Sub ACTUALIZAR_STOCK(ByVal vEan13 As String, ByVal vUnidades As Integer, ByVal ValorAbsoluto As Boolean, ByVal vTienda As String)
        Dim dSet As DataSet
        '### ESTABLECEMOS EL STOCK EN EL TPV
        If ValorAbsoluto Then
            sqlCadena = "UPDATE tpv_productos_tienda FIELDS SET cantidad= " & vUnidades & " WHERE tienda= '" & EscaparSql(vTienda) & "' AND ean13= '" & EscaparSql(vEan13) & "'"
        Else
            sqlCadena = "UPDATE tpv_productos_tienda FIELDS SET cantidad= cantidad - " & vUnidades & " WHERE tienda= '" & EscaparSql(vTienda) & "' AND ean13= '" & EscaparSql(vEan13) & "'"
        End If
        dbCommand.CommandText = sqlCadena
        dbCommand.ExecuteNonQuery()

        '### ESTABLECEMOS EL STOCK EN PRESTASHOP
        If TicketDePrestashop = 0 Then
            If ES_PRESTASHOP(vEan13, 0) Then
                ' Checks in INFORMATION_SCHEMA that the prefixed product_attribute table exists in
                ' BaseDeDatos before joining it; if it is missing, the store update stands and
                ' PrestaShop is left unchanged.
                dSet = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME= '" & PrefijoBDAPS & "_product_attribute' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
                If dSet.Tables(0).Rows.Count = 0 Then Exit Sub
                dSet = Nothing
                dSet = DATOS_TABLA("SELECT PA.id_producto AS ID, PSA.id_product_attribute AS ID_STOCK_PS FROM tpv_productos_atributos PA LEFT JOIN " & PrefijoBDAPS & "_product_attribute PSA ON PA.ean13 = PSA.ean13 WHERE PA.ean13= '" & EscaparSql(vEan13) & "'")

                ' No attribute row means a plain product, whose PrestaShop stock row is the one
                ' with id_product_attribute 0.
                If dSet.Tables(0).Rows.Count = 0 Then
                    If ValorAbsoluto Then
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity=" & vUnidades & " WHERE id_product=" & ID_PRODUCTO(vEan13) & " AND id_product_attribute= 0"
                    Else
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= quantity - " & vUnidades & " WHERE id_product=" & ID_PRODUCTO(vEan13) & " AND id_product_attribute= 0"
                    End If
                    dbCommand.ExecuteNonQuery()
                Else
                    Dim Fila As DataRow = dSet.Tables(0).Rows(0)
                    ' The attribute exists locally but no PrestaShop combination has the same
                    ' ean13, so there is no stock row to change.
                    If IsDBNull(Fila("ID_STOCK_PS")) Then Exit Sub
                    If ValorAbsoluto Then
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= " & vUnidades & " WHERE id_product_attribute=" & Fila("ID_STOCK_PS")
                    Else
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_stock_available FIELDS SET quantity= quantity - " & vUnidades & " WHERE id_product_attribute=" & Fila("ID_STOCK_PS")
                    End If
                    dbCommand.ExecuteNonQuery()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds Cantidad × PUNTOS_PRODUCTO(Id) over the ticket's lines; for example, lines of 2 × 5
    ''' points and 1 × 3 points give 13. A ticket with no matching lines returns 0.
    ''' </summary>
    Public Function PUNTOS_TICKET(ByVal vBarrasTicket As String) As Integer
        PUNTOS_TICKET = 0
        Dim dSet As DataSet
        '### SÓLO SE CONTABILIZAN LOS PUNTOS DE LOS PRODUCTOS (SUS LÍNEAS)
        '### EN EL TICKET QUE NO SEAN REGALO. POR LO TANTO, LAS LÍNEAS
        '### CON CÓDIGO DE BARRAS A 0, NO CONTABILIZAN.
        dSet = DATOS_TABLA("SELECT Id, Cantidad FROM tpv_tickets_lineas WHERE BarrasTicket= '" & EscaparSql(vBarrasTicket) & "' AND CodigoBarras<>'0'")
        Dim Puntos As Integer
        If dSet.Tables(0).Rows.Count > 0 Then
            For Each Fila In dSet.Tables(0).Rows
                Puntos += Fila("Cantidad") * PUNTOS_PRODUCTO(Fila("Id"))
            Next
        End If
        PUNTOS_TICKET = Puntos
    End Function

    ''' <summary>
    ''' Makes text usable inside single-quoted SQL literals by doubling backslashes and single
    ''' quotes, so O'Brien becomes O''Brien. Nothing becomes an empty string.
    ''' </summary>
    Private Function EscaparSql(ByVal vTexto As String) As String
        If vTexto Is Nothing Then Return ""
        Return vTexto.Replace("\", "\\").Replace("'", "''")
    End Function


End Module
