Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

#Region "Sincronizar todos los datos"
    Private Sub Sincronizar_Todo()
        Dim i, n1, n2, m, el_i As Integer
        Dim t_IVA1, t_IVA2, t_IVA3 As Double
        Dim i_Tax As Integer
        Dim bFallo As Boolean


        ' With no connection every step is skipped. Exit_All starts the timer without writing
        ' the sync date.
        If FlagErrorConexion = True Then GoTo Exit_All

        'Array que contiene los IVA's definidos en Prestashop (5 valores)
        Dim dYaExiste() As Double

        'Tablas temporales para la realizaológicas de consultas
        Dim t_Result As New DataSet
        Dim t_Result_paso2 As New DataSet
        Dim t_Result_paso3 As New DataSet
        Dim t_Result_paso4 As New DataSet
        Dim t_Result_paso5 As New DataSet

        'Variables para INSERTAR / MODIFICAR los datos en las tablas locales
        Dim mRecord1 As String

        'Variables para Producto
        Dim i_Producto As Integer
        Dim n_Producto As String
        Dim d_Producto As String
        Dim d_ProductoCorta As String
        Dim h_Producto As String
        Dim s_Producto As String
        Dim ref_Producto As String
        Dim tituloProducto As String
        Dim ft_Producto As DataRow
        Dim dr_Precio As DataRow
        Dim dr_Stock As DataRow
        Dim dr_StockAtributo As DataRow

        'Variables para Atributos del Producto
        Dim ds_Producto As DataRow
        Dim ff_Producto As DataRow
        Dim dc_Producto As DataRow
        Dim dg_Producto As DataRow
        Dim i_Marca, i_Categoria, i_Proveedor, el_IVA As Integer
        Dim i_Atributo, i_GAtributo As Integer
        Dim desc_Combinacion As String

        'Variables para productos de Prestashop sin EAN13 (no permitido)
        Dim c_Bar As String


        ' DoEvents keeps the form responsive and lets flagDETENER be set while the sync runs.
        Application.DoEvents()

        'Recuperar, el ID del Idioma en esta BBDD de Prestashop
        losDATOS = DATOS_TABLA("SELECT id_lang, iso_code FROM " & PrefijoBDAPS & "_lang WHERE iso_code= 'es'")
        ' If several rows match, the last id_lang wins. With no Spanish row, cod_LANG keeps
        ' whatever value it held before.
        If losDATOS.Tables(0).Rows.Count > 0 Then
            For Each ft_Producto In losDATOS.Tables(0).Rows
                cod_LANG = ft_Producto(0)
            Next ft_Producto
        End If
        losDATOS = Nothing
        

        '========================================================================================
        '============================ PASO 1: Sincronizar CATEGORIAS ============================
        '========================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_category, name FROM " & PrefijoBDAPS & "_category_lang WHERE id_lang=" & cod_LANG & " AND id_shop=1 ORDER BY name")

            ' The local table is emptied only when the shop returned rows, so an empty result
            ' keeps the old local data.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando CATEGORIAS ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_categorias"
                dbCommand.ExecuteNonQuery()


                'Localizar cada una de las categorías
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar la Categorías
                    mRecord1 = "INSERT INTO tpv_categorias SET id=" & ft_Producto("id_category") & ",nombre=?"
                    EjecutarConParametros(mRecord1, ft_Producto("name"))

                    lblDetalle.Text = ft_Producto("name")
                    Application.DoEvents()
                    ' Stopping here leaves this table partly filled and skips every later step,
                    ' and Exit_All then does not record the sync date.
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '=====================================================================================================
        '============================ PASO 2: Sincronizar GRUPOS de ATRIBUTOS ================================
        '=====================================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_attribute_group, name FROM " & PrefijoBDAPS & "_attribute_group_lang WHERE id_lang=" & cod_LANG & " ORDER BY name")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando GRUPOS DE ATRIBUTOS ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_atributos_grupos"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de los grupos de atributos
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar el Grupo de atributos
                    mRecord1 = "INSERT INTO tpv_atributos_grupos SET id=" & ft_Producto("id_attribute_group") & ",nombre=?"
                    EjecutarConParametros(mRecord1, ft_Producto("name"))

                    lblDetalle.Text = ft_Producto("name")
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '==============================================================================================
        '============================ PASO 3: Sincronizar ATRIBUTOS ===================================
        '==============================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_attribute, name FROM " & PrefijoBDAPS & "_attribute_lang WHERE id_lang=" & cod_LANG & " ORDER BY name")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando ATRIBUTOS ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_atributos"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de los atributos
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar el Atributo
                    mRecord1 = "INSERT INTO tpv_atributos SET id=" & ft_Producto(0) & ",nombre=?"
                    EjecutarConParametros(mRecord1, ft_Producto("name"))

                    lblDetalle.Text = ft_Producto("name")
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '====================================================================================================
        '============================ PASO 4: Sincronizar ATRIBUTOS ENLAZAR =================================
        '====================================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_attribute, id_attribute_group FROM " & PrefijoBDAPS & "_attribute ORDER BY id_attribute_group DESC, id_attribute DESC")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando ATRIBUTOS (ENLAZANDO) ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_atributos_enlace"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de los enlaces entre atributos y grupos
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar el Enlace
                    mRecord1 = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & ft_Producto(0) & ",id_atributos_grupos=" & ft_Producto(1)
                    dbCommand.CommandText = mRecord1
                    dbCommand.ExecuteNonQuery()

                    lblDetalle.Text = ft_Producto("id_attribute_group") & " ~ " & ft_Producto("id_attribute")
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '==========================================================================================
        '============================ PASO 5: Sincronizar PRODUCTOS ===============================
        '==========================================================================================
        ReDim dYaExiste(5) 'Inicializar el array a vacíos

        Try
            ' Products with an empty name and rows for shops other than shop 1 are skipped.
            losDATOS = DATOS_TABLA("SELECT id_product, name, description, description_short, meta_description, meta_keywords, meta_title FROM " & PrefijoBDAPS & "_product_lang WHERE id_lang=" & cod_LANG & " AND name<>'' AND id_shop=1 ORDER BY name")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                el_i = losDATOS.Tables(0).Rows.Count

                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando PRODUCTOS ..."
                Application.DoEvents()

                'Eliminar los datos antiguos de PRODUCTOS
                dbCommand.CommandText = "DELETE FROM tpv_productos"
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                'Eliminar los datos antiguos de COMBINACIONES ATRIBUTOS
                dbCommand.CommandText = "DELETE FROM tpv_productos_atributos"
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                'Eliminar los datos antiguos de combinaciones productos
                dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion"
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                'Borrar los datos residuales anteriores de Tipo de IVA's
                dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET TipoIva1=0, TipoIva2=0, TipoIva3=0, TipoIva4=0, TipoIva5=0, TipoRE1=0, TipoRE2=0, TipoRE3=0, TipoRE4=0, TipoRE5=0"
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                ' -1 marks a free slot. Index 0 of the array is never used.
                For i = 1 To 5
                    dYaExiste(i) = -1
                Next i

                'Recorrer cada Producto y coger su código y su nombre
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    ' el_i counts down from the total to show how many products remain.
                    el_i = el_i - 1
                    lblSync.Text = "Sincronizando PRODUCTOS ... Quedan " & el_i

                    Application.DoEvents()

                    i_Producto = ft_Producto("id_product")
                    n_Producto = ft_Producto("name")
                    ' Quotes are stored as ´, so local text differs from the shop's text wherever
                    ' it held ' or ".
                    n_Producto = Replace(n_Producto, "'", "´")
                    n_Producto = Replace(n_Producto, Chr(34), "´") 'Comillas "

                    'El apio es muy malo. Dice que a veces la descripción LARGA, no existe.
                    d_Producto = "" & ft_Producto("description")
                    d_Producto = Replace(d_Producto, "'", "´")
                    d_Producto = Replace(d_Producto, Chr(34), "´") 'Comillas "

                    d_ProductoCorta = "" & ft_Producto("description_short")
                    d_ProductoCorta = Replace(d_ProductoCorta, "'", "´")
                    d_ProductoCorta = Replace(d_ProductoCorta, Chr(34), "´") 'Comillas "

                    s_Producto = "" & ft_Producto("meta_description")
                    s_Producto = Replace(s_Producto, "'", "´")
                    s_Producto = Replace(s_Producto, Chr(34), "´")  'Comillas "

                    tituloProducto = "" & ft_Producto("meta_title")
                    tituloProducto = Replace(tituloProducto, "'", "´")
                    tituloProducto = Replace(tituloProducto, Chr(34), "´")   'Comillas "

                    h_Producto = "" & ft_Producto("meta_keywords")

                    ' Empty keywords fall back to the product name.
                    If h_Producto = "" Then
                        h_Producto = n_Producto
                    End If

                    h_Producto = Replace(h_Producto, "'", "´")
                    h_Producto = Replace(h_Producto, Chr(34), "´") 'Comillas "

                    lblDetalle.Text = n_Producto
                    Application.DoEvents()

                    '=================================================================================
                    '=========================   LOCALIZAR VALORES   =================================
                    '=================================================================================
                    'Obtener los valores correspondiente al producto
                    t_Result = DATOS_TABLA("SELECT id_manufacturer, id_supplier, id_category_default, price, ean13, reference, id_tax_rules_group FROM " _
                                           & PrefijoBDAPS & "_product WHERE id_product=" & i_Producto)
                    If t_Result.Tables.Item(0).Rows.Count > 0 Then
                        For Each ds_Producto In t_Result.Tables.Item(0).Rows
                            i_Marca = ds_Producto("id_manufacturer") 'Obtine el ID del Fabricante
                            i_Proveedor = ds_Producto("id_supplier") 'Obtiene el ID del Proveedor
                            i_Categoria = ds_Producto("id_category_default") 'Obtine el ID de la categoría

                            If i_Proveedor = 0 Then
                                ' Supplier 0 means none, so the manufacturer id is stored as the
                                ' supplier.
                                i_Proveedor = i_Marca  'Se le hace el truco, porque me DICEN, que normalmente, el proveedor y el Fabricante, corresponde con la misma empresa. Algunos clientes confían en esta opción
                            End If


                            'Obtine el ID del IVA
                            i_Tax = 0
                            t_IVA1 = 0
                            t_Result_paso2 = DATOS_TABLA("SELECT id_tax FROM " & PrefijoBDAPS & "_tax_rule WHERE id_tax_rules_group= " & ds_Producto("id_tax_rules_group"))
                            ' If the group has several rules, the last id_tax wins. If there are
                            ' none, i_Tax and then t_IVA1 stay 0.
                            If t_Result_paso2.Tables.Item(0).Rows.Count > 0 Then
                                For Each ff_Producto In t_Result_paso2.Tables.Item(0).Rows
                                    i_Tax = ff_Producto("id_tax")
                                Next ff_Producto
                            End If
                            t_Result_paso2 = Nothing

                            'Obtine el VALOR de IVA
                            t_Result_paso2 = DATOS_TABLA("SELECT rate FROM " & PrefijoBDAPS & "_tax WHERE id_tax= " & i_Tax)
                            If t_Result_paso2.Tables.Item(0).Rows.Count > 0 Then
                                For Each ff_Producto In t_Result_paso2.Tables.Item(0).Rows
                                    t_IVA1 = ff_Producto("rate")
                                Next ff_Producto
                            End If
                            t_Result_paso2 = Nothing

                            'Obtener el PRECIO de VENTA AL PÚBLICO por ID (SOLO PARA 2 DECIMALES) --> CON LOS IVA's incluídos en el PRECIO
                            t_Result_paso2 = DATOS_TABLA("SELECT price FROM " & PrefijoBDAPS & "_product_shop WHERE id_product=" & i_Producto & " AND id_shop=1")
                            If t_Result_paso2.Tables.Item(0).Rows.Count > 0 Then
                                dr_Precio = t_Result_paso2.Tables.Item(0).Rows(0)
                                ' Format returns a string that is converted back to Double. A base
                                ' price of 10 at a rate of 21 gives 10 * 1.21 = 12.1 before
                                ' formatting. With no product_shop row, the price from the product
                                ' row is used.
                                t_IVA2 = Format(dr_Precio("price") * (1 + (t_IVA1 / 100)), Formato2)
                            Else
                                t_IVA2 = Format(ds_Producto("price") * (1 + (t_IVA1 / 100)), Formato2)
                            End If

                            'Cargar el ID correspondiente en PRESTASHOP
                            For i = 1 To 5
                                If dYaExiste(i) = t_IVA1 Then

                                    el_IVA = i
                                    GoTo Encontrado
                                End If
                            Next i

                            'No esta el IVA cargado. Buscarlo
                            For i = 1 To 5
                                If dYaExiste(i) = -1 Then
                                    dYaExiste(i) = t_IVA1
                                    el_IVA = i
                                    Exit For
                                End If
                            Next i
