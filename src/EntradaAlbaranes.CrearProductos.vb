Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the lines of the delivery note typed in TextBoxExt_01 for the store selected in
    ''' cbTiendas. It runs in a fixed order. First, four passes make sure that every colour, size,
    ''' flavour and nicotine value in the note exists as an attribute linked to its group. Then it
    ''' walks the note's rows, creating or updating products, their combinations and the store
    ''' stock. Reads go through DATOS_TABLA and writes through the shared dbCommand.
    ''' </summary>
    Private Sub Crear_Productos()
        ' Counts processed product rows for lblTotales. As an Integer it starts at 0, so the first
        ' row displays "1/N".
        Dim _i As Integer
        ' Any runtime error from here on jumps to ErrorHandler, including a failed query or a
        ' DBNull read into a String. Rows written before the error stay in the database, because
        ' nothing in this method undoes them.
        On Error GoTo ErrorHandler

        Dim ean13 As String
        Dim EAN13Aux As String
        Dim cantidad As Double

        ' The label stays visible after the method ends, showing either the final message or the
        ' last step reached.
        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de creación de productos ..."
        ' DoEvents lets pending window messages run, so the labels repaint during the long
        ' database work. Event handlers queued meanwhile also run, and they may change
        ' FlagDetener. The same call follows each progress update below.
        Application.DoEvents()

        Dim atributo_id As Integer
        Dim grupo_id As Integer

        Dim clase_atributo As clsAtributo
        Dim clase_grupo_atributo As clsGAtributos
        Dim Referencia As String
        Dim Nombre As String
        Dim color As String

        '************************************
        '** IMPORTAR COLORES
        '************************************

        Dim rColores As DataSet

        Dim nombre_color As String

        Dim atributo_talla_id As Integer
        Dim atributo_grado_nicotina_id As Integer
        Dim atributo_pgvg_id As Integer
        Dim atributo_tamaño_id As Integer
        Dim atributo_sabor_id As Integer

        Dim descripcion As String
        Dim descripcion_corta As String
        Dim etiquetas As String
        Dim precio As Double
        Dim grado_nicotina As String
        Dim pgvg As String
        Dim categoria As String
        Dim marca As String
        Dim fotos As String
        Dim titulo As String
        Dim proveedor As String
        Dim coste As Double

        Dim meta_titulo As String
        Dim meta_descripcion As String

        Dim tamanyo As String
        Dim puntos As Integer
        Dim sabor As String
        Dim talla As String


        ' Zero means no existing product has been identified for the current row; the product loop
        ' branches on this value.
        Dim mProductoID As Integer

        Dim rsaux As DataSet
        Dim myRow As DataRow

        ' Holds the combination label built from the row's non-empty attributes. On existing
        ' combinations it is compared with the stored descripcion.
        Dim mTextoCombinacion As String
        Dim myRowAtributos As DataRow

        '-- COLORES

        rColores = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Color'")

        ' The group is looked up by exact name. When it is absent, a new group is created with id
        ' MAX(id)+1: a highest id of 7 gives 8, and an empty table, where MAX returns NULL, gives
        ' 1.
        If rColores.Tables(0).Rows.Count = 0 Then
            rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")

            myRow = rColores.Tables(0).Rows(0)
            Dim mMaxValue As Integer

            If IsDBNull(myRow.Item("MAXIMO")) Then
                mMaxValue = 1
            Else
                mMaxValue = myRow.Item("MAXIMO") + 1
            End If

            rColores = Nothing

            clase_grupo_atributo = New clsGAtributos(mMaxValue, "Color", True)
            clase_grupo_atributo.GrabarNuevo()

            clase_grupo_atributo = Nothing

            ' grupo_id is used only by the colour pass below, to filter the existence check and to
            ' link newly created colours.
            grupo_id = mMaxValue

        Else

            myRow = rColores.Tables(0).Rows(0)
            grupo_id = myRow.Item("id")
        End If

        ' Distinct colours are taken from every row with this note number, whatever the store.
        ' Attributes are therefore prepared even for rows the product pass skips because of
        ' cbTiendas. A NULL colour in the result raises a conversion error on assignment to the
        ' String.
        rColores = DATOS_TABLA("SELECT DISTINCT(color) FROM tpv_albaranes WHERE albaran= '" & SqlTexto(Me.TextBoxExt_01.Text) & "' ORDER BY color")

        If rColores.Tables(0).Rows.Count > 0 Then
            For Each myRow In rColores.Tables(0).Rows

                nombre_color = myRow.Item("color")

                ' Blank or whitespace-only colours create no attribute; control jumps straight to
                ' Next.
                If Trim(nombre_color) = "" Then GoTo SiguienteColor

                lblProgreso.Text = "Importando color ... " & nombre_color
                Application.DoEvents()

                ' The join with tpv_atributos_enlace limits the match to this group. A value with
                ' the same name in another group, such as "M" used as a flavour, does not count as
                ' an existing colour.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & SqlTexto(nombre_color) & "' AND id_atributos_grupos=" & CStr(grupo_id))

                If rsaux.Tables(0).Rows.Count <= 0 Then

                    ' rColores is reused for the MAX query while the For Each is still
                    ' enumerating. The enumerator was taken from the earlier table when the loop
                    ' began, so the loop continues over the distinct colours. myRow is reset at
                    ' the next iteration.
                    rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")

                    myRow = rColores.Tables(0).Rows(0)
                    Dim mMaxValue As Integer

                    If IsDBNull(myRow.Item("MAXIMO")) Then
                        mMaxValue = 1
                    Else
                        mMaxValue = myRow.Item("MAXIMO") + 1
                    End If

                    rColores = Nothing

                    ' The attribute gets the MAX(id)+1 id computed just above. The link row
                    ' inserted next is what lets the join-based existence check find it on a later
                    ' import.
                    clase_atributo = New clsAtributo(mMaxValue, nombre_color, True)
                    clase_atributo.GrabarNuevo()

                    clase_atributo = Nothing

                    ' Both ids are integers concatenated directly into the statement. The link
                    ' ties the new attribute to the Color group.
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & mMaxValue & ",id_atributos_grupos=" & grupo_id
                    dbCommand.ExecuteNonQuery()
                End If
SiguienteColor:
            Next
        End If

        clase_atributo = Nothing
        clase_grupo_atributo = Nothing

        '-- TALLAS
        rColores = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Talla'")

        ' Same pattern for sizes, but the group id is kept in atributo_talla_id. In the product
        ' loop that variable is overwritten with a size's attribute id, and group ids are then
        ' fetched again through ID_GATRIBUTO.
        If rColores.Tables(0).Rows.Count = 0 Then
            rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")

            myRow = rColores.Tables(0).Rows(0)
            Dim mMaxValue As Integer

            If IsDBNull(myRow.Item("MAXIMO")) Then
                mMaxValue = 1
            Else
                mMaxValue = myRow.Item("MAXIMO") + 1
            End If

            rColores = Nothing

            clase_grupo_atributo = New clsGAtributos(mMaxValue, "Talla", True)
            clase_grupo_atributo.GrabarNuevo()

            clase_grupo_atributo = Nothing

            atributo_talla_id = mMaxValue

        Else

            myRow = rColores.Tables(0).Rows(0)
            atributo_talla_id = myRow.Item("id")
        End If

        ' Distinct sizes across the whole note, all stores included. Empty sizes are skipped
        ' below.
        rColores = DATOS_TABLA("SELECT DISTINCT(talla) FROM tpv_albaranes WHERE albaran= '" & SqlTexto(Me.TextBoxExt_01.Text) & "' ORDER BY talla")

        If rColores.Tables(0).Rows.Count > 0 Then
            For Each myRow In rColores.Tables(0).Rows

                talla = myRow.Item("talla")

                If Trim(talla) = "" Then GoTo SiguienteTalla

                lblProgreso.Text = "Importando talla ... " & talla
                Application.DoEvents()

                ' Existence is checked only inside the Talla group.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & SqlTexto(talla) & "' AND id_atributos_grupos=" & CStr(atributo_talla_id))

                If rsaux.Tables(0).Rows.Count <= 0 Then

                    rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")

                    myRow = rColores.Tables(0).Rows(0)
                    Dim mMaxValue As Integer

                    If IsDBNull(myRow.Item("MAXIMO")) Then
                        mMaxValue = 1
                    Else
                        mMaxValue = myRow.Item("MAXIMO") + 1
                    End If

                    rColores = Nothing

                    ' The new size attribute is created, then linked to the Talla group so the
                    ' check above finds it next time.
                    clase_atributo = New clsAtributo(mMaxValue, talla, True)
                    clase_atributo.GrabarNuevo()

                    clase_atributo = Nothing

                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & mMaxValue & ",id_atributos_grupos=" & atributo_talla_id
                    dbCommand.ExecuteNonQuery()
                End If
SiguienteTalla:
            Next
        End If

        clase_atributo = Nothing
        clase_grupo_atributo = Nothing

        '-- SABOR
        rColores = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Sabor'")

        ' Same pattern for flavours. The group id goes into atributo_sabor_id, which the product
        ' loop later overwrites with a flavour's attribute id.
        If rColores.Tables(0).Rows.Count = 0 Then
            rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")

            myRow = rColores.Tables(0).Rows(0)
            Dim mMaxValue As Integer

            If IsDBNull(myRow.Item("MAXIMO")) Then
                mMaxValue = 1
            Else
                mMaxValue = myRow.Item("MAXIMO") + 1
            End If

            rColores = Nothing

            clase_grupo_atributo = New clsGAtributos(mMaxValue, "Sabor", True)
            clase_grupo_atributo.GrabarNuevo()

            clase_grupo_atributo = Nothing

            atributo_sabor_id = mMaxValue

        Else

            myRow = rColores.Tables(0).Rows(0)
            atributo_sabor_id = myRow.Item("id")
        End If

        ' Distinct flavours across the whole note.
        rColores = DATOS_TABLA("SELECT DISTINCT(sabor) FROM tpv_albaranes WHERE albaran= '" & SqlTexto(Me.TextBoxExt_01.Text) & "' ORDER BY sabor")

        If rColores.Tables(0).Rows.Count > 0 Then
            For Each myRow In rColores.Tables(0).Rows

                sabor = myRow.Item("sabor")

                If Trim(sabor) = "" Then GoTo SiguienteSabor

                lblProgreso.Text = "Importando sabor ... " & sabor
                Application.DoEvents()

                ' Existence is checked only inside the Sabor group.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & SqlTexto(sabor) & "' AND id_atributos_grupos=" & CStr(atributo_sabor_id))

                If rsaux.Tables(0).Rows.Count <= 0 Then

                    rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")

                    myRow = rColores.Tables(0).Rows(0)
                    Dim mMaxValue As Integer

                    If IsDBNull(myRow.Item("MAXIMO")) Then
                        mMaxValue = 1
                    Else
                        mMaxValue = myRow.Item("MAXIMO") + 1
                    End If

                    rColores = Nothing

                    clase_atributo = New clsAtributo(mMaxValue, sabor, True)
                    clase_atributo.GrabarNuevo()

                    clase_atributo = Nothing

                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & mMaxValue & ",id_atributos_grupos=" & atributo_sabor_id
                    dbCommand.ExecuteNonQuery()
                End If
SiguienteSabor:
            Next
        End If

        clase_atributo = Nothing
        clase_grupo_atributo = Nothing

        '-- GRADO DE NICOTINA

        rColores = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Grado de nicotina'")

        ' Same pattern for nicotine grades, read from the gradonicotina column. Only these four
        ' groups get a preparatory pass here. PGVG and Tamaño values are resolved solely through
        ' ID_ATRIBUTO and ID_GATRIBUTO in the product loop.
        If rColores.Tables(0).Rows.Count = 0 Then
            rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")

            myRow = rColores.Tables(0).Rows(0)
            Dim mMaxValue As Integer

            If IsDBNull(myRow.Item("MAXIMO")) Then
                mMaxValue = 1
            Else
                mMaxValue = myRow.Item("MAXIMO") + 1
            End If

            rColores = Nothing

            clase_grupo_atributo = New clsGAtributos(mMaxValue, "Grado de nicotina", True)
            clase_grupo_atributo.GrabarNuevo()

            clase_grupo_atributo = Nothing

            atributo_grado_nicotina_id = mMaxValue

        Else

            myRow = rColores.Tables(0).Rows(0)
            atributo_grado_nicotina_id = myRow.Item("id")
        End If

        ' Distinct nicotine grades across the whole note, ordered as text.
        rColores = DATOS_TABLA("SELECT DISTINCT(gradonicotina) FROM tpv_albaranes WHERE albaran= '" & SqlTexto(Me.TextBoxExt_01.Text) & "' ORDER BY gradonicotina")

        If rColores.Tables(0).Rows.Count > 0 Then
            For Each myRow In rColores.Tables(0).Rows

                grado_nicotina = myRow.Item("gradonicotina")

                If Trim(grado_nicotina) = "" Then GoTo SiguienteGradoNicotina

                lblProgreso.Text = "Importando grado de nicotina ... " & grado_nicotina
                Application.DoEvents()

                ' Existence is checked only inside the Grado de nicotina group.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & SqlTexto(grado_nicotina) & "' AND id_atributos_grupos=" & CStr(atributo_grado_nicotina_id))

                If rsaux.Tables(0).Rows.Count <= 0 Then

                    rColores = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")

                    myRow = rColores.Tables(0).Rows(0)
                    Dim mMaxValue As Integer

                    If IsDBNull(myRow.Item("MAXIMO")) Then
                        mMaxValue = 1
                    Else
                        mMaxValue = myRow.Item("MAXIMO") + 1
                    End If

                    rColores = Nothing

                    clase_atributo = New clsAtributo(mMaxValue, grado_nicotina, True)
                    clase_atributo.GrabarNuevo()

                    clase_atributo = Nothing

                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & mMaxValue & ",id_atributos_grupos=" & atributo_grado_nicotina_id
                    dbCommand.ExecuteNonQuery()
                End If
SiguienteGradoNicotina:
            Next
        End If

        '-- PRODUCTOS

        rColores = DATOS_TABLA("SELECT * FROM tpv_albaranes WHERE albaran= '" & SqlTexto(Me.TextBoxExt_01.Text) & "' AND tienda= '" & SqlTexto(Me.cbTiendas.Text) & "' ORDER BY referencia, nombre")

        ' Unlike the attribute passes, product rows are filtered by both note and store, in
        ' referencia then nombre order.
        If rColores.Tables(0).Rows.Count > 0 Then
            For Each myRow In rColores.Tables(0).Rows
                ' The flag is checked once per row, before any write for that row, so a stop takes
                ' effect between rows. It is reset to False so that the next import starts
                ' normally, and Exit Sub skips the success message.
                If FlagDetener Then
                    lblProgreso.Text = "Operación detenida..."
                    Application.DoEvents()
                    FlagDetener = False
                    Exit Sub
                End If

                ' These fields are trimmed and converted directly, so a NULL in any of them raises
                ' a conversion error. proveedor, precio, cantidad and coste are not trimmed.
                ean13 = Trim(myRow.Item("ean13"))
                Nombre = Trim(myRow.Item("nombre"))
                precio = myRow.Item("pvp")
                Referencia = Trim(myRow.Item("referencia"))
                categoria = Trim(myRow.Item("categoria"))
                marca = Trim(myRow.Item("marca"))
                proveedor = myRow.Item("proveedor")
                cantidad = myRow.Item("cantidad")
                coste = myRow.Item("coste")
                color = Trim(myRow.Item("color"))
                talla = Trim(myRow.Item("talla"))

                ' puntos is the integer part of the price: 12.99 gives 12. Math.Truncate drops the
                ' fraction toward zero, so -3.5 gives -3.
                If precio = 0 Then
                    puntos = 0
                Else
                    puntos = Math.Truncate(precio)
                End If

                ' Concatenating with "" turns DBNull into an empty string, so these optional
                ' columns tolerate NULL. Unlike colour and size they are not trimmed, so a value
                ' of spaces counts as present when the combination label is built.
                titulo = "" & myRow.Item("titulo")
                descripcion = "" & myRow.Item("descripcion")
                descripcion_corta = "" & myRow.Item("descripcion_corta")
                etiquetas = "" & myRow.Item("etiquetas")
                meta_titulo = "" & myRow.Item("meta_titulo")
                meta_descripcion = "" & myRow.Item("meta_descripcion")
                fotos = "" & myRow.Item("fotos")
                grado_nicotina = "" & myRow.Item("gradonicotina")
                pgvg = "" & myRow.Item("pgvg")
                tamanyo = "" & myRow.Item("tamanyo")
                sabor = "" & myRow.Item("sabor")

                ' The denominator is the ListView item count, not the number of rows returned by
                ' this query.
                lblTotales.Text = CStr(_i + 1) & "/" & CStr(ListView1.Items.Count) & " producto creados"
                _i = _i + 1
                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                Application.DoEvents()

                '-- Buscamos primero por EAN13
                mProductoID = 0

                ' The received ean13 is first looked for among combinations. If it belongs to a
                ' combination, the product id is taken from there and only the first matching row
                ' is used.
                rsaux = DATOS_TABLA("SELECT id_producto, descripcion, precio, id_combinacion FROM tpv_productos_atributos WHERE ean13= '" & SqlTexto(ean13) & "'")

                '**************************************************************************************************
                '*************************** PRODUCTO TIENE ATRIBUTOS O NO ****************************
                '**************************************************************************************************
                If rsaux.Tables(0).Rows.Count > 0 Then

                    myRowAtributos = rsaux.Tables(0).Rows(0)

                    mProductoID = myRowAtributos.Item("id_producto")

                    '**************************************************************************************************
                    '*************************** PRODUCTO TIENE ATRIBUTOS *********************************************
                    '**************************************************************************************************

                    ' Verificamos si hay que actualizar la combinación
                    mTextoCombinacion = ""
                    ' The label is built in a fixed order: Color, Talla, Grado de nicotina, PGVG,
                    ' Tamaño, Sabor, joined by " | ". A colour "Rojo" and size "M" with nothing
                    ' else give "Color: Rojo | Talla: M". The comparison below is exact, so this
                    ' order and these prefixes decide whether a stored combination counts as
                    ' changed.
                    If color <> "" Then
                        mTextoCombinacion = "Color: " & color
                    End If

                    If talla <> "" Then
                        If mTextoCombinacion <> "" Then
                            mTextoCombinacion = mTextoCombinacion & " | "
                        End If
                        mTextoCombinacion = mTextoCombinacion & "Talla: " & talla
                    End If

                    If grado_nicotina <> "" Then
                        If mTextoCombinacion <> "" Then
                            mTextoCombinacion = mTextoCombinacion & " | "
                        End If
                        mTextoCombinacion = mTextoCombinacion & "Grado de nicotina: " & grado_nicotina
                    End If

                    If pgvg <> "" Then
                        If mTextoCombinacion <> "" Then
                            mTextoCombinacion = mTextoCombinacion & " | "
                        End If
                        mTextoCombinacion = mTextoCombinacion & "PGVG: " & pgvg
                    End If

                    If tamanyo <> "" Then
                        If mTextoCombinacion <> "" Then
                            mTextoCombinacion = mTextoCombinacion & " | "
                        End If
                        mTextoCombinacion = mTextoCombinacion & "Tamaño: " & tamanyo
                    End If

                    If sabor <> "" Then
                        If mTextoCombinacion <> "" Then
                            mTextoCombinacion = mTextoCombinacion & " | "
                        End If
                        mTextoCombinacion = mTextoCombinacion & "Sabor: " & sabor
                    End If

                    ' The combination is rebuilt when its label or its price differs from the
                    ' stored one. Or evaluates both sides. If neither differs, nothing about the
                    ' combination is written.
                    If mTextoCombinacion <> myRowAtributos.Item("descripcion") Or precio <> myRowAtributos.Item("precio") Then
                        ' Eliminamos la combinacion y la recreamos
                        dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto=" & mProductoID & " AND id_combinacion= " & myRowAtributos.Item("id_combinacion")
                        ' Both the attribute rows and the tpv_productos_combinacion row of the old
                        ' combination are removed before Guardar_Combinacion writes it again under
                        ' the same ean13.
                        dbCommand.ExecuteNonQuery()
                        dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion=" & myRowAtributos.Item("id_combinacion")
                        dbCommand.ExecuteNonQuery()

                        Application.DoEvents()

                        ' These calls overwrite the group ids stored earlier in atributo_talla_id,
                        ' atributo_sabor_id and atributo_grado_nicotina_id with attribute ids.
                        ' Group ids are passed separately through ID_GATRIBUTO.
                        atributo_id = ID_ATRIBUTO(color, "Color")
                        atributo_talla_id = ID_ATRIBUTO(talla, "Talla")
                        atributo_grado_nicotina_id = ID_ATRIBUTO(grado_nicotina, "Grado de nicotina")
                        atributo_pgvg_id = ID_ATRIBUTO(pgvg, "PGVG")
                        atributo_tamaño_id = ID_ATRIBUTO(tamanyo, "Tamaño")
                        atributo_sabor_id = ID_ATRIBUTO(sabor, "Sabor")

                        ' A rebuilt combination is saved with quantity 1. The received cantidad is
                        ' applied to tpv_productos_tienda further down instead.
                        Call Guardar_Combinacion(mTextoCombinacion, mProductoID, atributo_id, atributo_talla_id, _
                                                 ID_GATRIBUTO("Color"), ID_GATRIBUTO("Talla"), ean13, 1, _
                                                 precio, atributo_grado_nicotina_id, ID_GATRIBUTO("Grado de nicotina"), atributo_pgvg_id, _
                                                 ID_GATRIBUTO("PGVG"), atributo_tamaño_id, ID_GATRIBUTO("Tamaño"), atributo_sabor_id, ID_GATRIBUTO("Sabor"))

                        lblProgreso.Text = "Preparando combinación ... " & mTextoCombinacion
                        Application.DoEvents()
                    End If

                End If

                '**************************************************************************************************
                '*************************** PRODUCTO NO TIENE ATRIBUTOS O ES NUEVO *******************************
                '**************************************************************************************************

                If mProductoID = 0 Then
                    '-- VERIFICAMOS QUE EL PRODUCTO NO ESTE CREADO CON SU EANT13 ORIGINAL

                    rsaux = DATOS_TABLA("SELECT id FROM tpv_productos WHERE ean13= '" & SqlTexto(ean13) & "'")

                    ' The second lookup uses the product's own ean13, which covers products
                    ' without combinations. If neither table knows the code, control jumps to the
                    ' fallback search at CrearProducto.
                    If rsaux.Tables(0).Rows.Count > 0 Then
                        myRowAtributos = rsaux.Tables(0).Rows(0)
                        mProductoID = myRowAtributos.Item("id")
                    Else
                        GoTo CrearProducto
                    End If

                End If

                ' The id may have come from tpv_productos_atributos, so the product row itself is
                ' checked before choosing between UPDATE and INSERT.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_productos WHERE id= " & CStr(mProductoID))

                If rsaux.Tables(0).Rows.Count > 0 Then
                    ' Only name, price, cost, season, reference and supplier are overwritten;
                    ' category, brand, texts and photos keep their stored values. proveedor is
                    ' inserted without quotes, so it must hold a numeric id.
                    dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET nombre ='" & SqlTexto(Nombre) & "',precio= " & MySqlNumero(CStr(precio)) & ",coste= " & MySqlNumero(CStr(coste)) & ",temporada= '" & SqlTexto(TemporadaActual) & "',referencia= '" & SqlTexto(Referencia) & "',proveedor= " & proveedor & " WHERE id= " & CStr(mProductoID)
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                Else

                    ' A combination points at a product id that has no tpv_productos row, so the
                    ' product is recreated under that same id. It gets a freshly generated
                    ' barcode, because the received ean13 already belongs to the combination.
                    EAN13Aux = GenerarCodigoBarras("HHmmssfffffff")

                    ' categoria, proveedor and marca are concatenated without quotes and must be
                    ' numeric ids. Text fields go through SqlTexto and numbers through
                    ' MySqlNumero.
                    dbCommand.CommandText = "INSERT INTO tpv_productos SET ean13='" & SqlTexto(EAN13Aux) & "',id= " & CStr(mProductoID) & ",nombre='" & SqlTexto(Nombre) & "',precio=" & MySqlNumero(CStr(precio)) & ",categoria=" & categoria & ",proveedor=" & proveedor & ",IVA=1,cantidad=1,coste=" & MySqlNumero(CStr(coste)) & ",puntos=" & CStr(puntos) & ",observaciones='',descripcion='" & SqlTexto(Nombre) & "',etiquetas='" & SqlTexto(Nombre) & "',prestashop=1,referencia='" & SqlTexto(Referencia) & "',temporada='" & SqlTexto(TemporadaActual) & "',titulo='" & SqlTexto(titulo) & "',descripcion_corta='" & SqlTexto(descripcion_corta) & "',meta_titulo='" & SqlTexto(meta_titulo) & "',meta_descripcion='" & SqlTexto(meta_descripcion) & "',fotos='" & SqlTexto(fotos) & "',marca=" & marca
                    dbCommand.ExecuteNonQuery()
                End If

                ' The name is synced into every tpv_productos_tienda row with this id, whatever
                ' its store or barcode.
                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre ='" & SqlTexto(Nombre) & "' WHERE id= " & CStr(mProductoID)
                dbCommand.ExecuteNonQuery()

                ' The stock row is keyed by the received ean13 and the selected store. A missing
                ' row is inserted with the received quantity. An existing one goes through
                ' ACTUALIZAR_STOCK with the quantity negated and False; the sign convention is
                ' that routine's.
                rsaux = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(ean13) & "' AND tienda= '" & SqlTexto(Me.cbTiendas.Text) & "'")

                If rsaux.Tables(0).Rows.Count = 0 Then
                    dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & mProductoID & ",ean13='" & SqlTexto(ean13) & "',nombre='" & SqlTexto(Nombre) & "',cantidad=" & MySqlNumero(CStr(cantidad)) & ",categoria=" & categoria & ",tienda='" & SqlTexto(Me.cbTiendas.Text) & "'"
                    dbCommand.ExecuteNonQuery()
                Else
                    ACTUALIZAR_STOCK(ean13, -cantidad, False, Me.cbTiendas.Text)
                End If

                rsaux = Nothing

                ' The existing product is handled, so the creation block is skipped.
                GoTo SiguienteProducto

' This point is reached only when neither the combination lookup nor the product lookup matched
' the received ean13.
CrearProducto:

                '-- VERIFICAMOS QUE EL PRODUCTO NO ESTE CREADO SIN INCLUIR EL EANT13
                '-- EAN13 ERRÓNEO

                mProductoID = 0

                ' The fallback match uses name, exact price, supplier, reference and the current
                ' season. It finds a product saved under a different barcode.
                rsaux = DATOS_TABLA("SELECT id FROM tpv_productos WHERE nombre= '" & SqlTexto(Nombre) & "' AND precio = " & MySqlNumero(CStr(precio)) & " AND proveedor= " & proveedor & " AND referencia= '" & SqlTexto(Referencia) & "' AND temporada= '" & SqlTexto(TemporadaActual) & "'")

                If rsaux.Tables(0).Rows.Count > 0 Then
                    myRowAtributos = rsaux.Tables(0).Rows(0)
                    mProductoID = myRowAtributos.Item("id")

                    ' Only a matched product that already has combinations takes the branch below.
                    ' A match without combinations falls through and a new product is created.
                    rsaux = DATOS_TABLA("SELECT id_producto FROM tpv_productos_atributos WHERE id_producto= " & CStr(mProductoID))

                    '**************************************************************************************************
                    '*************************** PRODUCTO A CREAR SIN EAN13 ERRONEO *********************************
                    '**************************************************************************************************
                    If rsaux.Tables(0).Rows.Count > 0 Then

                        '**************************************************************************************************
                        '*************************** PRODUCTO TIENE ATRIBUTOS *********************************************
                        '**************************************************************************************************

                        ' Verificamos si hay que actualizar la combinación
                        mTextoCombinacion = ""
                        If color <> "" Then
                            mTextoCombinacion = "Color: " & color
                        End If

                        If talla <> "" Then
                            If mTextoCombinacion <> "" Then
                                mTextoCombinacion = mTextoCombinacion & " | "
                            End If
                            mTextoCombinacion = mTextoCombinacion & "Talla: " & talla
                        End If

                        If grado_nicotina <> "" Then
                            If mTextoCombinacion <> "" Then
                                mTextoCombinacion = mTextoCombinacion & " | "
                            End If
                            mTextoCombinacion = mTextoCombinacion & "Grado de nicotina: " & grado_nicotina
                        End If

                        If pgvg <> "" Then
                            If mTextoCombinacion <> "" Then
                                mTextoCombinacion = mTextoCombinacion & " | "
                            End If
                            mTextoCombinacion = mTextoCombinacion & "PGVG: " & pgvg
                        End If

                        If tamanyo <> "" Then
                            If mTextoCombinacion <> "" Then
                                mTextoCombinacion = mTextoCombinacion & " | "
                            End If
                            mTextoCombinacion = mTextoCombinacion & "Tamaño: " & tamanyo
                        End If

                        If sabor <> "" Then
                            If mTextoCombinacion <> "" Then
                                mTextoCombinacion = mTextoCombinacion & " | "
                            End If
                            mTextoCombinacion = mTextoCombinacion & "Sabor: " & sabor
                        End If

                        ' The received values become a new combination on the matched product,
                        ' carrying the received ean13.
                        atributo_id = ID_ATRIBUTO(color, "Color")
                        atributo_talla_id = ID_ATRIBUTO(talla, "Talla")
                        atributo_grado_nicotina_id = ID_ATRIBUTO(grado_nicotina, "Grado de nicotina")
                        atributo_pgvg_id = ID_ATRIBUTO(pgvg, "PGVG")
                        atributo_tamaño_id = ID_ATRIBUTO(tamanyo, "Tamaño")
                        atributo_sabor_id = ID_ATRIBUTO(sabor, "Sabor")

                        ' As in the rebuild path, the combination gets quantity 1 and the received
                        ' cantidad goes to the store row.
                        Call Guardar_Combinacion(mTextoCombinacion, mProductoID, atributo_id, atributo_talla_id, _
                                                 ID_GATRIBUTO("Color"), ID_GATRIBUTO("Talla"), ean13, 1, _
                                                 precio, atributo_grado_nicotina_id, ID_GATRIBUTO("Grado de nicotina"), atributo_pgvg_id, _
                                                 ID_GATRIBUTO("PGVG"), atributo_tamaño_id, ID_GATRIBUTO("Tamaño"), atributo_sabor_id, ID_GATRIBUTO("Sabor"))

                        lblProgreso.Text = "Preparando combinación ... " & mTextoCombinacion
                        Application.DoEvents()

                        '-- Es un producto normal
                        rsaux = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & SqlTexto(ean13) & "' AND tienda= '" & SqlTexto(Me.cbTiendas.Text) & "'")

                        ' Store handling is the same as for existing products: insert with the
                        ' received quantity, or hand the negated quantity to ACTUALIZAR_STOCK.
                        If rsaux.Tables(0).Rows.Count = 0 Then
                            dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & mProductoID & ",ean13='" & SqlTexto(ean13) & "',nombre='" & SqlTexto(Nombre) & "',cantidad=" & MySqlNumero(CStr(cantidad)) & ",categoria=" & categoria & ",tienda='" & SqlTexto(Me.cbTiendas.Text) & "'"
                            dbCommand.ExecuteNonQuery()
                        Else
                            ACTUALIZAR_STOCK(ean13, -cantidad, False, Me.cbTiendas.Text)
                        End If

                        rsaux = Nothing
                        GoTo SiguienteProducto

                    End If

                End If

                '**************************************************************************************************
                '**************** PRODUCTO NUEVO **********************************************
                '**************************************************************************************************

                If color = "" And talla = "" And grado_nicotina = "" And pgvg = "" And tamanyo = "" And sabor = "" Then
                    ' With no attributes, the product itself carries the received ean13. With any
                    ' attribute, the product gets a generated code and the received ean13 is
                    ' stored on the combination instead. A row with only sabor "Menta" therefore
                    ' yields a generated product barcode and a "Sabor: Menta" combination under
                    ' the note's code.
                    EAN13Aux = ean13
                Else
                    EAN13Aux = GenerarCodigoBarras("HHmmssfffffff")

                End If


                Dim producto As clsProductos = New clsProductos(EAN13Aux, 0, True)

                producto.EAN13 = EAN13Aux
                producto.Nombre = Nombre
                producto.Precio = precio
                producto.Categoria = categoria
                producto.Proveedor = proveedor
                producto.IVA = 1
                producto.Cantidad = cantidad
                producto.Coste = coste
                producto.Referencia = Referencia
                producto.Puntos = puntos
                ' Descripcion and Etiquetas are assigned again below from the note's own columns,
                ' so those later values are the ones saved.
                producto.Descripcion = Nombre
                producto.Etiquetas = Nombre

                producto.Titulo = titulo
                producto.Descripcion = descripcion
                producto.DescripcionCorta = descripcion_corta
                producto.Etiquetas = etiquetas
                producto.MetaTitulo = meta_titulo
                producto.MetaDescripcion = meta_descripcion
                producto.Fotos = fotos
                producto.Prestashop = 1
                producto.Marca = marca
                ' The product must be written before ID_PRODUCTO can find it by barcode.
                producto.GrabarNuevo()
                producto = Nothing

                Application.DoEvents()

                ' The id is read back through EAN13Aux. This depends on GrabarNuevo having stored
                ' that code, and on the code not being shared with another product.
                mProductoID = ID_PRODUCTO(EAN13Aux)

                mTextoCombinacion = ""
                If color <> "" Then
                    mTextoCombinacion = "Color: " & color
                End If

                If talla <> "" Then
                    If mTextoCombinacion <> "" Then
                        mTextoCombinacion = mTextoCombinacion & " | "
                    End If
                    mTextoCombinacion = mTextoCombinacion & "Talla: " & talla
                End If

                If grado_nicotina <> "" Then
                    If mTextoCombinacion <> "" Then
                        mTextoCombinacion = mTextoCombinacion & " | "
                    End If
                    mTextoCombinacion = mTextoCombinacion & "Grado de nicotina: " & grado_nicotina
                End If

                If pgvg <> "" Then
                    If mTextoCombinacion <> "" Then
                        mTextoCombinacion = mTextoCombinacion & " | "
                    End If
                    mTextoCombinacion = mTextoCombinacion & "PGVG: " & pgvg
                End If

                If tamanyo <> "" Then
                    If mTextoCombinacion <> "" Then
                        mTextoCombinacion = mTextoCombinacion & " | "
                    End If
                    mTextoCombinacion = mTextoCombinacion & "Tamaño: " & tamanyo
                End If

                If sabor <> "" Then
                    If mTextoCombinacion <> "" Then
                        mTextoCombinacion = mTextoCombinacion & " | "
                    End If
                    mTextoCombinacion = mTextoCombinacion & "Sabor: " & sabor
                End If


                ' A combination is created only when at least one attribute is non-empty. Here the
                ' received cantidad is passed instead of 1.
                If mTextoCombinacion <> "" Then

                    atributo_id = ID_ATRIBUTO(color, "Color")
                    atributo_talla_id = ID_ATRIBUTO(talla, "Talla")
                    atributo_grado_nicotina_id = ID_ATRIBUTO(grado_nicotina, "Grado de nicotina")
                    atributo_pgvg_id = ID_ATRIBUTO(pgvg, "PGVG")
                    atributo_tamaño_id = ID_ATRIBUTO(tamanyo, "Tamaño")
                    atributo_sabor_id = ID_ATRIBUTO(sabor, "Sabor")


                    Call Guardar_Combinacion(mTextoCombinacion, mProductoID, atributo_id, atributo_talla_id, _
                                             ID_GATRIBUTO("Color"), ID_GATRIBUTO("Talla"), ean13, cantidad, _
                                             precio, atributo_grado_nicotina_id, ID_GATRIBUTO("Grado de nicotina"), atributo_pgvg_id, _
                                             ID_GATRIBUTO("PGVG"), atributo_tamaño_id, ID_GATRIBUTO("Tamaño"), atributo_sabor_id, ID_GATRIBUTO("Sabor"))

                    lblProgreso.Text = "Preparando combinación ... " & mTextoCombinacion
                    Application.DoEvents()

                End If
                '-- Verificamos si se debe introducir el producto en la tienda
                If FlagCrearEnTienda Then
                    ' The store row is inserted only when FlagCrearEnTienda is set. Unlike the
                    ' paths for existing products, no check for an existing row is made first.
                    dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & mProductoID & ",ean13='" & SqlTexto(ean13) & "',nombre='" & SqlTexto(Nombre) & "',cantidad=" & MySqlNumero(CStr(cantidad)) & ",categoria=" & categoria & ",tienda='" & SqlTexto(Me.cbTiendas.Text) & "'"
                    dbCommand.ExecuteNonQuery()
                End If

SiguienteProducto:
            Next
        End If

        ' This is reached only after the last row; the stop and error exits skip it.
        lblProgreso.Text = "Creación de productos realizada correctamente"
        Application.DoEvents()

        Exit Sub

ErrorHandler:
        ' The error's description and number are shown, then execution leaves the method, so the
        ' remaining rows are not processed.
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Prepares text for the single-quoted literals built above. Nothing gives "", each backslash
    ''' is doubled and each quote is doubled: O'Neil\A becomes O''Neil\\A. Numeric values such as
    ''' proveedor, categoria and marca are not passed through it.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
