Imports System.Data.Odbc

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors the shop database into the local tpv_ tables in a fixed order of phases: language
    ''' id, categories, attribute groups, attributes, attribute links, products changed since the
    ''' last run, products flagged for update, customers and suppliers. Each phase has its own Try,
    ''' so an exception shows a message box and the next phase still runs. flagDETENER instead jumps
    ''' to Seguir and skips every later phase. All writes go through the shared dbCommand, whose
    ''' parameter list is cleared before and after each parameterised statement.
    ''' </summary>
    Private Sub Sincronizar_Actualizaciones()
        Dim T_Fechasincronizacion As Date
        Dim Query_Tabla As New DataSet
        Dim Query_Tabla_2 As New DataSet
        Dim Query_Tabla_3 As New DataSet
        Dim Query_Tabla_4 As New DataSet
        Dim Query_Tabla_5 As New DataSet
        Dim Query_Tabla_6 As New DataSet
        Dim Query_Tabla_7 As New DataSet
        Dim Control_IVA As Integer
        Dim Control_PVP As Double
        ' a(1) to a(5) hold the distinct tax rates met in the current product pass, with -1
        ' marking a free slot; a(0) is never used. A product's IVA value is the index of its rate
        ' in this table.
        Dim a(5) As Double
        Dim r As Integer
        Dim Cantidad As Integer
        Dim id_stock_prestashop As Integer
        Dim IVA As Integer
        Dim porc_iva As Double
        Dim Ean13 As String
        Dim C_Ean13 As String
        Dim Texto_Larga As String
        Dim Label_Busqueda As String
        Dim Descripcion As String
        Dim N_Producto As String
        Dim id_producto As Integer
        Dim Proveedor As Integer
        Dim Categoria As Integer
        Dim Combinacion As Integer
        Dim Atributo As Integer
        Dim GrupoAtributo As Integer
        Dim Total_PVP As Double

        ' When the connection has already failed, every phase is skipped. Seguir still updates the
        ' label and starts the timer, but the image-folder message is not shown.
        If FlagErrorConexion Then GoTo Seguir
        ' DoEvents lets the form repaint the status labels and handle pending input between steps;
        ' inside each loop, flagDETENER is tested right after such a call.
        Application.DoEvents()

        'RECUPERAMOS EL ISO_CODE DE LA TIENDA SELECCIONADA PARA SINCRONIZAR
        Query_Tabla = DATOS_TABLA("SELECT id_lang, iso_code " _
                                & "FROM " & PrefijoBDAPS & "_lang " _
                                & "WHERE iso_code= 'es'")
        ' Each matching row overwrites cod_LANG, so the last 'es' row wins. With no row, cod_LANG
        ' keeps its earlier value, and every later language filter uses that value.
        If Query_Tabla.Tables(0).Rows.Count > 0 Then
            For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                cod_LANG = fila(0)
            Next
        End If
        Query_Tabla = Nothing

        'SELECCIONAMOS LAS CATEGORIAS DE PRESTASHOP
        Try
            ' Category names in the selected language, read as id/name pairs that are copied
            ' one-to-one into tpv_categorias.
            Query_Tabla = DATOS_TABLA("SELECT id_category, name " _
                                    & "FROM " & PrefijoBDAPS & "_category_lang " _
                                    & "WHERE id_lang=" & cod_LANG _
                                    & " ORDER BY name")

            ' Wipe-and-reload: the local table is emptied only when the shop returned rows, so an
            ' empty result leaves the previous categories in place. An exception after the DELETE
            ' leaves the table partly filled until the next run.
            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando CATEGORIAS ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_categorias"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    dbCommand.Parameters.Clear()
                    ' The numeric id is concatenated into the SQL, while the name is passed as a
                    ' parameter, so quotes inside names do not end up in the SQL text.
                    dbCommand.CommandText = "INSERT INTO tpv_categorias SET id=" & fila("id_category") & ",nombre=?"
                    dbCommand.Parameters.AddWithValue("nombre", fila("name"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    lblDetalle.Text = fila("name")
                    Application.DoEvents()
                    ' A stop request jumps straight to Seguir, so products, customers and
                    ' suppliers are not synchronised in this run.
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        'SELECCIONAMOS LOS GRUPOS DE ATRIBUTOS EXISTENTES EN PRESTASHOP
        Try
            ' Attribute group names for the selected language, e.g. the group that later appears
            ' before the colon in a combination description.
            Query_Tabla = DATOS_TABLA("SELECT id_attribute_group, name " _
                                    & "FROM " & PrefijoBDAPS & "_attribute_group_lang " _
                                    & "WHERE id_lang=" & cod_LANG _
                                    & " ORDER BY name")

            ' Same wipe-and-reload rule as categories: tpv_atributos_grupos is cleared only if the
            ' shop returned at least one group.
            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando GRUPOS DE ATRIBUTOS ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_atributos_grupos"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_grupos SET id=" & fila("id_attribute_group") & ",nombre=?"
                    dbCommand.Parameters.AddWithValue("nombre", fila("name"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    lblDetalle.Text = fila("name")
                    Application.DoEvents()
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        'SELECCIONAMOS LOS ATRIBUTOS EXISTENTES
        Try
            ' Attribute value names for the selected language; in the loop, fila(0) is
            ' id_attribute because of its position in the SELECT list.
            Query_Tabla = DATOS_TABLA("SELECT id_attribute, name " _
                                    & "FROM " & PrefijoBDAPS & "_attribute_lang " _
                                    & "WHERE id_lang=" & cod_LANG _
                                    & " ORDER BY name")

            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando ATRIBUTOS ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_atributos"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "INSERT INTO tpv_atributos SET id=" & fila(0) & ",nombre=?"
                    dbCommand.Parameters.AddWithValue("nombre", fila("name"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    lblDetalle.Text = fila("name")
                    Application.DoEvents()
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        'SELECCIONAMOS LAS ASOCIACIONES DE ATRIBUTOS
        Try
            ' Pairs each attribute with its group. There is no language filter because this table
            ' holds only ids.
            Query_Tabla = DATOS_TABLA("SELECT id_attribute, id_attribute_group " _
                                    & "FROM " & PrefijoBDAPS & "_attribute " _
                                    & "ORDER BY id_attribute_group DESC, id_attribute DESC")

            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando ATRIBUTOS (ENLAZANDO) ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_atributos_enlace"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    ' Both values are numeric ids concatenated into the SQL, so this insert uses
                    ' no parameters.
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & fila(0) & ",id_atributos_grupos=" & fila(1)
                    dbCommand.ExecuteNonQuery()

                    ' Shows the group and attribute ids, e.g. "3 ~ 17", because this table carries
                    ' no names.
                    lblDetalle.Text = fila("id_attribute_group") & " ~ " & fila("id_attribute")
                    Application.DoEvents()
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        'SELECCIONAMOS LOS PRODUCTOS DE PRESTASHOP
        Try
            ' FechaSincronizacion is the stamp saved by the last product pass that finished. Only
            ' products whose date_upd is later than this stamp are rebuilt below.
            Dim Control As New clsParametros
            T_Fechasincronizacion = Control.FechaSincronizacion
            Control = Nothing

            ' Products are visited in name order for the selected language; supplier, price, tax,
            ' codes and stock are fetched separately for each row.
            Query_Tabla = DATOS_TABLA("SELECT id_product, name, description, meta_keywords " _
                                    & "FROM " & PrefijoBDAPS & "_product_lang " _
                                    & "WHERE id_lang=" & cod_LANG _
                                    & " ORDER BY name")
            If Query_Tabla.Tables(0).Rows.Count > 0 Then

                'FECHA DE INICIO, SE GUARDA EN TPV_PARAMETROS AL TERMINAR
                Dim F_Sincronizacion As String = Format(Now, "yyyy-MM-dd HH:mm:ss")

                ' REC counts down once per product row, so the label shows how many remain; e.g.
                ' 120 rows give "Quedan 119" on the first product.
                Dim REC As Integer = Query_Tabla.Tables(0).Rows.Count

                lblSync.Text = "Sincronizando PRODUCTOS ..."
                Application.DoEvents()

                ' The rate slots restart at -1 for this pass, so IVA indexes are assigned afresh
                ' in the order in which rates are first met.
                For r = 1 To 5
                    a(r) = -1
                Next

                For Each fila1 As DataRow In Query_Tabla.Tables(0).Rows
                    REC = REC - 1
                    lblSync.Text = "Sincronizando PRODUCTOS ... Quedan " & REC
                    id_producto = fila1("id_product")
                    N_Producto = fila1("name")
                    ' Concatenating with "" turns a DBNull description into an empty string.
                    ' Single quotes are then replaced with an acute accent.
                    Texto_Larga = "" & fila1("description")
                    Texto_Larga = Replace(Texto_Larga, "'", "´")

                    Label_Busqueda = "" & fila1("meta_keywords")
                    ' Products without meta keywords use their name as search labels; e.g.
                    ' "Camiseta" with no keywords gets the label "Camiseta".
                    If Label_Busqueda = "" Then Label_Busqueda = N_Producto

                    lblDetalle.Text = N_Producto
                    Application.DoEvents()

                    ' The product's main row supplies the supplier, default category, net price,
                    ' ean13, reference, tax rules group and last update date.
                    Query_Tabla_2 = DATOS_TABLA("SELECT id_supplier, id_category_default, price, ean13, reference, id_tax_rules_group, date_upd " _
                                              & "FROM " & PrefijoBDAPS & "_product " _
                                              & "WHERE id_product=" & id_producto)
                    If Query_Tabla_2.Tables(0).Rows.Count > 0 Then
                        For Each fila2 As DataRow In Query_Tabla_2.Tables(0).Rows
                            ' Only products changed after the saved stamp are rebuilt. Unchanged
                            ' products keep their local rows, including stock, exactly as they
                            ' were.
                            If fila2("date_upd") > T_Fechasincronizacion Then
                                dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id=" & id_producto
                                dbCommand.ExecuteNonQuery()

                                ' The combination ids must be read from tpv_productos_atributos
                                ' before that table is purged a few steps later. Otherwise their
                                ' rows in tpv_productos_combinacion could no longer be found by
                                ' id.
                                Query_Tabla_6 = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_atributos WHERE id_producto=" & id_producto)
                                If Query_Tabla_6.Tables(0).Rows.Count > 0 Then
                                    For Each fila6 As DataRow In Query_Tabla_6.Tables(0).Rows
                                        dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion=" & fila6("id_combinacion")
                                        dbCommand.ExecuteNonQuery()
                                    Next
                                End If

                                dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto=" & id_producto
                                dbCommand.ExecuteNonQuery()

                                ' Store rows are removed by product id here. They are recreated
                                ' further on only when FlagCrearEnTienda is set.
                                dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id=" & id_producto
                                dbCommand.ExecuteNonQuery()

                                Proveedor = fila2("id_supplier")
                                Categoria = fila2("id_category_default")
                                Control_IVA = 0 : porc_iva = 0
                                ' Tax is resolved in two steps: the rules group gives id_tax, and
                                ' id_tax gives the rate. With several rules, the last row wins.
                                ' With no rule, Control_IVA stays 0; if no tax has id 0, porc_iva
                                ' also stays 0 and the price is stored without tax.
                                Query_Tabla_3 = DATOS_TABLA("SELECT id_tax " _
                                                          & "FROM " & PrefijoBDAPS & "_tax_rule " _
                                                          & "WHERE id_tax_rules_group= " & fila2("id_tax_rules_group"))
                                If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                    For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                        Control_IVA = fila3("id_tax")
                                    Next
                                End If
                                Query_Tabla_3 = Nothing

                                Query_Tabla_3 = DATOS_TABLA("SELECT rate " _
                                                          & "FROM " & PrefijoBDAPS & "_tax " _
                                                          & "WHERE id_tax= " & Control_IVA)
                                If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                    For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                        porc_iva = fila3("rate")
                                    Next
                                End If
                                Query_Tabla_3 = Nothing
                                ' Gross price = net price × (1 + rate/100), formatted with
                                ' Formato2 and converted back to Double. Example: a net price of
                                ' 10 at 21% gives 10 × 1.21 = 12.1.
                                Control_PVP = Format(fila2("price") * (1 + porc_iva / 100), Formato2)
                                ' Reuses the slot that already holds this rate. Example: rates met
                                ' in the order 21, 10, 21 give IVA 1, 2, 1.
                                For r = 1 To 5
                                    If a(r) = porc_iva Then
                                        IVA = r
                                        GoTo Siguiente
                                    End If
                                Next
                                ' A rate not seen yet takes the first free slot, which records it
                                ' for later products in this pass.
                                For r = 1 To 5
                                    If a(r) = -1 Then
                                        a(r) = porc_iva
                                        IVA = r
                                        Exit For
                                    End If
                                Next
Siguiente:
                                ' The shop's ean13 is kept when it is neither null nor empty.
                                ' Otherwise GenerarCodigoBarras is called with a date-time format
                                ' string, and the new code is written back to the shop product so
                                ' later syncs read it directly. C_Ean13 takes the reference when
                                ' there is one, otherwise the generated code.
                                If IsDBNull(fila2("ean13")) Then
                                    If IsDBNull(fila2("reference")) Then
                                        Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                        C_Ean13 = Ean13
                                        EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", Ean13, id_producto)
                                    Else
                                        C_Ean13 = fila2("reference")
                                        Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & Ean13 & "' WHERE id_product= " & id_producto
                                        dbCommand.ExecuteNonQuery()
                                    End If
                                Else
                                    If fila2("ean13") = "" Then
                                        If IsDBNull(fila2("reference")) Then
                                            Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                            C_Ean13 = Ean13
                                            EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", Ean13, id_producto)
                                        Else
                                            C_Ean13 = fila2("reference")
                                            Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & Ean13 & "' WHERE id_product= " & id_producto
                                            dbCommand.ExecuteNonQuery()
                                        End If
                                    Else
                                        Ean13 = fila2("ean13")
                                        C_Ean13 = "" & fila2("reference")
                                    End If
                                End If

                                'SI NO TIENE COMBINACIONES 
                                Cantidad = 0 : id_stock_prestashop = 0
                                ' Product-level stock is the stock_available row with
                                ' id_product_attribute 0, and negative quantities are clamped to
                                ' 0. The tpv_productos row is inserted inside this loop, so a
                                ' product with no such stock row gets no tpv_productos row.
                                Query_Tabla_3 = DATOS_TABLA("SELECT quantity, id_stock_available " _
                                                          & "FROM " & PrefijoBDAPS & "_stock_available " _
                                                          & "WHERE id_product= " & id_producto & " AND id_product_attribute= 0")
                                If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                    For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                        Cantidad = fila3("quantity") : If Cantidad < 0 Then Cantidad = 0
                                        id_stock_prestashop = fila3("id_stock_available")

                                        'PRODUCTOS TPV
                                        dbCommand.Parameters.Clear()
                                        ' Numeric values are concatenated into the SQL: id, price
                                        ' through MySqlNumero, category, supplier, IVA slot,
                                        ' quantity and stock id. Ean13, name, description and
                                        ' labels go in as parameters, added in the same order as
                                        ' their ? markers.
                                        dbCommand.CommandText = "INSERT INTO tpv_productos SET ean13=?,id=" & id_producto & ",nombre=?,precio=" & MySqlNumero(Control_PVP) & ",categoria=" & Categoria & ",proveedor=" & Proveedor & ",IVA=" & IVA & ",cantidad=" & Cantidad & ",id_stock_prestashop=" & id_stock_prestashop & ",descripcion=?,etiquetas=?"
                                        dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                        dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                        dbCommand.Parameters.AddWithValue("descripcion", Texto_Larga)
                                        dbCommand.Parameters.AddWithValue("etiquetas", Label_Busqueda)
                                        dbCommand.ExecuteNonQuery()
                                        dbCommand.Parameters.Clear()
                                    Next
                                End If

                                ' Fetches the image for the base product under its Ean13. Each
                                ' combination later calls this again with its own code.
                                Descargar_Imagen(id_producto, Ean13)

                                ' Store stock: a new row is inserted when this Ean13 has none in
                                ' the selected store. Otherwise the quantity is added to the
                                ' existing value, e.g. 3 already stored plus 5 gives 8. Both
                                ' branches share the ExecuteNonQuery after End If.
                                If FlagCrearEnTienda Then
                                    Dim QR As DataSet
                                    QR = DATOS_TABLA("SELECT cantidad " _
                                                        & "FROM tpv_productos_tienda " _
                                                        & "WHERE ean13= '" & Ean13 & "' AND tienda= '" & TiendaSeleccionada & "'")
                                    If QR.Tables(0).Rows.Count = 0 Then
                                        dbCommand.Parameters.Clear()
                                        dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & id_producto & ",ean13=?,nombre=?,cantidad=" & MySqlNumero(Cantidad) & ",categoria=" & Categoria & ",tienda=?"
                                        dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                        dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                        dbCommand.Parameters.AddWithValue("tienda", TiendaSeleccionada)
                                    Else
                                        Dim fila_qr As DataRow : fila_qr = QR.Tables(0).Rows(0)
                                        Dim XStock As Integer = fila_qr("cantidad")
                                        dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET Cantidad= " & MySqlNumero(XStock + Cantidad) & " WHERE ean13= '" & Ean13 & "' AND tienda='" & TiendaSeleccionada & "'"
                                    End If
                                    QR = Nothing
                                    dbCommand.ExecuteNonQuery()
                                    dbCommand.Parameters.Clear()
                                End If

                                '*********************************
                                ' PRODUCTOS CON COMBINACIONES
                                '*********************************
                                Query_Tabla_3 = DATOS_TABLA("SELECT id_product_attribute, ean13, reference, price " _
                                                          & "FROM " & PrefijoBDAPS & "_product_attribute " _
                                                          & "WHERE id_product= " & id_producto)
                                ' Each combination gets its own stock, code, price, description
                                ' and link rows, built from the product values worked out above.
                                If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                    For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                        Combinacion = fila3("id_product_attribute")
                                        Cantidad = 0 : id_stock_prestashop = 0

                                        Query_Tabla_4 = DATOS_TABLA("SELECT quantity, id_stock_available " _
                                                                  & "FROM " & PrefijoBDAPS & "_stock_available " _
                                                                  & "WHERE id_product= " & id_producto & " AND id_product_attribute= " & Combinacion)
                                        ' Quantity comes from the combination's stock_available
                                        ' row and is clamped to 0. With no row, both the quantity
                                        ' and the stock id stay 0.
                                        If Query_Tabla_4.Tables(0).Rows.Count > 0 Then
                                            For Each fila4 As DataRow In Query_Tabla_4.Tables(0).Rows
                                                Cantidad = fila4("quantity") : If Cantidad < 0 Then Cantidad = 0
                                                id_stock_prestashop = fila4("id_stock_available")
                                            Next
                                        End If
                                        Query_Tabla_4 = Nothing

                                        ' Same rule as for the base product: a missing or empty
                                        ' combination code is generated and written back to the
                                        ' shop's combination row.
                                        If IsDBNull(fila3("ean13")) Then
                                            Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & Ean13 & "' WHERE id_product_attribute= " & Combinacion
                                            dbCommand.ExecuteNonQuery()
                                        Else
                                            If fila3("ean13") = "" Then
                                                Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & Ean13 & "' WHERE id_product_attribute= " & Combinacion
                                                dbCommand.ExecuteNonQuery()

                                            Else
                                                Ean13 = fila3("ean13")
                                            End If
                                        End If

                                        ' Combination price = base gross price + price impact
                                        ' taxed at the product's rate. Example: base 12.1 with an
                                        ' impact of 2 at 21% gives 12.1 + 2.42 = 14.52. A total of
                                        ' exactly 0 falls back to the base price, e.g. an impact
                                        ' of -10 on a net price of 10.
                                        Total_PVP = Format(Control_PVP + fila3("price") * (1 + porc_iva / 100), Formato2)
                                        If Total_PVP = 0 Then Total_PVP = Control_PVP

                                        Descripcion = ""
                                        Atributo = 0
                                        ' Each attribute of the combination adds "group: value | "
                                        ' to Descripcion and one link row. The group id comes from
                                        ' the shop's attribute table and stays 0 if it is not
                                        ' found.
                                        Query_Tabla_4 = DATOS_TABLA("SELECT id_attribute " _
                                                                  & "FROM " & PrefijoBDAPS & "_product_attribute_combination " _
                                                                  & "WHERE id_product_attribute= " & Combinacion)
                                        If Query_Tabla_4.Tables(0).Rows.Count > 0 Then
                                            For Each fila4 As DataRow In Query_Tabla_4.Tables(0).Rows
                                                Atributo = fila4("id_attribute")

                                                GrupoAtributo = 0
                                                Query_Tabla_5 = DATOS_TABLA("SELECT id_attribute_group " _
                                                                          & "FROM " & PrefijoBDAPS & "_attribute " _
                                                                          & "WHERE id_attribute= " & Atributo)
                                                If Query_Tabla_5.Tables(0).Rows.Count > 0 Then
                                                    For Each fila5 As DataRow In Query_Tabla_5.Tables(0).Rows
                                                        GrupoAtributo = fila5("id_attribute_group")
                                                    Next
                                                End If
                                                Query_Tabla_4 = Nothing

                                                ' The readable text comes from NOMBRE_GATRIBUTO and
                                                ' NOMBRE_ATRIBUTO, called with the ids found here.
                                                Descripcion = Descripcion & NOMBRE_GATRIBUTO(GrupoAtributo) & ": " & NOMBRE_ATRIBUTO(Atributo) & " | "

                                                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & Combinacion & ",id_atributo=" & Atributo & ",id_gatributo=" & GrupoAtributo
                                                dbCommand.ExecuteNonQuery()
                                            Next
                                        End If
                                        ' Removes the trailing " | " (3 characters). Example:
                                        ' "Talla: M | Color: Rojo | " becomes "Talla: M | Color:
                                        ' Rojo".
                                        If Descripcion <> "" Then Descripcion = Strings.Left(Descripcion, Len(Descripcion) - 3)

                                        dbCommand.Parameters.Clear()
                                        ' The description is stored with a leading space. Ean13,
                                        ' quantity and price here are the combination's own
                                        ' values, not the base product's.
                                        dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET id_producto=" & id_producto & ",id_combinacion=" & Combinacion & ",descripcion=?,ean13='" & Ean13 & "',cantidad=" & Cantidad & ",precio=" & MySqlNumero(Total_PVP) & ",id_stock_prestashop=" & id_stock_prestashop
                                        dbCommand.Parameters.AddWithValue("descripcion", " " & Descripcion)
                                        dbCommand.ExecuteNonQuery()
                                        dbCommand.Parameters.Clear()

                                        ' The image is fetched again under the combination's
                                        ' Ean13, so each code gets its own stored image.
                                        Descargar_Imagen(id_producto, Ean13)
                                        Application.DoEvents()

                                        ' Uses the combination's Ean13 and Cantidad, so each
                                        ' combination gets or updates its own store row keyed by
                                        ' its code.
                                        If FlagCrearEnTienda Then
                                            Dim QR As DataSet
                                            QR = DATOS_TABLA("SELECT cantidad " _
                                                                & "FROM tpv_productos_tienda " _
                                                                & "WHERE ean13= '" & Ean13 & "' AND tienda= '" & TiendaSeleccionada & "'")
                                            If QR.Tables(0).Rows.Count = 0 Then
                                                dbCommand.Parameters.Clear()
                                                dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & id_producto & ",ean13=?,nombre=?,cantidad=" & MySqlNumero(Cantidad) & ",categoria=" & Categoria & ",tienda=?"
                                                dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                                dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                                dbCommand.Parameters.AddWithValue("tienda", TiendaSeleccionada)
                                            Else
                                                Dim fila_qr As DataRow : fila_qr = QR.Tables(0).Rows(0)
                                                Dim XStock As Integer = fila_qr("cantidad")
                                                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET Cantidad= " & MySqlNumero(XStock + Cantidad) & " WHERE ean13= '" & Ean13 & "' AND tienda='" & TiendaSeleccionada & "'"
                                            End If
                                            QR = Nothing
                                            dbCommand.ExecuteNonQuery()
                                            dbCommand.Parameters.Clear()
                                        End If
                                    Next
                                End If
                            End If
                            ' Checked once for each product row; a stop here also skips the stamp
                            ' update that follows the loop.
                            If flagDETENER Then GoTo Seguir
                        Next
                    End If
                Next

                'ACTUALIZAMOS LA FECHA_SINCRONIZACION EN TPV_PARAMETROS
                dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET fecha_sincronizacion= '" & F_Sincronizacion & "'"
                ' The stamp taken before the loop is written only after every product has been
                ' processed. A stop or an exception skips this write, so the next run reconsiders
                ' every product changed since the older stamp. Because the stamp is taken at the
                ' start, changes made during the run are still newer than the saved value.
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()


        '******************************************************************************
        '   ACTUALIZAR SÓLO LOS PRODUCTOS DESTACADOS PARA SU ACTUALIZACIÓN EN SUPERETE
        'Se necesita añadir en la tabla product de PRESTASHOP un campo de tipo TinyInt
        'para indicar que se actualice el producto. Este campo se pondrá a 1 en la 
        'BBDD modificando el código Javascript o el PHP del módulo de precios para
        'que adminda producto y proveedor y haga una llamada al webservice de PS.
        '******************************************************************************
        Query_Tabla = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= '" & PrefijoBDAPS & "_product' AND COLUMN_NAME= 'actualizar' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        ' The flagged-product pass runs only when the shop's product table in BaseDeDatos has an
        ' actualizar column. Rows.Count is used as a Boolean, where any non-zero count means the
        ' column exists.
        If Query_Tabla.Tables(0).Rows.Count Then
            Query_Tabla = Nothing

            Try
                'SELECCIONAMOS LOS PRODUCTOS DE PRESTASHOP
                Query_Tabla_2 = DATOS_TABLA("SELECT id_product, id_supplier, id_category_default, price, ean13, reference, id_tax_rules_group, date_upd " _
                                          & "FROM " & PrefijoBDAPS & "_product WHERE actualizar= 1")
                ' Processes products with actualizar = 1 whatever their date_upd, rebuilding their
                ' local rows with the same steps as the date-based pass.
                If Query_Tabla_2.Tables(0).Rows.Count > 0 Then
                    Dim REC As Integer = Query_Tabla_2.Tables(0).Rows.Count

                    lblSync.Text = "Sincronizando PRODUCTOS ..."
                    Application.DoEvents()

                    ' The slots restart here, so IVA numbers in this pass are assigned
                    ' independently of the previous pass.
                    For r = 1 To 5
                        a(r) = -1
                    Next

                    For Each fila2 As DataRow In Query_Tabla_2.Tables(0).Rows

                        Query_Tabla = DATOS_TABLA("SELECT id_product, name, description, meta_keywords " _
                                                & "FROM " & PrefijoBDAPS & "_product_lang " _
                                                & "WHERE id_lang=" & cod_LANG & " AND id_product=" & fila2("id_product"))
                        ' A product with no name row in the selected language is neither rebuilt
                        ' nor counted in REC, but its flag is still reset at the end of the
                        ' iteration.
                        If Query_Tabla.Tables(0).Rows.Count > 0 Then
                            Dim fila1 As DataRow : fila1 = Query_Tabla.Tables(0).Rows(0)

                            REC = REC - 1
                            lblSync.Text = "Sincronizando PRODUCTOS ... Quedan " & REC
                            id_producto = fila1("id_product")
                            N_Producto = fila1("name")
                            Texto_Larga = "" & fila1("description")
                            Texto_Larga = Replace(Texto_Larga, "'", "´")

                            Label_Busqueda = "" & fila1("meta_keywords")
                            If Label_Busqueda = "" Then Label_Busqueda = N_Producto

                            lblDetalle.Text = N_Producto
                            Application.DoEvents()

                            ' Same purge order as the date-based pass: product row first, then
                            ' combination links read before tpv_productos_atributos is emptied,
                            ' then store rows.
                            dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id=" & id_producto
                            dbCommand.ExecuteNonQuery()

                            Query_Tabla_6 = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_atributos WHERE id_producto=" & id_producto)
                            If Query_Tabla_6.Tables(0).Rows.Count > 0 Then
                                For Each fila6 As DataRow In Query_Tabla_6.Tables(0).Rows
                                    dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion=" & fila6("id_combinacion")
                                    dbCommand.ExecuteNonQuery()
                                Next
                            End If

                            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto=" & id_producto
                            dbCommand.ExecuteNonQuery()

                            dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id=" & id_producto
                            dbCommand.ExecuteNonQuery()

                            Proveedor = fila2("id_supplier")
                            Categoria = fila2("id_category_default")
                            Control_IVA = 0 : porc_iva = 0
                            Query_Tabla_3 = DATOS_TABLA("SELECT id_tax " _
                                                      & "FROM " & PrefijoBDAPS & "_tax_rule " _
                                                      & "WHERE id_tax_rules_group= " & fila2("id_tax_rules_group"))
                            If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                    Control_IVA = fila3("id_tax")
                                Next
                            End If
                            Query_Tabla_3 = Nothing

                            ' Same two-step tax lookup; with no matching tax the rate stays 0 and
                            ' the price stays net.
                            Query_Tabla_3 = DATOS_TABLA("SELECT rate " _
                                                      & "FROM " & PrefijoBDAPS & "_tax " _
                                                      & "WHERE id_tax= " & Control_IVA)
                            If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                    porc_iva = fila3("rate")
                                Next
                            End If
                            Query_Tabla_3 = Nothing
                            ' Same gross price formula, e.g. a net price of 20 at 10% gives 22.
                            Control_PVP = Format(fila2("price") * (1 + porc_iva / 100), Formato2)
                            For r = 1 To 5
                                If a(r) = porc_iva Then
                                    IVA = r
                                    GoTo Siguiente1
                                End If
                            Next
                            For r = 1 To 5
                                If a(r) = -1 Then
                                    a(r) = porc_iva
                                    IVA = r
                                    Exit For
                                End If
                            Next
Siguiente1:
                            ' Same code rule: a null or empty ean13 is replaced by a generated
                            ' code, which is written back to the shop.
                            If IsDBNull(fila2("ean13")) Then
                                If IsDBNull(fila2("reference")) Then
                                    Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                    C_Ean13 = Ean13
                                    EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", Ean13, id_producto)
                                Else
                                    C_Ean13 = fila2("reference")
                                    Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                    dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & Ean13 & "' WHERE id_product= " & id_producto
                                    dbCommand.ExecuteNonQuery()
                                End If
                            Else
                                If fila2("ean13") = "" Then
                                    If IsDBNull(fila2("reference")) Then
                                        Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                        C_Ean13 = Ean13
                                        EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", Ean13, id_producto)
                                    Else
                                        C_Ean13 = fila2("reference")
                                        Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & Ean13 & "' WHERE id_product= " & id_producto
                                        dbCommand.ExecuteNonQuery()
                                    End If
                                Else
                                    Ean13 = fila2("ean13")
                                    C_Ean13 = "" & fila2("reference")
                                End If
                            End If

                            'SI NO TIENE COMBINACIONES 
                            Cantidad = 0 : id_stock_prestashop = 0
                            ' Only the stock row with id_product_attribute 0 creates the
                            ' tpv_productos row, and negative stock is clamped to 0.
                            Query_Tabla_3 = DATOS_TABLA("SELECT quantity, id_stock_available " _
                                                      & "FROM " & PrefijoBDAPS & "_stock_available " _
                                                      & "WHERE id_product= " & id_producto & " AND id_product_attribute= 0")
                            If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                    Cantidad = fila3("quantity") : If Cantidad < 0 Then Cantidad = 0
                                    id_stock_prestashop = fila3("id_stock_available")

                                    'PRODUCTOS TPV       (stock_prestashop = ID_STOCK_AVAILABLE de la tabla STOCK_AVAILABLE)
                                    dbCommand.Parameters.Clear()
                                    dbCommand.CommandText = "INSERT INTO tpv_productos SET ean13=?,id=" & id_producto & ",nombre=?,precio=" & MySqlNumero(Control_PVP) & ",categoria=" & Categoria & ",proveedor=" & Proveedor & ",IVA=" & IVA & ",cantidad=" & Cantidad & ",id_stock_prestashop=" & id_stock_prestashop & ",descripcion=?,etiquetas=?"
                                    dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                    dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                    dbCommand.Parameters.AddWithValue("descripcion", Texto_Larga)
                                    dbCommand.Parameters.AddWithValue("etiquetas", Label_Busqueda)
                                    dbCommand.ExecuteNonQuery()
                                    dbCommand.Parameters.Clear()
                                Next
                            End If

                            Descargar_Imagen(id_producto, Ean13)

                            ' Same store rule: insert when the code is missing for the selected
                            ' store, otherwise add this quantity to the stored one.
                            If FlagCrearEnTienda Then
                                Dim QR As DataSet
                                QR = DATOS_TABLA("SELECT cantidad " _
                                                    & "FROM tpv_productos_tienda " _
                                                    & "WHERE ean13= '" & Ean13 & "' AND tienda= '" & TiendaSeleccionada & "'")
                                If QR.Tables(0).Rows.Count = 0 Then
                                    dbCommand.Parameters.Clear()
                                    dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & id_producto & ",ean13=?,nombre=?,cantidad=" & MySqlNumero(Cantidad) & ",categoria=" & Categoria & ",tienda=?"
                                    dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                    dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                    dbCommand.Parameters.AddWithValue("tienda", TiendaSeleccionada)
                                Else
                                    Dim fila_qr As DataRow : fila_qr = QR.Tables(0).Rows(0)
                                    Dim XStock As Integer = fila_qr("cantidad")
                                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET Cantidad= " & MySqlNumero(XStock + Cantidad) & " WHERE ean13= '" & Ean13 & "' AND tienda='" & TiendaSeleccionada & "'"
                                End If
                                QR = Nothing
                                dbCommand.ExecuteNonQuery()
                                dbCommand.Parameters.Clear()
                            End If

                            '*********************************
                            ' PRODUCTOS CON COMBINACIONES
                            '*********************************
                            Query_Tabla_3 = DATOS_TABLA("SELECT id_product_attribute, ean13, reference, price " _
                                                      & "FROM " & PrefijoBDAPS & "_product_attribute " _
                                                      & "WHERE id_product= " & id_producto)
                            If Query_Tabla_3.Tables(0).Rows.Count > 0 Then
                                For Each fila3 As DataRow In Query_Tabla_3.Tables(0).Rows
                                    Combinacion = fila3("id_product_attribute")
                                    Cantidad = 0 : id_stock_prestashop = 0

                                    Query_Tabla_4 = DATOS_TABLA("SELECT quantity, id_stock_available " _
                                                          & "FROM " & PrefijoBDAPS & "_stock_available " _
                                                          & "WHERE id_product= " & id_producto & " AND id_product_attribute= " & Combinacion)
                                    If Query_Tabla_4.Tables(0).Rows.Count > 0 Then
                                        For Each fila4 As DataRow In Query_Tabla_4.Tables(0).Rows
                                            Cantidad = fila4("quantity") : If Cantidad < 0 Then Cantidad = 0
                                            id_stock_prestashop = fila4("id_stock_available")
                                        Next
                                    End If
                                    Query_Tabla_4 = Nothing

                                    If IsDBNull(fila3("ean13")) Then
                                        Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & Ean13 & "' WHERE id_product_attribute= " & Combinacion
                                        dbCommand.ExecuteNonQuery()
                                    Else
                                        If fila3("ean13") = "" Then
                                            Ean13 = GenerarCodigoBarras("ddMMyyHHmmssf")
                                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & Ean13 & "' WHERE id_product_attribute= " & Combinacion
                                            dbCommand.ExecuteNonQuery()

                                        Else
                                            Ean13 = fila3("ean13")
                                        End If
                                    End If

                                    ' Same combination price rule: base gross price plus the taxed
                                    ' impact, falling back to the base price when the total is 0.
                                    Total_PVP = Format(Control_PVP + fila3("price") * (1 + porc_iva / 100), Formato2)
                                    If Total_PVP = 0 Then Total_PVP = Control_PVP

                                    Descripcion = ""
                                    Atributo = 0
                                    Query_Tabla_4 = DATOS_TABLA("SELECT id_attribute " _
                                                              & "FROM " & PrefijoBDAPS & "_product_attribute_combination " _
                                                              & "WHERE id_product_attribute= " & Combinacion)
                                    If Query_Tabla_4.Tables(0).Rows.Count > 0 Then
                                        For Each fila4 As DataRow In Query_Tabla_4.Tables(0).Rows
                                            Atributo = fila4("id_attribute")

                                            GrupoAtributo = 0
                                            Query_Tabla_5 = DATOS_TABLA("SELECT id_attribute_group " _
                                                                      & "FROM " & PrefijoBDAPS & "_attribute " _
                                                                      & "WHERE id_attribute= " & Atributo)
                                            If Query_Tabla_5.Tables(0).Rows.Count > 0 Then
                                                For Each fila5 As DataRow In Query_Tabla_5.Tables(0).Rows
                                                    GrupoAtributo = fila5("id_attribute_group")
                                                Next
                                            End If
                                            Query_Tabla_4 = Nothing

                                            Descripcion = Descripcion & NOMBRE_GATRIBUTO(GrupoAtributo) & ": " & NOMBRE_ATRIBUTO(Atributo) & " | "

                                            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & Combinacion & ",id_atributo=" & Atributo & ",id_gatributo=" & GrupoAtributo
                                            dbCommand.ExecuteNonQuery()
                                        Next
                                    End If
                                    ' Drops the last three characters, the final " | " separator,
                                    ' when at least one attribute was added.
                                    If Descripcion <> "" Then Descripcion = Strings.Left(Descripcion, Len(Descripcion) - 3)

                                    dbCommand.Parameters.Clear()
                                    dbCommand.CommandText = "INSERT INTO tpv_productos_atributos SET id_producto=" & id_producto & ",id_combinacion=" & Combinacion & ",descripcion=?,ean13='" & Ean13 & "',cantidad=" & Cantidad & ",precio=" & MySqlNumero(Total_PVP) & ",id_stock_prestashop=" & id_stock_prestashop
                                    dbCommand.Parameters.AddWithValue("descripcion", " " & Descripcion)
                                    dbCommand.ExecuteNonQuery()
                                    dbCommand.Parameters.Clear()

                                    Descargar_Imagen(id_producto, Ean13)
                                    Application.DoEvents()

                                    If FlagCrearEnTienda Then
                                        Dim QR As DataSet
                                        QR = DATOS_TABLA("SELECT cantidad " _
                                                            & "FROM tpv_productos_tienda " _
                                                            & "WHERE ean13= '" & Ean13 & "' AND tienda= '" & TiendaSeleccionada & "'")
                                        If QR.Tables(0).Rows.Count = 0 Then
                                            dbCommand.Parameters.Clear()
                                            dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & id_producto & ",ean13=?,nombre=?,cantidad=" & MySqlNumero(Cantidad) & ",categoria=" & Categoria & ",tienda=?"
                                            dbCommand.Parameters.AddWithValue("ean13", Ean13)
                                            dbCommand.Parameters.AddWithValue("nombre", N_Producto)
                                            dbCommand.Parameters.AddWithValue("tienda", TiendaSeleccionada)
                                        Else
                                            Dim fila_qr As DataRow : fila_qr = QR.Tables(0).Rows(0)
                                            Dim XStock As Integer = fila_qr("cantidad")
                                            dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET Cantidad= " & MySqlNumero(XStock + Cantidad) & " WHERE ean13= '" & Ean13 & "' AND tienda='" & TiendaSeleccionada & "'"
                                        End If
                                        QR = Nothing
                                        dbCommand.ExecuteNonQuery()
                                        dbCommand.Parameters.Clear()
                                    End If
                                Next
                            End If
                            ' A stop here leaves this product's actualizar flag at 1, so the
                            ' product is processed again on the next run.
                            If flagDETENER Then GoTo Seguir
                        End If


                        'FINALMENTE RESETEAMOS EL FLAG DE ACTUALIZAR
                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET actualizar= 0 WHERE id_product= " & fila2("id_product")
                        ' Resets the flag after the rebuild, so the product is skipped by this
                        ' pass next time unless it is flagged again.
                        dbCommand.ExecuteNonQuery()
                    Next
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            lblDetalle.Text = ""
            Application.DoEvents()
        End If


        'SELECCIONAMOS LOS CLIENTES DE PRESTASHOP
        Try
            ' Only customers not marked deleted are copied, and tpv_clientes is rebuilt only when
            ' at least one such customer exists.
            Query_Tabla = DATOS_TABLA("SELECT id_customer, firstname, lastname, email " _
                                    & "FROM " & PrefijoBDAPS & "_customer " _
                                    & "WHERE deleted=0 " _
                                    & "ORDER BY firstname")

            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando CLIENTES ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_clientes"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    dbCommand.Parameters.Clear()
                    ' Codigo and Nif both receive the customer id, Nif as text. The name is first
                    ' name and last name trimmed, so a missing part leaves no stray space.
                    dbCommand.CommandText = "INSERT INTO tpv_clientes SET Codigo=" & fila("id_customer") & ",Nif='" & fila("id_customer") & "',Nombre=?,Mail=?"
                    dbCommand.Parameters.AddWithValue("Nombre", Trim(fila("firstname") & " " & fila("lastname")))
                    dbCommand.Parameters.AddWithValue("Mail", fila("email"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    lblDetalle.Text = Trim(fila("firstname") & " " & fila("lastname"))
                    Application.DoEvents()
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        'SELECCIONAMOS LOS PROVEEDORES DE PRESTASHOP
        Try
            ' Suppliers are rebuilt the same way, with the id also stored as text in Nif.
            Query_Tabla = DATOS_TABLA("SELECT id_supplier, name " _
                                    & "FROM " & PrefijoBDAPS & "_supplier " _
                                    & "ORDER BY name")

            If Query_Tabla.Tables(0).Rows.Count > 0 Then
                lblSync.Text = "Sincronizando PROVEEDORES ..."
                Application.DoEvents()

                dbCommand.CommandText = "DELETE FROM tpv_proveedores"
                dbCommand.ExecuteNonQuery()

                For Each fila As DataRow In Query_Tabla.Tables(0).Rows
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "INSERT INTO tpv_proveedores SET Codigo=" & fila("id_supplier") & ",Nif='" & fila("id_supplier") & "',Nombre=?"
                    dbCommand.Parameters.AddWithValue("Nombre", fila("name"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    lblDetalle.Text = fila("name")
                    Application.DoEvents()
                    If flagDETENER Then GoTo Seguir
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

' Reached when all phases finish, after a stop request, or directly when the connection failed at
' the start.
Seguir:
        lblSync.Text = "Sincronización finalizada"
        Application.DoEvents()

        ' The message pointing to the image folder is shown only when the connection did not fail.
        If Not FlagErrorConexion Then MessageBox.Show("Las imágenes de los productos se han almacenado en:" & vbCrLf & "C:\EvvoLin\LorroRex\Imagenes\")

        ' Leaves FlagReloj at 2 and starts Timer1 to fire every 2000 ms (2 seconds).
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub

End Class