Encontrado:

                            'Obtener los datos EAN13 y REFERENCIA
                            'El EAN13 son los que no es POSIBLE repetir, puesto que es un código de barras.
                            'La referencia, son los números internos que usa cada empresa para indentificar internamente el Artículo
                            If IsDBNull(ds_Producto("ean13")) = True Then
                                If IsDBNull(ds_Producto("reference")) = True Then
                                    'No hay referencia
                                    c_Bar = Format(Now, "HHmmssfffffff").ToString
                                    ref_Producto = c_Bar
                                    EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", c_Bar, i_Producto)
                                Else
                                    'A veces de la REFERENCIA al generar el EAN13, se exceden los 13 números permitidos
                                    'Si ocurre, se toman los números de la izquierda hasta completar los 13 números permitidos.
                                    ref_Producto = ds_Producto("reference")
                                    ' Only the first 13 characters of the reference are kept.
                                    ' "ABC-1234567890XYZ" becomes "ABC-123456789".
                                    If Len(ref_Producto) > 13 Then
                                        ref_Producto = Strings.Left(ref_Producto, 13)
                                    End If

                                    ' The generated code is written back to the shop's product
                                    ' row, so the next sync finds it and reuses it instead of
                                    ' generating a new one.
                                    c_Bar = Format(Now, "HHmmssfffffff").ToString
                                    'Generar el EAN13 y modificar la BD de PRESTASHOP
                                    dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & c_Bar & "' WHERE id_product= " & i_Producto
                                    dbCommand.ExecuteNonQuery()
                                End If
                            Else
                                ' IsDBNull is tested first because comparing a DBNull to a String
                                ' with = throws, and Or evaluates both sides, so this comparison
                                ' only runs on a non-null value. An empty string and "0" both
                                ' count as having no barcode.
                                If ds_Producto("ean13") = "" Or ds_Producto("ean13") = "0" Then
                                    If IsDBNull(ds_Producto("reference")) = True Then
                                        'No hay referencia
                                        c_Bar = Format(Now, "HHmmssfffffff").ToString
                                        ref_Producto = c_Bar
                                        EjecutarConParametros("UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13=? WHERE id_product=?", c_Bar, i_Producto)
                                    Else
                                        'A veces de la REFERENCIA al generar el EAN13, se exceden los 13 números permitidos
                                        'Si ocurre, se toman los números de la izquierda hasta completar los 13 números permitidos.
                                        ref_Producto = ds_Producto("reference")
                                        If Len(ref_Producto) > 13 Then
                                            ref_Producto = Strings.Left(ref_Producto, 13)
                                        End If

                                        c_Bar = Format(Now, "HHmmssfffffff").ToString
                                        'Generar el EAN13 y modificar la BD de PRESTASHOP
                                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET ean13= '" & c_Bar & "' WHERE id_product= " & i_Producto
                                        dbCommand.ExecuteNonQuery()
                                    End If
                                Else
                                    ' An existing barcode is used as it is. Only the reference is
                                    ' cut to 13 characters.
                                    c_Bar = ds_Producto("ean13")
                                    ref_Producto = "" & ds_Producto("reference")
                                    If Len(ref_Producto) > 13 Then
                                        ref_Producto = Strings.Left(ref_Producto, 13)
                                    End If
                                End If
                            End If

                            ' Commas in the reference are stored as dots.
                            ref_Producto = Replace(ref_Producto, ",", ".")
                            ref_Producto = Replace(ref_Producto, "'", "´")
                            ref_Producto = Replace(ref_Producto, Chr(34), "´")
                            'El ID del Producto, no siempre, concuerda con el número de REFERENCIA usado por el cliente. En estos casos se deberá de forzar el ID, a lo que se considere (caso contrario, si se trabaja a pelo primera vez)

                            'Obtiene la información del STOCK | CANTIDAD ACTUAL | del Producto o Artículo
                            t_Result_paso2 = DATOS_TABLA("SELECT quantity, id_stock_available FROM " & PrefijoBDAPS & "_stock_available WHERE id_product= " & i_Producto & " AND id_product_attribute= 0")
                            ' id_product_attribute = 0 is the product-level stock row. Negative
                            ' stock is stored as 0. With no row, n1 and n2 are set to 0.
                            If t_Result_paso2.Tables.Item(0).Rows.Count > 0 Then
                                dr_Stock = t_Result_paso2.Tables.Item(0).Rows(0)
                                n1 = dr_Stock("quantity")
                                If n1 < 0 Then n1 = 0
                                n2 = dr_Stock("id_stock_available")
                            Else
                                n1 = 0
                                n2 = 0
                            End If

                            '===============================================================
                            '=============   VOLCAR DATOS DEL PRODUCTO   ===================
                            '===============================================================
                            'Volcar la información del Producto
                            mRecord1 = "INSERT INTO tpv_productos SET ean13=?,id=" & i_Producto & ",nombre=?,precio=" & MySqlNumero(t_IVA2) & ",categoria=" & i_Categoria & ",proveedor=" & i_Proveedor & ",IVA=" & el_IVA & ",cantidad=" & n1 & ",id_stock_prestashop=0,descripcion=?,etiquetas=?,prestashop=1,referencia=?,temporada=?,titulo=?,descripcion_corta=?,meta_titulo=?,meta_descripcion=?,fotos= '',marca= " & i_Marca
                            ' Image download uses the product's barcode. Each variant below
                            ' downloads with its own barcode.
                            EjecutarConParametros(mRecord1, c_Bar, n_Producto, d_Producto, h_Producto, ref_Producto, TemporadaActual, n_Producto, d_ProductoCorta, tituloProducto, s_Producto)

                            'Descargar la imagen y almacenarla en la carpeta IMAGENES
                            Descargar_Imagen(i_Producto, c_Bar)

                            '===============================================================
                            '===============   FOR DATOS ATRIBUTOS
                            '===============================================================
                            'Ahora recuperar todas las variantes (combinaciones) del Producto o Artículo.
                            'Las cantidades, precios y EAN13 de las variantes, deberán de sustituir a las del Artículo principal
                            t_Result_paso2 = DATOS_TABLA("SELECT id_product_attribute, ean13, reference, price FROM " & PrefijoBDAPS & "_product_attribute WHERE id_product= " & i_Producto)
                            If t_Result_paso2.Tables.Item(0).Rows.Count > 0 Then
                                For Each ff_Producto In t_Result_paso2.Tables.Item(0).Rows
                                    m = ff_Producto("id_product_attribute")

                                    'Datos necesarios para DENTRO de la tabla "" & PrefijoBDAPS & "_product_attribute"
                                    t_Result_paso3 = DATOS_TABLA("SELECT quantity, id_stock_available FROM " & PrefijoBDAPS & "_stock_available WHERE id_product= " & i_Producto & " AND id_product_attribute= " & m)
                                    If t_Result_paso3.Tables.Item(0).Rows.Count > 0 Then
                                        dr_StockAtributo = t_Result_paso3.Tables.Item(0).Rows(0)
                                        ' A null variant quantity counts as 0. With no stock row,
                                        ' n1 and n2 are set to 0.
                                        If IsDBNull(dr_StockAtributo("quantity")) Then
                                            n1 = 0
                                        Else
                                            n1 = dr_StockAtributo("quantity")
                                        End If
                                        If n1 < 0 Then n1 = 0
                                        n2 = dr_StockAtributo("id_stock_available")
                                    Else
                                        n1 = 0
                                        n2 = 0
                                    End If
                                    t_Result_paso3 = Nothing

                                    'Validar / Generear / Cargar una referecia a un EAN13 DENTRO de la tabla "" & PrefijoBDAPS & "_product_attribute"
                                    If IsDBNull(ff_Producto("ean13")) = True Then
                                        ' The variant barcode follows the same rule as the product
                                        ' barcode, and the generated code is written back to the
                                        ' shop's variant row.
                                        c_Bar = Format(Now, "HHmmssfffffff").ToString
                                        dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & c_Bar & "' WHERE id_product_attribute= " & m
                                        dbCommand.ExecuteNonQuery()
                                    Else
                                        If ff_Producto("ean13") = "" Or ff_Producto("ean13") = "0" Then
                                            c_Bar = Format(Now, "HHmmssfffffff").ToString
                                            dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_attribute FIELDS SET ean13= '" & c_Bar & "' WHERE id_product_attribute= " & m
                                            dbCommand.ExecuteNonQuery()
                                        Else
                                            c_Bar = ff_Producto("ean13")
                                        End If
                                    End If

                                    'Por ahora no uso este dato: reference

                                    'Obtener el Precio, porque si se emplea la calculadora, hacía falta
                                    t_IVA3 = Format(t_IVA2 + ff_Producto("price") * (1 + (t_IVA1 / 100)), Formato2)
                                    If t_IVA3 = 0 Then t_IVA3 = t_IVA2
                                    desc_Combinacion = ""
                                    i_Atributo = 0
                                    t_Result_paso3 = DATOS_TABLA("SELECT id_attribute FROM " & PrefijoBDAPS & "_product_attribute_combination WHERE id_product_attribute= " & m)
                                    If t_Result_paso3.Tables.Item(0).Rows.Count > 0 Then
                                        For Each dc_Producto In t_Result_paso3.Tables.Item(0).Rows
                                            i_Atributo = dc_Producto("id_attribute") 'Para obtener los DATOS del ATRIBUTO vinculado
                                            'Obtiene el ID del grupo del atributo
                                            i_GAtributo = 0
                                            t_Result_paso4 = DATOS_TABLA("SELECT id_attribute_group FROM " & PrefijoBDAPS & "_attribute WHERE id_attribute= " & i_Atributo)
                                            If t_Result_paso4.Tables.Item(0).Rows.Count > 0 Then
                                                For Each dg_Producto In t_Result_paso4.Tables.Item(0).Rows
                                                    i_GAtributo = dg_Producto("id_attribute_group")
                                                Next dg_Producto
                                            End If

                                            'Crear la ficha del ATRIBUTO dentro del PRODUCTO
                                            t_Result_paso3 = Nothing

                                            ' Each attribute adds "Group: Attribute | ". Both
                                            ' names come from the attribute tables already
                                            ' refreshed in steps 2 and 3.
                                            desc_Combinacion = desc_Combinacion & NOMBRE_GATRIBUTO(i_GAtributo) & ": " & NOMBRE_ATRIBUTO(i_Atributo) & " | "
                                            dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & m & ",id_atributo=" & i_Atributo & ",id_gatributo=" & i_GAtributo
                                            dbCommand.ExecuteNonQuery()
                                        Next dc_Producto
                                        'Para cerrar el buc del RESULDADO2 de ATRIBUTOS
                                    End If


                                    '===============================================================
                                    '=============   VOLCAR DATOS DE VARIABLES   ===================
                                    '===============================================================
                                    If Len(desc_Combinacion) >= 3 Then
                                        desc_Combinacion = Strings.Left(desc_Combinacion, Len(desc_Combinacion) - 3)
                                    End If

                                    'desc_Combinacion --> Que contiene la información con las variaciones

                                    EjecutarConParametros("INSERT INTO tpv_productos_atributos SET id_producto=" & i_Producto & ",id_combinacion=" & m & ",descripcion=?,ean13=?,cantidad=" & n1 & ",precio=" & MySqlNumero(t_IVA3) & ",id_stock_prestashop=" & n2, " " & desc_Combinacion, c_Bar)

                                    Descargar_Imagen(i_Producto, c_Bar)
                                    Application.DoEvents()
                                Next ff_Producto
                            End If

                            ' The stop flag is checked once per product, after all of its
                            ' variants.
                            If flagDETENER = True Then GoTo Exit_All
                        Next ds_Producto
                    End If
                Next ft_Producto


                'Grabar los IVAS utilizados en el preoducto
                For i = 1 To 5
                    If dYaExiste(i) = -1 Then
                        dYaExiste(i) = 0
                    End If
                Next i

                dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET TipoIva1= " & MySqlNumero(dYaExiste(1)) & ",TipoIva2 = " & MySqlNumero(dYaExiste(2)) _
                    & ",TipoIva3 = " & MySqlNumero(dYaExiste(3)) _
                    & ",TipoIva4 = " & MySqlNumero(dYaExiste(4)) _
                    & ",TipoIva5 = " & MySqlNumero(dYaExiste(5))
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()


        '============================================================================================
        '============================ PASO 6: Sincronizar CLIENTES ==================================
        '============================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_customer, firstname, lastname, email FROM " & PrefijoBDAPS & "_customer WHERE deleted=0 ORDER BY firstname")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando CLIENTES ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_clientes"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de los clientes
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar el Cliente
                    mRecord1 = "INSERT INTO tpv_clientes SET Codigo=" & ft_Producto("id_customer") & ",Nif='" & ft_Producto("id_customer") & "',Nombre=?,Mail=?"
                    ' Trim removes the outer space when the first or last name is empty.
                    EjecutarConParametros(mRecord1, Trim(ft_Producto("firstname") & " " & ft_Producto("lastname")), ft_Producto("email"))

                    lblDetalle.Text = Trim(ft_Producto("firstname") & " " & ft_Producto("lastname"))
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()


        '=============================================================================================
        '============================ PASO 7: Sincronizar PROVEEDORES ================================
        '=============================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_supplier, name FROM " & PrefijoBDAPS & "_supplier ORDER BY name")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando PROVEEDORES ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_proveedores"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de los proveedores
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar el Proveedor
                    mRecord1 = "INSERT INTO tpv_proveedores SET Codigo=" & ft_Producto("id_supplier") & ",Nif='" & ft_Producto("id_supplier") & "',Nombre=?"
                    EjecutarConParametros(mRecord1, ft_Producto("name"))

                    lblDetalle.Text = ft_Producto("name")
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '===========================================================================================
        '============================ PASO 8: Sincronizar MARCAS ===================================
        '===========================================================================================
        Try
            losDATOS = DATOS_TABLA("SELECT id_manufacturer, name FROM " & PrefijoBDAPS & "_manufacturer ORDER BY name")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                'Informar de lo que estoy procesando
                lblSync.Text = "Sincronizando MARCAS ..."
                Application.DoEvents()

                'Eliminar los datos antiguos
                dbCommand.CommandText = "DELETE FROM tpv_marcas"
                dbCommand.ExecuteNonQuery()


                'Localizar cada uno de las marcas o fabricantes
                For Each ft_Producto In losDATOS.Tables(0).Rows
                    'Construir consulta para insertar Marca
                    mRecord1 = "INSERT INTO tpv_marcas SET id=" & ft_Producto("id_manufacturer") & ",nombre=?"
                    EjecutarConParametros(mRecord1, ft_Producto("name"))

                    lblDetalle.Text = ft_Producto("name")
                    Application.DoEvents()
                    If flagDETENER = True Then GoTo Exit_All
                Next ft_Producto
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bFallo = True
        End Try
        lblDetalle.Text = ""
        Application.DoEvents()

        '=================================================================================
        '===========================   FIN DE LA SINCRONIZACIÓN   ========================
        '=================================================================================
        'Actualizar la última fecha de actualización
        If Not bFallo Then
            dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET fecha_sincronizacion= '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"
            dbCommand.ExecuteNonQuery()
        End If
Exit_All:

        lblSync.Text = "Sincronización finalizada"
        Application.DoEvents()
        ' The image folder message is shown only when the connection did not fail.
        If FlagErrorConexion = False Then MessageBox.Show("Las imágenes de los productos se han almacenado en:" & vbNewLine & "C:\EvvoLin\LorroRex\Imagenes\")

        ' Timer1 takes over two seconds later. FlagReloj = 2 is the state its handler sees.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub 'Proceso de Sincronización completo
#End Region

    'Ejecuta una consulta en la tabla local pasando los textos como parámetros
    Private Sub EjecutarConParametros(ByVal consulta As String, ByVal ParamArray valores() As Object)
        dbCommand.CommandText = consulta
        dbCommand.Parameters.Clear()
        Try
            For Each valor As Object In valores
                dbCommand.Parameters.AddWithValue("?", "" & valor)
            Next valor
            dbCommand.ExecuteNonQuery()
        Finally
            ' dbCommand is shared with the plain ExecuteNonQuery calls, so its parameters are
            ' cleared even when the execution throws. Otherwise leftover parameters would attach
            ' to the next command.
            dbCommand.Parameters.Clear()
        End Try
    End Sub

End Class
