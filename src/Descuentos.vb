''' <summary>
''' Store discount editor. The user picks a store, then fills the list view with that store's rows
''' from tpv_productos_tienda: all of them, the one matching a typed barcode, or every variant
''' sharing a reference. Then the user applies a percentage discount, a fixed discounted price,
''' removal of discounts, or deletion to the checked rows. Every loader builds the same columns: 1
''' Id, 2 reference, 3 EAN13, 4 description, 5 discount percent, 6 price, 7 discounted price. The
''' write handlers change columns 5 and 7 and the database row matched by store name and the EAN13
''' in column 3. FlagDetenerCarga lets the stop button interrupt the full load, which yields to the
''' UI between rows.
''' </summary>
Public Class Descuentos
    ''' <summary>
    ''' Stop request for Cargar_datos. btnDetener sets it to True, the load loop reads it after each
    ''' row and resets it to False when it stops, and btnVerTienda clears it before starting so an
    ''' old click cannot cut a new load short.
    ''' </summary>
    Private FlagDetenerCarga As Boolean

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes and then doubling
    ''' single quotes. For example, O'Neil\ becomes O''Neil\\. Every store name, barcode and
    ''' reference placed in the queries below passes through here.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Preselects the combo entry equal to nTienda. If it is not in the list, IndexOf returns -1
    ''' and nothing is selected, so the handlers below refuse to run until the user chooses a store.
    ''' </summary>
    Private Sub Descuentos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CARGAR_CB_TIENDAS(Me.cbTiendas)

        Me.cbTiendas.SelectedIndex = Me.cbTiendas.Items.IndexOf(nTienda)
        COMPROBAR_CONEXION()
    End Sub

    ''' <summary>
    ''' Barcode lookup on Enter: the list is replaced by the single matching product, with its
    ''' discount fetched by EAN13.
    ''' </summary>
    Private Sub txtBarras_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarras.KeyPress

        Dim elDato As DataSet, elRow As DataRow, losDatos As DataSet, elCliente As clsProductos

        On Error GoTo error_handler

        ' A '$' keystroke is swallowed, so it never reaches the barcode text.
        If CStr(e.KeyChar) = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If

        If e.KeyChar = ChrW(13) Then
            ' Every database action depends on the store name, so nothing runs without a
            ' selection.
            If Me.cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            elCliente = New clsProductos(Me.txtBarras.Text, 0, False)   ' Artículo seleccionado
            If elCliente.ProductosExistente Then
                ' The percentage and the fixed price are fetched separately. The cell logic below
                ' decides which one is shown.
                Dim elDto As Integer = DTO_PRODUCTO(elCliente.EAN13)
                Dim elPVP As Double = DTO_PRODUCTO_PVP(elCliente.EAN13)
                ' escribir la línea en la tabla
                Me.lvInventario.Items.Clear()

                Me.lblNombreArticulo.Text = elCliente.Nombre

                Dim oItem As New ListViewItem()
                oItem = New ListViewItem("")
                oItem.SubItems.Add(elCliente.Id)
                oItem.SubItems.Add(elCliente.Referencia)
                oItem.SubItems.Add(elCliente.EAN13)
                oItem.SubItems.Add(elCliente.Nombre & " " & elCliente.DescripAttr & " (" & elCliente.CategoriaNombre & ")")
                oItem.SubItems.Add(elDto)
                oItem.SubItems.Add(Format(elCliente.Precio, Formato2mil))
                If Not IsNumeric(elCliente.Precio) Then
                    oItem.SubItems.Add(0)
                    oItem.SubItems.Add("")
                Else

                    ' A non-zero percentage takes precedence over the fixed price. For example,
                    ' price 20 with elDto 25 gives 20 - 20 * 0.25 = 15. With elDto 0 and elPVP
                    ' 12.5 the cell shows 12.5, and with both at 0 it stays blank.
                    If elDto <> 0 Then
                        oItem.SubItems.Add(Format((elCliente.Precio - (elCliente.Precio * (elDto / 100))), Formato2))
                    Else
                        If elPVP <> 0 Then
                            oItem.SubItems.Add(Format((elPVP), Formato2))
                        Else
                            oItem.SubItems.Add("")
                        End If
                    End If

                End If

                ' The row starts checked, so the apply, remove and delete buttons act on the
                ' scanned product straight away.
                oItem.Checked = True
                Me.lvInventario.Items.Add(oItem)

                ' The barcode is reselected so the next scan overwrites it.
                Me.txtBarras.Focus()
                Me.txtBarras.SelectAll()
            Else
                Me.lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtBarras.Focus()
                Me.txtBarras.SelectAll()
            End If
        End If
        elCliente = Nothing
        Exit Sub

' Any failure while looking up or building the row ends here with only a message box. The list may
' already have been cleared.
error_handler:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub


    ''' <summary>
    ''' Enter sends focus back to the barcode box with its text selected.
    ''' </summary>
    Private Sub Cantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Me.txtBarras.Focus()
            Me.txtBarras.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Deletes each checked product from the selected store's table, then reloads the whole store
    ''' list. A failure partway through keeps the deletes already made and skips the reload.
    ''' </summary>
    Private Sub btnBorrarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarProducto.Click
        On Error GoTo errorhandler
        ' Si pulso este botón, el producto será borrado de la tienda seleccionada, pero no de la relación
        ' productos / tienda
        ' esto es: quitar productos individuales de la tienda
        ' y será recuperable desde ESCRIBIR TODOS los productos de la relación productos / tienda
        If MessageBox.Show("¿Está seguro que desea borrar estos productos de la tienda " & Me.cbTiendas.Text & "?", "ATENCIÓN", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' Bucle de proceso
        For i As Integer = 0 To Me.lvInventario.Items.Count - 1
            If Me.lvInventario.Items.Item(i).Checked = True Then
                ' The row is identified by store name plus the EAN13 held in column 3.
                dbCommand.CommandText = ("DELETE FROM tpv_productos_tienda WHERE tienda= '" & TextoSql(Me.cbTiendas.Text) & "' AND ean13= '" & TextoSql(Me.lvInventario.Items.Item(i).SubItems(3).Text) & "'")
                dbCommand.ExecuteNonQuery()
            End If
        Next
        ' The reload replaces the list with what remains in the database, so deleted rows
        ' disappear from view.
        Cargar_datos()

        Exit Sub

errorhandler:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    Private Sub btnVerTienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerTienda.Click

        ' Clearing the flag first stops a stop request left over from earlier from aborting this
        ' load at its first row.
        FlagDetenerCarga = False
        Cargar_datos()

    End Sub

    ''' <summary>
    ''' Loads every product of the selected store, ordered by name. It yields to the UI after each
    ''' row so the counter updates and the stop button can be clicked.
    ''' </summary>
    Private Sub Cargar_datos()
        Dim elCliente As clsProductos, elDato As DataSet, elRow As DataRow, losDatos As DataSet, i As Integer

        On Error GoTo errorhandler

        ' Cargar los productos de la tienda seleccionada  cbTienda confirmando previamente
        Me.txtBarras.Text = ""
        Me.lblNombreArticulo.Text = "..."
        If Me.cbTiendas.SelectedIndex = -1 Then
            MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.lblNumerador.Text = "Cargando ..."
        ' Lets the "Cargando ..." text paint before the query blocks.
        Application.DoEvents()

        ' The load button is disabled while the loop calls DoEvents, so a second load cannot start
        ' over the first. Every exit path re-enables it.
        Me.btnVerTienda.Enabled = False
        Me.lvInventario.Items.Clear()
        ' The LEFT JOINs keep store rows that have no category, catalogue product or attributes.
        ' Those columns then arrive as DBNull.
        elDato = DATOS_TABLA("SELECT PT.ean13 AS EAN13, PT.id AS ID, CAT.nombre AS NOMBRE_CAT, P.referencia AS REF, PT.nombre AS NOMBRE_PROD, ATR.descripcion AS ATRIBUTOS, PT.descuento AS DTO, P.precio AS PVP, PT.descuentoPVP as DTOPVP, P.temporada as TEMPO " & _
                             "FROM tpv_productos_tienda PT " & _
                             "LEFT JOIN tpv_categorias CAT ON PT.categoria = CAT.id " & _
                             "LEFT JOIN tpv_productos P ON PT.id = P.id " & _
                             "LEFT JOIN tpv_productos_atributos ATR ON PT.ean13 = ATR.ean13 " & _
                             "WHERE PT.tienda= '" & TextoSql(Me.cbTiendas.Text) & "'" & _
                             " ORDER BY PT.nombre")

        If elDato.Tables(0).Rows.Count > 0 Then

            For Each elRow In elDato.Tables(0).Rows
                Dim oItem As New ListViewItem()
                oItem = New ListViewItem("")
                oItem.SubItems.Add(elRow.Item("ID"))
                ' Prefixing "" turns a DBNull reference into an empty string.
                oItem.SubItems.Add("" & elRow.Item("REF"))
                oItem.SubItems.Add(elRow.Item("EAN13"))
                oItem.SubItems.Add(elRow.Item("NOMBRE_PROD") & " " & elRow.Item("ATRIBUTOS") & " (" & elRow.Item("NOMBRE_CAT") & ") " & elRow.Item("TEMPO"))
                oItem.SubItems.Add(elRow.Item("DTO"))
                ' A non-numeric PVP, such as DBNull when no catalogue product matched, shows price
                ' 0 and a blank discounted price.
                If IsNumeric(elRow.Item("PVP")) Then
                    oItem.SubItems.Add(Format((elRow.Item("PVP")), Formato2mil))

                    ' Same precedence as the barcode lookup. For example, PVP 40 with DTO 10 shows
                    ' 36, and DTOPVP is used only when DTO is 0.
                    If elRow.Item("DTO") <> 0 Then
                        oItem.SubItems.Add(Format((elRow.Item("PVP") - (elRow.Item("PVP") * (elRow.Item("DTO") / 100))), Formato2))
                    ElseIf elRow.Item("DTOPVP") <> 0 Then
                        oItem.SubItems.Add(Format((elRow.Item("DTOPVP")), Formato2))
                    Else
                        oItem.SubItems.Add("")
                    End If

                Else
                    oItem.SubItems.Add(0)
                    oItem.SubItems.Add("")
                End If

                Me.lvInventario.Items.Add(oItem)
                ' The counter shows the zero-based index before incrementing, so after three rows
                ' it reads 2.
                Me.lblNumerador.Text = i
                i = (i + 1)
                Application.DoEvents()
                ' On a stop, the rows already added stay in the list, the flag is reset for the
                ' next load, and the colouring step is skipped.
                If FlagDetenerCarga Then
                    FlagDetenerCarga = False
                    Me.btnVerTienda.Enabled = True
                    Exit Sub
                End If
            Next
        End If
        ColorearListView(Me.lvInventario)
        Me.btnVerTienda.Enabled = True

        Exit Sub

errorhandler:
        MsgBox(Err.Description & " " & Err.Number)
        ' Re-enables the button so a failed load does not leave the form locked.
        Me.btnVerTienda.Enabled = True
    End Sub

    Private Sub lvInventario_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvInventario.ColumnClick
        ' Create an instance of the ColumnHeader comparer class.
        Me.lvInventario.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        ColorearListView(Me.lvInventario)
    End Sub

    ''' <summary>
    ''' Flips the checked state of every row after confirmation, so unchecked rows become the new
    ''' selection.
    ''' </summary>
    Private Sub btnInvertir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvertir.Click
        If MessageBox.Show("¿Está seguro que desea invertir la selección?", "Invertir selección", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            ' Cambiar el check de este row
            For i As Integer = 0 To Me.lvInventario.Items.Count - 1
                If Me.lvInventario.Items.Item(i).Checked = True Then
                    Me.lvInventario.Items.Item(i).Checked = False
                Else
                    Me.lvInventario.Items.Item(i).Checked = True
                End If
            Next
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The statement has no WHERE clause, so every tpv_log row gets the current time as
        ' HH:mm:ss on each tick.
        dbCommand.CommandText = "UPDATE tpv_log FIELDS SET hora='" & Format(Now, "HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()
    End Sub

    Private Sub txtBarras_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarras.TextChanged

    End Sub

    ''' <summary>
    ''' Reference lookup on Enter. It finds every catalogue id with that reference, then every store
    ''' row for each id, and lists one line per EAN13, so all variants appear at once. "INEXISTENTE"
    ''' is shown only when no id matches. If ids exist but the store has none of them, the list just
    ''' stays empty.
    ''' </summary>
    Private Sub txtRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRef.KeyPress

        Dim elDato As DataSet, elRow As DataRow, elCliente As clsProductos

        On Error GoTo error_handler

        If CStr(e.KeyChar) = "$" Then
            e.KeyChar = ""
            Exit Sub
        End If

        If e.KeyChar = ChrW(13) Then
            If Me.cbTiendas.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione tienda", "Faltan datos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Me.lvInventario.Items.Clear()
            elDato = DATOS_TABLA("SELECT DISTINCT(id) " & _
                             "FROM tpv_productos " & _
                             "WHERE referencia= '" & TextoSql(Me.txtRef.Text) & "'")

            If elDato.Tables(0).Rows.Count > 0 Then
                For Each elRow In elDato.Tables(0).Rows        ' Según el id de la tabla tpv_productos
                    Dim elId As Integer = elRow.Item("id")
                    ' The discount values come from the store row, not from clsProductos.
                    losDATOS = DATOS_TABLA("SELECT ean13, descuento, descuentoPVP FROM tpv_productos_tienda WHERE tienda= '" & TextoSql(Me.cbTiendas.Text) & "' AND id= " & elId)
                    If losDATOS.Tables(0).Rows.Count > 0 Then
                        For Each elRow2 In losDATOS.Tables(0).Rows
                            elCliente = New clsProductos(elRow2("ean13"), 0, False)   ' Artículo seleccionado
                            ' EANs for which clsProductos reports no product are skipped without a
                            ' message.
                            If elCliente.ProductosExistente Then
                                ' Set on each hit, so the label ends up holding the last product's
                                ' name.
                                Me.lblNombreArticulo.Text = elCliente.Nombre

                                Dim oItem As New ListViewItem()
                                oItem = New ListViewItem("")
                                oItem.SubItems.Add(elCliente.Id)
                                oItem.SubItems.Add(elCliente.Referencia)
                                oItem.SubItems.Add(elCliente.EAN13)
                                oItem.SubItems.Add(elCliente.Nombre & " " & elCliente.DescripAttr & " (" & NOMBRE_CATEGORIA(elCliente.Categoria) & ")")
                                oItem.SubItems.Add(elRow2("descuento"))
                                oItem.SubItems.Add(Format(elCliente.Precio, Formato2mil))
                                If Not IsNumeric(elCliente.Precio) Then
                                    oItem.SubItems.Add(0)
                                    oItem.SubItems.Add("")
                                Else
                                    ' Percentage first, then the fixed price, then blank, as in
                                    ' the other loaders.
                                    If elRow2("descuento") <> 0 Then
                                        oItem.SubItems.Add(Format((elCliente.Precio - (elCliente.Precio * (elRow2("descuento") / 100))), Formato2))
                                    ElseIf elRow2("descuentoPVP") <> 0 Then
                                        oItem.SubItems.Add(Format((elRow2("descuentoPVP")), Formato2))
                                    Else
                                        oItem.SubItems.Add("")
                                    End If

                                End If

                                oItem.Checked = True
                                Me.lvInventario.Items.Add(oItem)

                            End If
                        Next
                    End If
                Next
                ColorearListView(Me.lvInventario)
            Else
                Me.lblNombreArticulo.Text = "INEXISTENTE"
                MessageBox.Show("Producto inexistente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' The reference is reselected so the next one typed replaces it.
            Me.txtRef.Focus()
            Me.txtRef.SelectAll()
        End If
        elCliente = Nothing
        Exit Sub

error_handler:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub


    Private Sub btnDetener_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetener.Click
        ' Only has an effect while Cargar_datos is looping. Its DoEvents call is what lets this
        ' click run mid-load.
        FlagDetenerCarga = True
    End Sub

    ''' <summary>
    ''' Applies the percentage from pDto to each checked row, both on screen and in the database.
    ''' Setting descuentoPVP to 0 keeps only one kind of discount active per row.
    ''' </summary>
    Private Sub btnAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAplicar.Click
        ' Aplicar una descuento por porcentaje a la selección de productos
        If MessageBox.Show("¿Está seguro que desea aplicar los descuentos por porcentaje a los productos seleccionados?", "Descuentos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To Me.lvInventario.Items.Count - 1
                If Me.lvInventario.Items.Item(i).Checked = True Then
                    ' Column 5 shows the new percentage. Column 7 is recomputed from the price in
                    ' column 6.
                    Me.lvInventario.Items.Item(i).SubItems(5).Text = Me.pDto.PercentValue

                    If Me.pDto.PercentValue = 0 Then
                        Me.lvInventario.Items.Item(i).SubItems(7).Text = ""
                    Else
                        ' For example, a price of 50.00 in column 6 with 20 percent gives 50 - 50
                        ' * 0.20 = 40.00. A row loaded without a numeric price holds "0" there and
                        ' yields 0.
                        Me.lvInventario.Items.Item(i).SubItems(7).Text = Format(CDbl(Me.lvInventario.Items.Item(i).SubItems(6).Text) - (CDbl(Me.lvInventario.Items.Item(i).SubItems(6).Text) * (Me.pDto.PercentValue / 100)), Formato2)
                    End If

                    dbCommand.CommandText = ("UPDATE tpv_productos_tienda FIELDS SET descuento= " & Me.pDto.PercentValue & ", descuentoPVP=0 WHERE tienda= '" & TextoSql(Me.cbTiendas.Text) & "' AND ean13= '" & TextoSql(Me.lvInventario.Items.Item(i).SubItems(3).Text) & "'")
                    dbCommand.ExecuteNonQuery()

                    ' Shows the index of the row just written, and DoEvents lets the label repaint
                    ' during long runs.
                    Me.lblNumerador.Text = i
                    Application.DoEvents()
                End If
            Next
        End If
        ' This text is set even when the user answers No.
        Me.lblNumerador.Text = "DESCUENTOS POR PORCENTAJE APLICADOS"
    End Sub

    Private Sub cbTiendas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTiendas.Click

    End Sub

    Private Sub txtRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRef.TextChanged

    End Sub

    ''' <summary>
    ''' Sets a fixed discounted price from pvpDto on each checked row and clears the percentage both
    ''' on screen and in the database. This mirrors the percentage handler.
    ''' </summary>
    Private Sub btnAplicar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAplicar2.Click
        If MessageBox.Show("¿Está seguro que desea aplicar los descuentos por precio a los productos seleccionados?", "Descuentos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To Me.lvInventario.Items.Count - 1
                If Me.lvInventario.Items.Item(i).Checked = True Then
                    Me.lvInventario.Items.Item(i).SubItems(5).Text = "0"

                    If Me.pvpDto.DecimalValue = 0 Then
                        Me.lvInventario.Items.Item(i).SubItems(7).Text = ""
                    Else
                        ' A value of 0 leaves column 7 blank, matching how the loaders show "no
                        ' discount".
                        Me.lvInventario.Items.Item(i).SubItems(7).Text = Format(Me.pvpDto.DecimalValue, Formato2)
                    End If

                    ' Writing descuento=0 together with the price keeps the loaders' precedence
                    ' from hiding the new fixed price behind an old percentage.
                    dbCommand.CommandText = ("UPDATE tpv_productos_tienda FIELDS SET descuentoPVP= " & MySqlNumero(Me.pvpDto.DecimalValue) & ", descuento=0 WHERE tienda= '" & TextoSql(Me.cbTiendas.Text) & "' AND ean13= '" & TextoSql(Me.lvInventario.Items.Item(i).SubItems(3).Text) & "'")
                    dbCommand.ExecuteNonQuery()

                    Me.lblNumerador.Text = i
                    Application.DoEvents()
                End If
            Next
        End If
        Me.lblNumerador.Text = "DESCUENTOS POR PRECIO APLICADOS"
    End Sub

    ''' <summary>
    ''' Removes both kinds of discount from each checked row: the percentage shows 0, the discounted
    ''' price is blanked, and both database columns are set to 0.
    ''' </summary>
    Private Sub btnQuitarDtos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitarDtos.Click
        If MessageBox.Show("¿Está seguro que desea QUITAR los descuentos a los productos seleccionados?", "QUITAR Descuentos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To Me.lvInventario.Items.Count - 1
                If Me.lvInventario.Items.Item(i).Checked = True Then
                    Me.lvInventario.Items.Item(i).SubItems(5).Text = 0

                    Me.lvInventario.Items.Item(i).SubItems(7).Text = ""

                    ' Rows are matched by store and EAN13, as in the other write handlers.
                    dbCommand.CommandText = ("UPDATE tpv_productos_tienda FIELDS SET descuento= 0, descuentoPVP=0 WHERE tienda= '" & TextoSql(Me.cbTiendas.Text) & "' AND ean13= '" & TextoSql(Me.lvInventario.Items.Item(i).SubItems(3).Text) & "'")
                    dbCommand.ExecuteNonQuery()

                    Me.lblNumerador.Text = i
                    Application.DoEvents()
                End If
            Next
        End If
        ' Shown whether or not the user confirmed.
        Me.lblNumerador.Text = "DESCUENTOS QUITADOS"
    End Sub
End Class
