' Copies product data from the local program's tables into the Prestashop tables named with the
' PrefijoBDAPS prefix, through three routines: categories, percentage discounts, and names with
' descriptions and meta fields. Each routine first asks for confirmation and closes the form if
' the user refuses. Rows are read with DATOS_TABLA and written through the shared dbCommand.
' lblSync and Application.DoEvents keep the form responsive, so FlagDETENER can be set and checked
' between rows. Finishing or stopping sets FlagReloj to 2 and starts Timer1 at 2000 ms, which the
' two routines with error handlers also do on error.
Imports System.Data.Odbc
Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three phases. Phase 1 rewrites id_category_default in _product where the category
    ''' names differ. Phase 2 rebuilds _category_product for every product from its default category
    ''' and that category's ancestors. Phase 3 repeats phase 1 against _product_shop. Categories are
    ''' matched by name: NOMBRE_CATEGORIA gives the local name, NOMBRE_CATEGORIA_PS the Prestashop
    ''' name, and ID_CATEGORIA_PS maps a name back to a Prestashop id.
    ''' </summary>
    Private Sub Actualizar_Categorias_Prestashop()
        ' Answering No closes the form and returns without starting Timer1.
        If MessageBox.Show("Esta operación colocará las categorías en Prestashop tal cual están en el programa" & vbCrLf & "¿Está seguro que desea realizar esta operación?", "Actualización de categorías en Prestashop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Me.Close() : Exit Sub
        Dim Fase As String = "Primera fase"
        ' The LEFT JOIN keeps Prestashop products that have no local row; for those, ID is null
        ' and the row is skipped below.
        Dim DS As DataSet = DATOS_TABLA("SELECT PSP.id_category_default CAT_PS, P.categoria AS CAT_P, P.id AS ID, PSP.id_product AS ID_PS FROM " & PrefijoBDAPS & "_product PSP LEFT JOIN tpv_productos P ON PSP.id_product = P.id ORDER BY PSP.id_product DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            Dim Producto As DataRow
            Dim Categoria As String
            Dim NewCategoria As Integer
            For Each Producto In DS.Tables(0).Rows
                ' A skipped row still reaches the stop check at SigProducto, so the user can stop
                ' while rows are being skipped.
                If IsDBNull(Producto.Item("ID")) Then GoTo SigProducto
                If IsDBNull(Producto.Item("CAT_P")) Then GoTo SigProducto
                If IsDBNull(Producto.Item("CAT_PS")) Then GoTo SigProducto
                lblSync.Text = "Fase 1 de 3. Comprobando " & Producto.Item("ID")
                Application.DoEvents()
                Categoria = NOMBRE_CATEGORIA(Producto.Item("CAT_P"))
                ' Names are compared, not ids. For example, local category 5 named "X" against
                ' Prestashop category 12 named "X" writes nothing.
                If Categoria = NOMBRE_CATEGORIA_PS(Producto.Item("CAT_PS")) Then GoTo SigProducto

                NewCategoria = ID_CATEGORIA_PS(Categoria)
                ' The product is updated by its local id, which equals id_product because of the
                ' join condition.
                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product FIELDS SET id_category_default=" & NewCategoria & " WHERE id_product=" & Producto.Item("ID")
                dbCommand.ExecuteNonQuery()
                lblSync.Text = "Actualizando " & Producto.Item("ID")
                Application.DoEvents()
SigProducto:
                ' A stop jumps straight to Salida, so later phases never run and "Operación
                ' concluida" is not shown.
                If FlagDETENER Then GoTo Salida
            Next
        End If

        Fase = "Segunda fase"
        ' Re-read after phase 1, so the links are rebuilt from the corrected defaults. No null
        ' filtering is done here.
        DS = DATOS_TABLA("SELECT id_product, id_category_default FROM " & PrefijoBDAPS & "_product ORDER BY id_product DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            ' Each product's links in _category_product are deleted just before they are rebuilt.
            ' If the user stops during this phase, products not yet reached keep their category rows.
            Dim Producto As DataRow
            For Each Producto In DS.Tables(0).Rows

                lblSync.Text = "Fase 2 de 3. Comprobando " & Producto.Item("id_product")
                Application.DoEvents()
                EjecutarConParametros("DELETE FROM " & PrefijoBDAPS & "_category_product WHERE id_product=?", Producto.Item("id_product"))
                ' The default category is inserted first, so each processed product keeps at least
                ' its default link even if the parent walk finds nothing.
                dbCommand.CommandText = "INSERT INTO " & PrefijoBDAPS & "_category_product SET id_category=" & Producto.Item("id_category_default") & ",id_product=" & Producto.Item("id_product")
                dbCommand.ExecuteNonQuery()

                Dim DSAUX As DataSet
                Dim Padre As DataRow

                ' Example: default 7 whose parent is 3, the parent of 3 is 2, and the parent of 2
                ' is 0. The walk inserts 3 and then 2, then stops at 0, so the product ends up
                ' linked to 7, 3 and 2.
                Dim Ultima_Categoria As Integer = Producto.Item("id_category_default")
' This adds every ancestor of the default category. The walk ends when the looked-up id has
' no row in _category or its parent id is zero.
Repetir:
                DSAUX = DATOS_TABLA("SELECT id_parent FROM " & PrefijoBDAPS & "_category WHERE id_category=" & Ultima_Categoria)
                If DSAUX.Tables(0).Rows.Count > 0 AndAlso CInt(DSAUX.Tables(0).Rows(0).Item("id_parent")) <> 0 Then
                    Padre = DSAUX.Tables(0).Rows(0)
                    dbCommand.CommandText = "INSERT INTO " & PrefijoBDAPS & "_category_product SET id_category=" & Padre.Item("id_parent") & ",id_product=" & Producto.Item("id_product")
                    dbCommand.ExecuteNonQuery()
                    Ultima_Categoria = Padre.Item("id_parent")
                    GoTo Repetir
                End If
                ' Checked only after a product's whole ancestor chain is written, never in the
                ' middle of a chain.
                If FlagDETENER Then GoTo Salida
            Next
        End If

        Fase = "Tercera fase"
        ' Same comparison as phase 1 but against _product_shop. Each row is resolved and written
        ' independently of what phase 1 changed.
        DS = DATOS_TABLA("SELECT PSP.id_category_default CAT_PS, P.categoria AS CAT_P, P.id AS ID FROM " & PrefijoBDAPS & "_product_shop PSP LEFT JOIN tpv_productos P ON PSP.id_product = P.id ORDER BY PSP.id_product DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            Dim Producto As DataRow
            Dim Categoria As String
            For Each Producto In DS.Tables(0).Rows
                If IsDBNull(Producto.Item("ID")) Then GoTo SigProductoShop
                If IsDBNull(Producto.Item("CAT_P")) Then GoTo SigProductoShop
                If IsDBNull(Producto.Item("CAT_PS")) Then GoTo SigProductoShop
                lblSync.Text = "Fase 3 de 3. Comprobando " & Producto.Item("ID")
                Application.DoEvents()
                Categoria = NOMBRE_CATEGORIA(Producto.Item("CAT_P"))
                If Categoria = NOMBRE_CATEGORIA_PS(Producto.Item("CAT_PS")) Then GoTo SigProductoShop
                dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_shop FIELDS SET id_category_default=" & ID_CATEGORIA_PS(Categoria) & " WHERE id_product=" & Producto.Item("ID")
                dbCommand.ExecuteNonQuery()
                lblSync.Text = "Actualizando " & Producto.Item("ID")
                Application.DoEvents()
SigProductoShop:
                If FlagDETENER Then GoTo Salida
            Next
        End If
        ' Only reached when all three phases run to the end.
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
' Shared by normal completion and by a stop. There is no error handler here, so an exception does
' not reach these lines.
Salida:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces the contents of _specific_price with one percentage discount for each product of
    ''' shop nTienda whose descuento is above zero, limited to products that also exist in
    ''' Prestashop _product.
    ''' </summary>
    Private Sub Actualizar_Dtos_Prestashop()
        On Error GoTo Err_

        If MessageBox.Show("Esta operación colocará los descuentos en Prestashop tal cual están en el programa." & vbCrLf & vbCrLf & _
        "ATENCIÓN: para realizar esta operación, quite primero todas las reglas de descuentos de Prestashop." & vbCrLf & vbCrLf & _
        "¿Está seguro que desea realizar esta operación?", "Actualización de descuentos en Prestashop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Me.Close() : Exit Sub

        Dim DSAUX As DataSet
        Dim DSProductos As DataSet
        ' DISTINCT covers id, discount and name together. The same id can therefore appear more
        ' than once, ordered by name.
        DSProductos = DATOS_TABLA("SELECT DISTINCT(PT.id) AS ID_PROD, PT.descuento AS DTO, PT.nombre AS NOM FROM tpv_productos_tienda PT INNER JOIN " & PrefijoBDAPS & "_product PS_P ON PT.id = PS_P.id_product WHERE tienda= '" & nTienda & "'" & _
        "ORDER BY PT.nombre")
        If DSProductos.Tables(0).Rows.Count > 0 Then
            Dim Producto As Object
            ' Runs only when the product list is not empty. It removes every specific price in the
            ' table, not only those this routine creates.
            dbCommand.CommandText = "DELETE FROM " & PrefijoBDAPS & "_specific_price"
            dbCommand.ExecuteNonQuery()
            For Each Producto In DSProductos.Tables(0).Rows
                ' Producto is typed Object, so the ! lookups are resolved late at run time.
                If Producto!DTO > 0 Then
                    lblSync.Text = "Creando descuento de " & Producto!NOM
                    Application.DoEvents()
                    ' Skips an id that already got a row earlier in this loop, so the first row in
                    ' name order wins for duplicated ids.
                    DSAUX = DATOS_TABLA("SELECT id_product FROM " & PrefijoBDAPS & "_specific_price WHERE id_product= " & Producto!ID_PROD)
                    If DSAUX.Tables(0).Rows.Count <= 0 Then
                        ' Example: descuento 15 becomes reduction 0.15 via MySqlNumero. Zero ids
                        ' make the rule apply to every shop, currency, group and customer, and
                        ' price=-1 keeps the product's own price, as Prestashop reads these
                        ' fields.
                        dbCommand.CommandText = "INSERT INTO " & PrefijoBDAPS & "_specific_price SET " & _
                        "id_specific_price_rule=0," & _
                        "id_cart=0," & _
                        "id_product= " & Producto!ID_PROD & "," & _
                        "id_shop=0," & _
                        "id_shop_group=0," & _
                        "id_currency=0," & _
                        "id_group=0," & _
                        "id_customer=0," & _
                        "id_product_attribute=0," & _
                        "price=-1," & _
                        "from_quantity=1," & _
                        "reduction=" & MySqlNumero(Producto!DTO / 100) & "," & _
                        "reduction_tax=1," & _
                        "reduction_type='percentage'"
                        dbCommand.ExecuteNonQuery()
                    End If
                End If
                If FlagDETENER Then GoTo Salida
            Next
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
Salida:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
' Whatever was written before the error stays. If the failure comes after the DELETE,
' _specific_price is left only partly rebuilt.
Err_:
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes descriptions, short descriptions, meta description and meta title, and optionally the
    ''' name and meta keywords, into _product_lang. The WHERE filters on id_product only, so every
    ''' language row of a product gets the same text.
    ''' </summary>
    Private Sub Actualizar_Metas_Prestashop()
        On Error GoTo Err_

        If MessageBox.Show("Esta operación colocará nombres, descripciones y etiquetas en Prestashop tal cual están en el programa." & vbCrLf & vbCrLf & _
        "¿Está seguro que desea realizar esta operación?", "Actualización de nombres, etiquetas y metas en Prestashop", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Me.Close() : Exit Sub

        Dim ActualizarNombre As Boolean
        ' This choice decides which of the two UPDATE statements is used and whether name and
        ' meta_keywords are written.
        If MessageBox.Show("¿Desea actualizar también el nombre del producto y las etiquetas?", "Seleccione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ActualizarNombre = True
        Else
            ActualizarNombre = False
        End If

        ' COALESCE turns null columns into empty strings so the Replace calls get strings.
        ' titulo<>'' excludes both empty and null titles.
        Dim DSProductos As DataSet = DATOS_TABLA("SELECT DISTINCT(P.id) AS ID_PROD, COALESCE(P.descripcion,'') AS DESCRIP, COALESCE(P.descripcion_corta,'') AS DESCRIP_CORTA, COALESCE(P.meta_descripcion,'') AS META_DESCRIP, COALESCE(P.etiquetas,'') AS ETIQ, COALESCE(P.meta_titulo,'') AS META_TIT, P.titulo AS TIT FROM tpv_productos P INNER JOIN " & PrefijoBDAPS & "_product_lang PS_L ON P.id = PS_L.id_product WHERE P.titulo<>''" & "ORDER BY P.nombre")
        If DSProductos.Tables(0).Rows.Count > 0 Then
            Dim Producto As Object
            Dim MetaDescripcion As String
            Dim MetaTitulo As String
            Dim Etiquetas As String
            Dim Descripcion As String
            Dim DescripcionCorta As String
            Dim Titulo As String

            For Each Producto In DSProductos.Tables(0).Rows
                lblSync.Text = "Actualizando metas de " & Producto!TIT
                Application.DoEvents()
                ' Semicolons become colons and all line breaks are removed.
                Titulo = Replace(Replace(Producto!TIT, ";", ":"), vbCrLf, "")
                Titulo = Replace(Titulo, vbCr, "")
                Titulo = Replace(Titulo, vbLf, "")

                ' Each CRLF becomes a paragraph break with a blank paragraph. For example, "A"
                ' CRLF "B" gives "<p>A</p><p><br /></p><p>B</p>".
                Descripcion = "<p>" & Replace(Replace(Producto!DESCRIP, ";", ":"), vbCrLf, "</p><p><br /></p><p>") & "</p>"
                ' A lone CR or LF that is not part of a CRLF pair is dropped without starting a
                ' new paragraph.
                Descripcion = Replace(Descripcion, vbCr, "")
                Descripcion = Replace(Descripcion, vbLf, "")
                Descripcion = Replace(Descripcion, "<p></p><p>&nbsp;</p><p>", "<p>")
                ' Empty paragraphs are removed. An empty description becomes "" instead of
                ' "<p></p>", and "A" followed by CRLF loses its trailing "<p></p>".
                Descripcion = Replace(Descripcion, "<p></p>", "")

                DescripcionCorta = "<p>" & Replace(Replace(Producto!DESCRIP_CORTA, ";", ":"), vbCrLf, "</p><p><br /></p><p>") & "</p>"
                DescripcionCorta = Replace(DescripcionCorta, vbCr, "")
                DescripcionCorta = Replace(DescripcionCorta, vbLf, "")
                DescripcionCorta = Replace(DescripcionCorta, "<p></p><p>&nbsp;</p><p>", "<p>")
                DescripcionCorta = Replace(DescripcionCorta, "<p></p>", "")

                MetaDescripcion = Replace(Replace(Producto!META_DESCRIP, ";", ":"), vbCrLf, "")
                MetaDescripcion = Replace(MetaDescripcion, vbCr, "")
                MetaDescripcion = Replace(MetaDescripcion, vbLf, "")

                MetaTitulo = Replace(Replace(Producto!META_TIT, ";", ":"), vbCrLf, "")
                MetaTitulo = Replace(MetaTitulo, vbCr, "")
                MetaTitulo = Replace(MetaTitulo, vbLf, "")
                ' Tags are passed through unchanged, with no substitutions.
                Etiquetas = Producto!ETIQ
                ' dbCommand is shared, so leftover parameters are cleared first. ODBC binds ?
                ' markers by position, so the AddWithValue order must match the placeholder order;
                ' the names are not used for binding.
                dbCommand.Parameters.Clear()
                If ActualizarNombre Then
                    dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_lang FIELDS SET " & _
                      "description =?" & _
                      ",description_short=?" & _
                      ",meta_description=?" & _
                      ",meta_keywords=?" & _
                      ",meta_title=?" & _
                      ",name=?" & _
                      " WHERE id_product= " & Producto!ID_PROD
                    dbCommand.Parameters.AddWithValue("description", If(Descripcion, ""))
                    dbCommand.Parameters.AddWithValue("description_short", If(DescripcionCorta, ""))
                    dbCommand.Parameters.AddWithValue("meta_description", If(MetaDescripcion, ""))
                    dbCommand.Parameters.AddWithValue("meta_keywords", If(Etiquetas, ""))
                    dbCommand.Parameters.AddWithValue("meta_title", If(MetaTitulo, ""))
                    dbCommand.Parameters.AddWithValue("name", If(Titulo, ""))
                Else
                    dbCommand.CommandText = "UPDATE " & PrefijoBDAPS & "_product_lang FIELDS SET " & _
                      "description=?" & _
                      ",description_short=?" & _
                      ",meta_description=?" & _
                      ",meta_title=?" & _
                      " WHERE id_product= " & Producto!ID_PROD
                    dbCommand.Parameters.AddWithValue("description", If(Descripcion, ""))
                    dbCommand.Parameters.AddWithValue("description_short", If(DescripcionCorta, ""))
                    dbCommand.Parameters.AddWithValue("meta_description", If(MetaDescripcion, ""))
                    dbCommand.Parameters.AddWithValue("meta_title", If(MetaTitulo, ""))

                End If
                dbCommand.ExecuteNonQuery()
                ' Cleared afterwards so later commands that only set CommandText do not carry
                ' these parameters.
                dbCommand.Parameters.Clear()
                If FlagDETENER Then GoTo Salida
            Next
        End If
        lblSync.Text = "Operación concluida"
        Application.DoEvents()
Salida:
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
        Exit Sub
Err_:
        ' The error may happen after parameters were added, so they are cleared here as well.
        dbCommand.Parameters.Clear()
        MsgBox(Err.Description & " " & Err.Number)
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True

    End Sub

End Class
