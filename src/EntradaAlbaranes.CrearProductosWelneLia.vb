' Imports the delivery note (albarán) named in TextBoxExt_01 from tpv_albaranes into the product
' catalogue, and reprices products from the same note. Crear_Productos_WelneLia works in two
' phases. First it makes sure the Color, Talla and Sabor attribute groups exist, along with every
' distinct value the note uses, each linked to its group. Then, for each line of the shop in
' cbTiendas, it either adjusts stock of an existing product or creates the product and its
' combination. Actualizar_Precios writes each line's pvp onto every product with that referencia.
' Both methods share dbCommand, FlagDetener and the progress labels.
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Attribute phases must run before the product loop, because ID_ATRIBUTO later looks values up
    ''' by name inside their group. Application.DoEvents repaints lblProgreso and lets other UI
    ''' events run, such as whatever sets FlagDetener.
    ''' </summary>
    Private Sub Crear_Productos_WelneLia()
        On Error GoTo ControlError
        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de creación de productos ..."
        Application.DoEvents()

        Dim EanPadre, EanHijo, Referencia As String
        Dim cantidadProducto, Coste As Double
        Dim NivelNicotina, Vg, puntos As Integer
        Dim Combinacion As clsAtributo
        Dim GrupoAtributo As clsGAtributos
        Dim Nombre, categoriasSeleccionadas As String
        Dim IdGrupoColor, IdGrupoTalla, idProducto, agrupacion As Integer
        Dim producto As clsProductos
        Dim titulo As String
        Dim descripcion_2, descripcionCorta_2, etiquetas_2, fotos_2 As String
        Dim NuevoPvp As Double
        Dim idTemp As Integer
        Dim nombreColor, nombreTalla, nombreSabor, meta_titulo_tss, meta_descripcion_tss, id_marca As String
        Dim idColor, idTalla, idSabor As Integer
        ' Finds the group by name, or creates it with id MAX(id)+1. MAX is NULL on an empty table,
        ' so the first group gets 1; with a highest id of 7 the new group gets 8.
        Dim tsProductos As DataSet = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Color'")
        If tsProductos.Tables(0).Rows.Count = 0 Then
            tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
            If IsDBNull(drProductos.Item("MAXIMO")) Then
                idTemp = 1
            Else
                idTemp = drProductos.Item("MAXIMO") + 1
            End If
            tsProductos = Nothing
            GrupoAtributo = New clsGAtributos(idTemp, "Color", True)
            GrupoAtributo.GrabarNuevo()
            GrupoAtributo = Nothing
            IdGrupoColor = idTemp
        Else
            Dim rwProductos As DataRow = tsProductos.Tables(0).Rows(0)
            IdGrupoColor = rwProductos.Item("id")
        End If
        'Gestionamos los colores que no existan
        Dim rowProductos As DataRow
        ' DISTINCT over the whole note, not only the selected shop, so attributes exist for every
        ' line before any product is built.
        tsProductos = DATOS_TABLA("SELECT DISTINCT(color) FROM tpv_albaranes WHERE albaran= '" & TextoSql(TextBoxExt_01.Text) & "' ORDER BY color")
        Dim u As Integer
        If tsProductos.Tables(0).Rows.Count > 0 Then
            For Each rowProductos In tsProductos.Tables(0).Rows
                nombreColor = rowProductos.Item("color")
                ' Blank colours create no attribute; the product loop treats them as "no colour".
                If Trim(nombreColor) = "" Then GoTo Siguiente_Color
                lblProgreso.Text = "Importando color ... " & nombreColor
                Application.DoEvents()
                ' The check goes through tpv_atributos_enlace and is limited to this group, so the
                ' same name stored under another group does not count as existing.
                Dim tsProductos2 As DataSet = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & TextoSql(nombreColor) & "' AND id_atributos_grupos=" & IdGrupoColor)
                If tsProductos2.Tables(0).Rows.Count <= 0 Then
                    ' Reassigning tsProductos does not disturb the enclosing For Each: the
                    ' enumerator was taken from the original Rows collection when the loop began.
                    tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                    Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
                    If IsDBNull(drProductos.Item("MAXIMO")) Then
                        idTemp = 1
                    Else
                        idTemp = drProductos.Item("MAXIMO") + 1
                    End If
                    tsProductos = Nothing
                    Combinacion = New clsAtributo(idTemp, nombreColor, True)
                    Combinacion.GrabarNuevo()
                    Combinacion = Nothing
                    'Despues se procede a enlazar el atributo con el grupo
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & idTemp & _
                                            ",id_atributos_grupos=" & IdGrupoColor
                    ' Without this link row, the lookup above would not find the new attribute,
                    ' and a later run would create it again.
                    dbCommand.ExecuteNonQuery()
                End If
Siguiente_Color:
            Next
        End If
        'LIBERAMOS RECURSOS
        Combinacion = Nothing
        GrupoAtributo = Nothing

        ' Same get-or-create pattern as Color, for the Talla group and its values.
        tsProductos = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Talla'")
        If tsProductos.Tables(0).Rows.Count = 0 Then
            tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
            If IsDBNull(drProductos.Item("MAXIMO")) Then
                idTemp = 1
            Else
                idTemp = drProductos.Item("MAXIMO") + 1
            End If
            tsProductos = Nothing
            GrupoAtributo = New clsGAtributos(idTemp, "Talla", True)
            GrupoAtributo.GrabarNuevo()
            GrupoAtributo = Nothing
            IdGrupoTalla = idTemp
        Else
            Dim rwProductos As DataRow = tsProductos.Tables(0).Rows(0)
            IdGrupoTalla = rwProductos.Item("id")
        End If
        tsProductos = DATOS_TABLA("SELECT DISTINCT(talla) FROM tpv_albaranes WHERE albaran= '" & TextoSql(TextBoxExt_01.Text) & "' ORDER BY talla")
        If tsProductos.Tables(0).Rows.Count > 0 Then
            For Each rowProductos In tsProductos.Tables(0).Rows
                nombreTalla = rowProductos.Item("talla")
                If Trim(nombreTalla) = "" Then GoTo Siguiente
                lblProgreso.Text = "Importando talla ... " & nombreTalla
                Application.DoEvents()
                Dim tsProductos2 As DataSet = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & TextoSql(nombreTalla) & "' AND id_atributos_grupos=" & IdGrupoTalla)
                If tsProductos2.Tables(0).Rows.Count <= 0 Then
                    tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                    Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
                    If IsDBNull(drProductos.Item("MAXIMO")) Then
                        idTemp = 1
                    Else
                        idTemp = drProductos.Item("MAXIMO") + 1
                    End If
                    tsProductos = Nothing
                    Combinacion = New clsAtributo(idTemp, nombreTalla, True)
                    Combinacion.GrabarNuevo()
                    Combinacion = Nothing
                    'Despues se procede a enlazar el atributo con el grupo
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & idTemp & _
                                            ",id_atributos_grupos=" & IdGrupoTalla
                    dbCommand.ExecuteNonQuery()
                End If
Siguiente:
            Next
        End If
        'LIBERAMOS RECURSOS
        Combinacion = Nothing
        GrupoAtributo = Nothing
        '############################################################################################################################
        'Sabores
        '############################################################################################################################
        Dim IdGrupoSabor As Integer
        ' Same get-or-create pattern again, for Sabor.
        tsProductos = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= 'Sabor'")
        If tsProductos.Tables(0).Rows.Count = 0 Then
            tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos_grupos")
            Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
            If IsDBNull(drProductos.Item("MAXIMO")) Then
                idTemp = 1
            Else
                idTemp = drProductos.Item("MAXIMO") + 1
            End If
            tsProductos = Nothing
            GrupoAtributo = New clsGAtributos(idTemp, "Sabor", True)
            GrupoAtributo.GrabarNuevo()
            GrupoAtributo = Nothing
            IdGrupoSabor = idTemp
        Else
            Dim rwProductos As DataRow = tsProductos.Tables(0).Rows(0)
            IdGrupoSabor = rwProductos.Item("id")
        End If
        tsProductos = DATOS_TABLA("SELECT DISTINCT(sabor) FROM tpv_albaranes WHERE albaran= '" & TextoSql(TextBoxExt_01.Text) & "' ORDER BY sabor")
        If tsProductos.Tables(0).Rows.Count > 0 Then
            For Each rowProductos In tsProductos.Tables(0).Rows
                nombreSabor = rowProductos.Item("sabor")
                If Trim(nombreSabor) = "" Then GoTo Siguiente_2
                lblProgreso.Text = "Importando sabor ... " & nombreSabor
                Application.DoEvents()
                Dim tsProductos2 As DataSet = DATOS_TABLA("SELECT id FROM tpv_atributos A INNER JOIN tpv_atributos_enlace AE ON A.id = AE.id_atributo WHERE nombre='" & TextoSql(nombreSabor) & "' AND id_atributos_grupos=" & IdGrupoSabor)
                If tsProductos2.Tables(0).Rows.Count <= 0 Then
                    tsProductos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_atributos")
                    Dim drProductos As DataRow = tsProductos.Tables(0).Rows(0)
                    If IsDBNull(drProductos.Item("MAXIMO")) Then
                        idTemp = 1
                    Else
                        idTemp = drProductos.Item("MAXIMO") + 1
                    End If
                    tsProductos = Nothing
                    Combinacion = New clsAtributo(idTemp, nombreSabor, True)
                    Combinacion.GrabarNuevo()
                    Combinacion = Nothing
                    'Despues se procede a enlazar el atributo con el grupo
                    dbCommand.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=" & idTemp & _
                                            ",id_atributos_grupos=" & IdGrupoSabor
                    dbCommand.ExecuteNonQuery()
                End If
Siguiente_2:
            Next
        End If

        ' Unlike the attribute phases, only lines of the shop chosen in cbTiendas are turned into
        ' products or stock.
        tsProductos = DATOS_TABLA("SELECT * FROM tpv_albaranes WHERE albaran= '" & TextoSql(TextBoxExt_01.Text) & "' AND tienda= '" & TextoSql(cbTiendas.Text) & "' ORDER BY nombre")
        If tsProductos.Tables(0).Rows.Count > 0 Then
            For Each rowProductos In tsProductos.Tables(0).Rows
                ' The stop flag is checked once per line. It is reset so the next run starts
                ' clean, and lines already handled stay written.
                If FlagDetener = True Then
                    lblProgreso.Text = "Operación detenida..."
                    Application.DoEvents()
                    FlagDetener = False
                    Exit Sub
                End If
                EanPadre = Trim(rowProductos.Item("ean13"))
                Nombre = Trim(rowProductos.Item("nombre"))
                NuevoPvp = rowProductos.Item("pvp")
                Referencia = Trim(rowProductos.Item("referencia"))
                categoriasSeleccionadas = Trim(rowProductos.Item("categoria"))
                ' The proveedor column is carried in id_marca and ends up as producto.Proveedor.
                id_marca = rowProductos.Item("proveedor")
                cantidadProducto = rowProductos.Item("cantidad")
                Coste = rowProductos.Item("coste")
                nombreColor = Trim(rowProductos.Item("color"))
                nombreTalla = Trim(rowProductos.Item("talla"))
                ' Points are the whole-euro part of the price, for example 12.95 gives 12.
                If NuevoPvp = 0 Then
                    puntos = 0
                Else
                    puntos = Math.Truncate(NuevoPvp)
                End If
                ' Concatenating with "" turns a DBNull field into an empty string.
                titulo = "" & rowProductos.Item("titulo")
                descripcion_2 = "" & rowProductos.Item("descripcion")
                descripcionCorta_2 = "" & rowProductos.Item("descripcion_corta")
                etiquetas_2 = "" & rowProductos.Item("etiquetas")
                meta_titulo_tss = "" & rowProductos.Item("meta_titulo")
                meta_descripcion_tss = "" & rowProductos.Item("meta_descripcion")
                fotos_2 = "" & rowProductos.Item("fotos")
                nombreSabor = "" & rowProductos.Item("sabor")
                ' The label shows the running count before u is incremented, so the first line
                ' reads "1".
                lblTotales.Text = u + 1 & " producto creados"
                u = u + 1
                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                Application.DoEvents()

                'PRIMERO, BUSCAMOS SI EL EAN EXISTE COMO HIJO.
                idProducto = 0
                ' The loop variables rowProductos and tsProductos are reused for this lookup. For
                ' Each keeps its own enumerator, so the next line is still taken from the note.
                ' The EAN is first sought as a combination, whose id_producto gives the parent.
                tsProductos = DATOS_TABLA("SELECT id_producto, descripcion, precio, id_combinacion FROM tpv_productos_atributos WHERE ean13= '" & TextoSql(EanPadre) & "'")
                If tsProductos.Tables(0).Rows.Count > 0 Then
                    rowProductos = tsProductos.Tables(0).Rows(0)
                    idProducto = rowProductos.Item("id_producto")
                End If
                'SEGUNDO, SI NO ES HIJO, BUSCAMOS SI EXISTE COMO PADRE
                If idProducto = 0 Then
                    ' Only if no combination matched is the EAN sought as a plain product.
                    tsProductos = DATOS_TABLA("SELECT id FROM tpv_productos WHERE ean13= '" & TextoSql(EanPadre) & "'")
                    If tsProductos.Tables(0).Rows.Count > 0 Then
                        rowProductos = tsProductos.Tables(0).Rows(0)
                        idProducto = rowProductos.Item("id")
                    End If
                End If
                ' Any match, combination or product, means no new product is created; only stock
                ' in the selected shop changes.
                If idProducto <> 0 Then
                    'SI EXISTE:
                    'VARIACIÓN DE ESTOCS
                    tsProductos = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE ean13= '" & TextoSql(EanPadre) & _
                                              "' AND tienda= '" & TextoSql(cbTiendas.Text) & "'")
                    ' With no shop row yet, one is inserted holding the full line quantity.
                    If tsProductos.Tables(0).Rows.Count = 0 Then
                        dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & idProducto & ",ean13='" & TextoSql(EanPadre) & _
                        "',nombre='" & TextoSql(Nombre) & "',cantidad=" & MySqlNumero(cantidadProducto) & ",categoria='" & TextoSql(categoriasSeleccionadas) & "',tienda='" & TextoSql(cbTiendas.Text) & "'"
                        dbCommand.ExecuteNonQuery()
                    Else
                        ' An existing shop row goes through ACTUALIZAR_STOCK with the quantity
                        ' negated, so a line of 5 units passes -5.
                        ACTUALIZAR_STOCK(EanPadre, -cantidadProducto, False, cbTiendas.Text)
                    End If
                    tsProductos = Nothing
                Else
                    'NO EXISTE EL PRODUCTO
                    'Vemos si el no existe ean
                    If nombreColor = "" And nombreTalla = "" And nombreSabor = "" Then
                        EanHijo = EanPadre
                    Else
                        EanHijo = GenerarCodigoBarras("HHmmssfffffff")
                    End If
                    'Creamos un nuevo producto
                    producto = New clsProductos(EanHijo, 0, True)
                    producto.EAN13 = EanHijo
                    producto.Nombre = Nombre
                    producto.Precio = NuevoPvp
                    producto.Categoria = categoriasSeleccionadas
                    producto.Proveedor = id_marca
                    ' Every created product gets IVA 1 and Prestashop 1, whatever the line holds.
                    producto.IVA = 1
                    producto.Cantidad = cantidadProducto
                    producto.Coste = Coste
                    producto.Referencia = Referencia
                    producto.Puntos = puntos
                    producto.Descripcion = Nombre
                    producto.Etiquetas = Nombre
                    producto.Titulo = titulo
                    producto.Descripcion = descripcion_2
                    producto.DescripcionCorta = descripcionCorta_2
                    producto.Etiquetas = etiquetas_2
                    producto.MetaTitulo = meta_titulo_tss
                    producto.MetaDescripcion = meta_descripcion_tss
                    producto.Fotos = fotos_2
                    producto.Prestashop = 1
                    producto.GrabarNuevo()
                    producto = Nothing
                    'Necesita un respiro
                    Application.DoEvents()
                    'Buscamos el id del producto
                    idProducto = ID_PRODUCTO(EanHijo)
                    Dim combinacionTemp As String

                    ' Builds the combination label from the non-empty attributes in fixed order.
                    ' For example, colour Rojo, talla M and no sabor give "Color: Rojo | Talla:
                    ' M".
                    combinacionTemp = ""
                    If nombreColor <> "" Then
                        combinacionTemp = "Color: " & nombreColor
                    End If
                    If nombreTalla <> "" Then
                        If combinacionTemp <> "" Then combinacionTemp = combinacionTemp & " | "
                        combinacionTemp = combinacionTemp & "Talla: " & nombreTalla
                    End If
                    If nombreSabor <> "" Then
                        If combinacionTemp <> "" Then combinacionTemp = combinacionTemp & " | "
                        combinacionTemp = combinacionTemp & "Sabor: " & nombreSabor
                    End If

                    If combinacionTemp <> "" Then
                        ' Each value is resolved within its own group, relying on the attribute
                        ' phases above having created it.
                        idColor = ID_ATRIBUTO(nombreColor, "Color")
                        idTalla = ID_ATRIBUTO(nombreTalla, "Talla")
                        idSabor = ID_ATRIBUTO(nombreSabor, "Sabor")

                        ' EanPadre, the line's original code, is passed as the combination's EAN.
                        ' The group ids for Color, Talla, Grado de nicotina, PGVG, Tamaño and
                        ' Sabor are looked up by name on each call.
                        Guardar_Combinacion(combinacionTemp, idProducto, idColor, idTalla, ID_GATRIBUTO("Color"), ID_GATRIBUTO("Talla"), EanPadre, cantidadProducto, NuevoPvp, agrupacion, ID_GATRIBUTO("Grado de nicotina"), NivelNicotina, ID_GATRIBUTO("PGVG"), Vg, ID_GATRIBUTO("Tamaño"), idSabor, ID_GATRIBUTO("Sabor"))
                        lblProgreso.Text = "Preparando combinación ... " & combinacionTemp
                        Application.DoEvents()

                    End If

                    'Insertamos la tienda activa si corresponde
                    If ckIntroducirEnTienda.Checked = True Then
                        ' Shop stock for a new product is only created when ckIntroducirEnTienda
                        ' is ticked. It is keyed by the parent id and the line's own EAN.
                        dbCommand.CommandText = "INSERT INTO tpv_productos_tienda SET id=" & idProducto & ",ean13='" & TextoSql(EanPadre) & _
                        "',nombre='" & TextoSql(Nombre) & "',cantidad=" & MySqlNumero(cantidadProducto) & ",categoria='" & TextoSql(categoriasSeleccionadas) & "',tienda='" & TextoSql(cbTiendas.Text) & "'"
                        dbCommand.ExecuteNonQuery()
                    End If
                End If
            Next
        End If

        ' Reached only when every line was processed without a stop or an error.
        lblProgreso.Text = "Creación de productos realizada correctamente"

        Application.DoEvents()

        Exit Sub
' Any runtime error in the method jumps here. The message box shows the description and number,
' and the method ends with earlier writes kept.
ControlError:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Reprices by referencia for every line of the note, across all shops. Like the import, it
    ''' honours FlagDetener per line and reports errors by message box.
    ''' </summary>
    Private Sub Actualizar_Precios()
        On Error GoTo ControlError
        lblProgreso.Visible = True
        lblProgreso.Text = "Preparando operaciones de creación de productos ..."
        Application.DoEvents()

        Dim tsProductos As DataSet
        Dim rowProductos As DataRow
        Dim referencia As String
        Dim nuevoPvp As Double
        ' There is no tienda filter here, unlike the product loop in Crear_Productos_WelneLia.
        tsProductos = DATOS_TABLA("SELECT * FROM tpv_albaranes WHERE albaran= '" & TextoSql(TextBoxExt_01.Text) & "'")
        Dim u As Integer

        If tsProductos.Tables(0).Rows.Count > 0 Then
            For Each rowProductos In tsProductos.Tables(0).Rows
                If FlagDetener = True Then
                    lblProgreso.Text = "Operación detenida..."
                    Application.DoEvents()
                    FlagDetener = False
                    Exit Sub
                End If
                referencia = Trim(rowProductos.Item("referencia"))
                ' If the note lists one referencia several times, each line updates the same rows,
                ' so the last line's pvp remains.
                nuevoPvp = rowProductos.Item("pvp")
                lblTotales.Text = u + 1 & " producto comprobados"
                u = u + 1
                lblProgreso.Text = "Comprobando producto ... " & referencia
                Application.DoEvents()
                ' The join starts from the product table, so products without combination rows
                ' are matched too.
                sqlCadena = "UPDATE tpv_productos LEFT JOIN tpv_productos_atributos ON tpv_productos.id = tpv_productos_atributos.id_producto" & _
                        " SET tpv_productos.precio= " & MySqlNumero(nuevoPvp) & _
                        ", tpv_productos_atributos.precio= " & MySqlNumero(nuevoPvp) & _
                        " WHERE tpv_productos.referencia= '" & TextoSql(referencia) & "'"
                ' sqlCadena is not declared in this method, so it is state shared with other code
                ' in the class.
                dbCommand.CommandText = sqlCadena
                dbCommand.ExecuteNonQuery()

            Next
        End If

        ' Shown only after every line was updated. A stop exits earlier with "Operación
        ' detenida...", and an error with the message box.
        lblProgreso.Text = "Actualización realizada correctamente"
        Application.DoEvents()
        Exit Sub
ControlError:
        ' Same handling as the import: the error is shown, and prices already written stay
        ' changed.
        MsgBox(Err.Description & " " & Err.Number)
    End Sub
End Class
