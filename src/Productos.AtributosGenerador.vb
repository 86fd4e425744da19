' Partial code of the product form that lists products from a search, derives margin, tax and
' retail price, hands a chosen product or attribute barcode to an owning EntradaAlbaranes form,
' and loads the photo and attribute tabs. Cargar_Articulos fills ListView1 from tpv_productos.
' Switching to tab 2 or tab 4 first requires cProducto to be set. Clicking an attribute row loads
' it into the editor and deletes it. The generator walks lvGenerador, calls Crear_Combi with the
' LosAtributos, LosGAtributos and FlagAlgunaSeleccion state prepared here, and writes each new
' combination to tpv_productos_combinacion and tpv_productos_atributos.
Imports System.IO
Imports System.Data.Odbc

Partial Public Class Productos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a query from the selector combo: "Contenga" matches the text anywhere and "Empiece"
    ''' matches it at the start. The search text is embedded in the SQL literal after backslashes
    ''' are doubled and then single quotes are doubled, so O'Neil becomes O''Neil. Any error is
    ''' shown in a message box.
    ''' </summary>
    Private Sub Cargar_Articulos()
        Try
            Dim Campo, Selector As String
            Selector = cbSelector.Text
            If Selector = "Contenga" Then
                Dim Campo1 As String
                Campo1 = cbCampo.Text
                ' The chosen column name is used both in the WHERE clause and in the ORDER BY.
                If Campo1 = "nombre" Then
                    Campo = "nombre"
                ElseIf Campo1 = "referencia" Then
                    Campo = "referencia"
                End If

                ' With field nombre and text ab this gives "SELECT * FROM tpv_productos WHERE
                ' nombre LIKE '%ab%' ORDER BY nombre".
                sqlCadena = ("SELECT * FROM tpv_productos WHERE " & Campo & " LIKE '%" & Replace(Replace(TextBoxExt_03.Text, "\", "\\"), "'", "''") & "%' ORDER BY " & Campo)

            ElseIf Selector = "Empiece" Then
                Dim Campo2 As String
                Campo2 = cbCampo.Text
                If Campo2 = "nombre" Then
                    Campo = "nombre"
                ElseIf Campo2 = "referencia" Then
                    Campo = "referencia"
                End If

                ' With field referencia and text ab this gives "... WHERE referencia LIKE 'ab%'
                ' ORDER BY referencia".
                sqlCadena = ("SELECT * FROM tpv_productos WHERE " & Campo & " LIKE '" & Replace(Replace(TextBoxExt_03.Text, "\", "\\"), "'", "''") & "%' ORDER BY " & Campo)
            ElseIf Selector = "Ver todos" Then
                sqlCadena = ("SELECT * FROM tpv_productos ORDER BY nombre")
            End If

            losDATOS = DATOS_TABLA(sqlCadena)
            ListView1.Items.Clear()
            Dim sFila As ListViewItem
            Dim sRegistro As Object
            For Each sRegistro In losDATOS.Tables(0).Rows
                sFila = New ListViewItem
                sFila = (New ListViewItem(sRegistro("ean13").ToString))
                ' Each row shows ean13 as the item text and "name - (Ref.: reference)" as its one
                ' subitem.
                sFila.SubItems.Add(sRegistro("nombre").ToString & " - (Ref.: " & sRegistro("referencia").ToString & ")")
                ListView1.Items.Add(sFila)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error) 'muestro el error producido
        End Try
    End Sub 'Cargar_Articulos

    ''' <summary>
    ''' Shared by the cost, margin percent and tax type controls. Worked example: cost 10 and margin
    ''' 20 give a margin of 2. With TxcIVA 21 and TxcRe 5.2 at the selected index, tax is 12 × 0.21
    ''' + 12 × 0.052 = 3.144. The retail price is then 15.144.
    ''' </summary>
    Private Sub CurrencyTextBox_00_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_00.TextChanged, cbTipoIVA.SelectedIndexChanged, PercentTextBox_00.TextChanged
        If Not FlagOperaciones Then
            ' Without a tax type, nothing is recalculated and the user is prompted instead.
            If cbTipoIVA.SelectedIndex = -1 Then
                MessageBox.Show("Seleccione impuestos para poder realizar cálculos", "IVA", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CurrencyTextBox_04.DecimalValue = CurrencyTextBox_00.DecimalValue * (PercentTextBox_00.PercentValue / 100)
                CurrencyTextBox_03.DecimalValue = ((CurrencyTextBox_00.DecimalValue + CurrencyTextBox_04.DecimalValue) * (TxcIVA(cbTipoIVA.SelectedIndex) / 100)) + ((CurrencyTextBox_00.DecimalValue + CurrencyTextBox_04.DecimalValue) * (TxcRe(cbTipoIVA.SelectedIndex) / 100))

                ' When FlagPVP is set, the retail price in CurrencyTextBox_01 is kept as entered.
                If Not FlagPVP Then CurrencyTextBox_01.DecimalValue = CurrencyTextBox_00.DecimalValue + CurrencyTextBox_04.DecimalValue + CurrencyTextBox_03.DecimalValue
            End If
        Else
            ' With FlagOperaciones set there is no tax-type prompt and no retail price update.
            ' Only the margin and tax amounts are refreshed.
            CurrencyTextBox_04.DecimalValue = CurrencyTextBox_00.DecimalValue * (PercentTextBox_00.PercentValue / 100)
            CurrencyTextBox_03.DecimalValue = ((CurrencyTextBox_00.DecimalValue + CurrencyTextBox_04.DecimalValue) * (TxcIVA(cbTipoIVA.SelectedIndex) / 100)) + ((CurrencyTextBox_00.DecimalValue + CurrencyTextBox_04.DecimalValue) * (TxcRe(cbTipoIVA.SelectedIndex) / 100))

        End If
    End Sub

    Private Sub CurrencyTextBox_01_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrencyTextBox_01.TextChanged

    End Sub

    ''' <summary>
    ''' Needs a product code in TextBoxExt_00. The update button's handler runs first, then the code
    ''' goes to the owner form, which loads it, and this form closes.
    ''' </summary>
    Private Sub btnEntradaStock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEntradaStock.Click
        If TextBoxExt_00.Text = "" Then
            MessageBox.Show("Seleccione producto", "Producto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            ' Read before the update click runs, so the barcode sent is the one shown when the
            ' button was pressed.
            Dim BARCODE As String = txtBarrasAtr.Text
            btnActualizar.PerformClick()
            If cProducto.ConAtributos Then
                ' For a product with attributes, the user must be on tab 2 and must have picked a
                ' row. Picking a row through lvAtributos_Click fills txtBarrasAtr. Otherwise the
                ' user is sent to tab 2 and nothing is sent.
                If TabControl.SelectedIndex <> 2 Then
                    MessageBox.Show("Este producto tiene atributos. Seleccione cuál de ellos desea enviar a la entrada de stock", "Producto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TabControl.SelectedIndex = 2
                    Exit Sub
                End If
                If BARCODE = "" Then
                    MessageBox.Show("Este producto tiene atributos. Seleccione cuál de ellos desea enviar a la entrada de stock", "Producto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TabControl.SelectedIndex = 2
                    Exit Sub
                End If

                ' The form must be shown with an EntradaAlbaranes owner, because the chosen code is
                ' written into that form's field.
                CType(Me.Owner, EntradaAlbaranes).TextBoxExt_02.Text = BARCODE
                CType(Me.Owner, EntradaAlbaranes).Carga_Articulo()
            Else
                ' A product without attributes sends its main code from TextBoxExt_00.
                CType(Me.Owner, EntradaAlbaranes).TextBoxExt_02.Text = TextBoxExt_00.Text
                CType(Me.Owner, EntradaAlbaranes).Carga_Articulo()
            End If

            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Tab 2 loads attributes and tab 4 loads photos. Without cProducto, the user is sent back to
    ''' tab 1, which re-enters this handler and matches no case.
    ''' </summary>
    Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        Select Case TabControl.SelectedIndex
            Case 2
                If IsNothing(cProducto) Then
                    MessageBox.Show("Seleccione producto", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TabControl.SelectedIndex = 1
                    Exit Sub
                End If
                Cargar_Atributos()

            Case 4
                If IsNothing(cProducto) Then
                    MessageBox.Show("Seleccione producto", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TabControl.SelectedIndex = 1
                    Exit Sub
                End If
                Cargar_Fotos()
        End Select
    End Sub
    ''' <summary>
    ''' Slots 1 to 6 show &lt;code&gt;_n.jpg from the image folder. Each missing file shows
    ''' sin_imagen.jpg from the startup folder. Load reads each picture before returning: a
    ''' background load (ImageLocation) still running when browsing loads the box again fails
    ''' under Mono.
    ''' </summary>
    Private Sub Cargar_Fotos()
        '1
        Dim DIR_IMAGEN As String = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_1.jpg"
        ' Dir returns an empty string when no file matches. Uri.AbsoluteUri turns the local path
        ' into a file URI for Load.
        If Dir(DIR_IMAGEN) <> "" Then
            Foto1.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto1.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If
        '2
        DIR_IMAGEN = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_2.jpg"
        If (Dir(DIR_IMAGEN) <> "") Then
            Foto2.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto2.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If
        '3
        DIR_IMAGEN = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_3.jpg"
        If Dir(DIR_IMAGEN) <> "" Then
            Foto3.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto3.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If
        '4
        DIR_IMAGEN = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_4.jpg"
        If Dir(DIR_IMAGEN) <> "" Then
            Foto4.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto4.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If
        '5
        DIR_IMAGEN = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_5.jpg"
        If Dir(DIR_IMAGEN) <> "" Then
            Foto5.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto5.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If

        '6
        DIR_IMAGEN = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & "_6.jpg"
        If Dir(DIR_IMAGEN) <> "" Then
            Foto6.Load(New Uri(DIR_IMAGEN).AbsoluteUri)
        Else
            Foto6.Load(New Uri(Application.StartupPath & "\sin_imagen.jpg").AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Lists the product's rows from tpv_productos_atributos in the column order combination id,
    ''' description, ean13, price and available stock. lvAtributos_Click reads subitems 1 to 3 by
    ''' position, so the order must match. Stock comes from STOCK_DISPONIBLE with the row's ean13
    ''' and two empty strings. The list is recoloured even when no rows come back.
    ''' </summary>
    Private Sub Cargar_Atributos()
        lvAtributos.Items.Clear()
        Dim dr As System.Data.DataSet = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto=" & (cProducto.Id))
        If dr.Tables(0).Rows.Count > 0 Then
            Dim sFila As ListViewItem
            Dim sRegistro As Object
            For Each sRegistro In dr.Tables(0).Rows
                sFila = New ListViewItem
                sFila = (New ListViewItem(sRegistro("id_combinacion").ToString))
                sFila.SubItems.Add(sRegistro("descripcion"))
                sFila.SubItems.Add(sRegistro("ean13"))
                sFila.SubItems.Add(sRegistro("precio"))
                sFila.SubItems.Add(STOCK_DISPONIBLE(sRegistro("ean13"), "", ""))
                lvAtributos.Items.Add(sFila)
            Next
        End If
        dr = Nothing
        colorearListView(lvAtributos)
    End Sub

    Private Sub btnAnyadirAtributo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnyadirAtributo.Click

    End Sub

    ''' <summary>
    ''' Expects a selected row. Copies its description, barcode, price and combination id into the
    ''' editor, using the product price when the stored price is 0. It then removes the row from the
    ''' list and deletes it from tpv_productos_atributos. Rows in tpv_productos_combinacion are left
    ''' untouched.
    ''' </summary>
    Private Sub lvAtributos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAtributos.Click
        lblDescripcion.Text = lvAtributos.SelectedItems(0).SubItems(1).Text
        txtBarrasAtr.Text = lvAtributos.SelectedItems(0).SubItems(2).Text
        ' Double.Parse reads the price text in the current culture's number format.
        CurrencyPVPatr.DecimalValue = Double.Parse(lvAtributos.SelectedItems(0).SubItems(3).Text)
        lblnCombi.Text = lvAtributos.SelectedItems(0).Text
        If CurrencyPVPatr.DecimalValue = 0 Then
            CurrencyPVPatr.DecimalValue = cProducto.Precio
        End If
        lvAtributos.SelectedItems(0).Remove()
        colorearListView(lvAtributos)
        COMPROBAR_CONEXION()
        Try
            dbCommand.CommandText = ("DELETE FROM tpv_productos_atributos WHERE id_combinacion=" & lblnCombi.Text & " AND id_producto=" & cProducto.Id)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        ' Selecting the barcode lets the next typed or scanned code replace it.
        txtBarrasAtr.Focus()
        txtBarrasAtr.SelectAll()

    End Sub

    Private Sub cbTipoIVA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTipoIVA.Click

    End Sub

    Private Sub btnAbrirGenerador_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbrirGenerador.Click
        ' The generator list is filled before the panel becomes visible.
        Cargar_Generador()
        PanelGenerador.Visible = True
    End Sub

    Private Sub btnCerrarPanelCombinaciones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCerrarPanelCombinaciones.Click
        PanelGenerador.Visible = False
    End Sub

    ''' <summary>
    ''' Row 0 of lvGenerador holds the group name and later rows hold values in SubItems(1). Each
    ''' selected value starts a combination "Group: value | ", with its attribute and group ids in
    ''' slot 0. Crear_Combi is then given the rest of the rows starting at i + 1.
    ''' </summary>
    Private Sub btnGenerarCombinaciones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenerarCombinaciones.Click
        Dim Primera As Boolean = False
        Dim Combinacion As String
        Dim i As Integer
        Dim sFila As New ListViewItem
        Dim Coincide As Boolean = False
        FlagAlgunaSeleccion = False
        Dim nUltimo As Integer = lvGenerador.Items.Count - 1
        For i = 1 To nUltimo
            ' Once a combination has been stored, the next row with non-empty Text ends the scan.
            If FlagAlgunaSeleccion Then
                If lvGenerador.Items(i).Text <> "" Then
                    Exit For
                End If

            End If
            If lvGenerador.Items(i).Selected Then
                FlagAlgunaSeleccion = False
                Combinacion = lvGenerador.Items(0).Text & ": " & lvGenerador.Items(i).SubItems(1).Text & " | "
                ' Both arrays are recreated with two slots, dropping earlier ids before
                ' Crear_Combi sees them.
                ReDim Me.LosAtributos(1)
                ReDim Me.LosGAtributos(1)

                LosAtributos(0) = ID_ATRIBUTO(lvGenerador.Items(i).SubItems(1).Text, lvGenerador.Items(0).Text)
                LosGAtributos(0) = ID_GATRIBUTO(lvGenerador.Items(0).Text)

                Crear_Combi(Primera, nUltimo, i + 1, Combinacion)

                ' A combination is stored only if FlagAlgunaSeleccion is still False after
                ' Crear_Combi returns.
                If FlagAlgunaSeleccion = False Then
                    Dim Registros As System.Data.DataSet
                    Dim nDato As Integer = 1
                    ' Drops the trailing " | ", so "Color: Rojo | " becomes "Color: Rojo".
                    Combinacion = Mid(Combinacion, 1, Len(Combinacion) - 3)
                    ' If this product already has an attribute row with the same description,
                    ' nothing is added.
                    Registros = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto= " & cProducto.Id & " AND descripcion= '" & Replace(Replace(Combinacion, "\", "\\"), "'", "''") & "'")

                    If Registros.Tables(0).Rows.Count > 0 Then
                        Registros = Nothing
                    Else
                        Registros = Nothing

                        ' The new combination id is 1 for an empty table. Otherwise it is
                        ' MAX(id_combinacion) + 1, so a maximum of 41 gives 42.
                        Registros = DATOS_TABLA("SELECT id_combinacion FROM tpv_productos_combinacion")

                        If Registros.Tables(0).Rows.Count > 0 Then
                            Registros = Nothing

                            Registros = DATOS_TABLA("SELECT MAX(id_combinacion) AS MAXIMO FROM tpv_productos_combinacion")
                            If Registros.Tables(0).Rows.Count > 0 Then
                                Dim sRegistro As DataRow
                                sRegistro = Registros.Tables(0).Rows(0)
                                nDato = sRegistro("MAXIMO") + 1
                            End If
                            Registros = Nothing

                        End If
                        Registros = Nothing
                        sFila = New ListViewItem(nDato)
                        sFila.SubItems.Add(Combinacion)
                        ' The new list row has the same columns as Cargar_Atributos except stock,
                        ' with a barcode from GenerarCodigoBarras and the product price.
                        Dim sEan13 As String = GenerarCodigoBarras()
                        sFila.SubItems.Add(sEan13)
                        sFila.SubItems.Add(cProducto.Precio)
                        lvAtributos.Items.Add(sFila)
                        colorearListView(lvAtributos)
                        FlagDibujar = False
                        FlagAlgunaSeleccion = True
                        Dim nAtributo As Integer
                        ' Writes one tpv_productos_combinacion row per slot, skipping any slot
                        ' whose attribute id or group id is empty.
                        For nAtributo = 0 To Me.LosAtributos.GetLength(0) - 1
                            If (LosGAtributos(nAtributo) <> "") And (LosAtributos(nAtributo) <> "") Then
                                dbCommand.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=" & nDato & "," & "id_atributo=" & LosAtributos(nAtributo) & "," & "id_gatributo=" & LosGAtributos(nAtributo)
                                dbCommand.ExecuteNonQuery()
                                Application.DoEvents()
                            End If
                        Next
                        ' The attribute row is stored with quantity 1 and the price formatted by
                        ' MySqlNumero.
                        dbCommand.CommandText = ("INSERT INTO tpv_productos_atributos SET id_producto=" & cProducto.Id & "," & "id_combinacion=" & nDato & "," & "descripcion='" & Replace(Replace(Combinacion, "\", "\\"), "'", "''") & "'," & "ean13='" & sEan13 & "'," & "cantidad=" & 1 & "," & "precio=" & MySqlNumero(cProducto.Precio))
                        dbCommand.ExecuteNonQuery()


                    End If
                    ' Shrinks both arrays to one slot, keeping slot 0.
                    ReDim Preserve Me.LosAtributos(0)
                    ReDim Preserve Me.LosGAtributos(0)
                End If
            End If
        Next
        ' Shown after the loop whether or not any combination was added.
        MessageBox.Show("Generación realizada con éxito", "Generar combinaciones", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
