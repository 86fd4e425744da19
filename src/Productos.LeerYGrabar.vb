' Loading, reading, saving and deleting a product record in the product form, with the shared
' field cProducto carrying the loaded clsProductos object between handlers. Leer_Registro builds
' cProducto from a barcode and copies its properties into the controls, and it records the name
' and category as a baseline. Grabar goes the other way: cProducto and blnNuevoRegistro decide
' between creating and updating, then control values are copied back and persisted. Limpiar_Campos
' resets the controls and drops cProducto, and every path that starts a new record or reads
' another one calls it first. blnHayCambios decides whether closing asks to save.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class Productos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two control arrays must exist before anything calls Limpiar_Campos, which indexes them.
    ''' Any exception from the lookups is shown and the remaining steps, including the initial
    ''' focus, are skipped.
    ''' </summary>
    Private Sub Productos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DesktopLocation = New Point(0, 75)

        Try

            ' Limpiar_Campos clears elements 0 to 2 of this array and elements 0 to 4 of the
            ' currency array.
            m_TextBoxExt = New ArrayControles(Of TextBox)("TextBoxExt", Me)
            m_CurrencyTextBox = New ArrayControles(Of TextBox)("CurrencyTextBox", Me)

            Call asignarEventos()

            Foto.ImageLocation = Application.StartupPath & "\" & "sin_imagen.jpg"

            PanelGenerador.Location = New Point(11, 12)

            ' Grabar turns these combo texts back into codes with the CODIGO_ lookups, and
            ' Leer_Registro selects items by the text from the NOMBRE_ lookups. A name that is not
            ' in the list gives IndexOf -1, so nothing is selected.
            CARGAR_CB_FAMILIAS(cbFamilia)
            CARGAR_CB_PROVEEDORES(cbProveedor)
            CARGAR_CB_TIPOSIVA(cbTipoIVA)
            CARGAR_CB_MARCAS(cbMarcas)

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a two-column outline in lvGenerador. Each attribute group gets a row with its name in
    ''' the first column, followed by one row per linked attribute with its name in the second
    ''' column. For example, groups with 3 and 1 attributes give 6 rows and nGrupos ends at 2.
    ''' </summary>
    Private Sub Cargar_Generador()
        Dim NuevaFila As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        Dim dtsGeneral As DataSet
        Dim dtsGenerador As DataSet
        Dim Fila As Object
        Dim Fila1 As Object

        lvGenerador.Items.Clear()

        ' Reset so repeated calls count the groups from zero.
        nGrupos = 0

        dtsGeneral = DATOS_TABLA("SELECT * FROM tpv_atributos_grupos ORDER BY id")

        If dtsGeneral.Tables(0).Rows.Count > 0 Then

            For Each Fila In dtsGeneral.Tables(0).Rows
                NuevaFila = New System.Windows.Forms.ListViewItem(NOMBRE_GATRIBUTO(Fila("id")))
                NuevaFila.SubItems.Add("")
                lvGenerador.Items.Add(NuevaFila)
                nGrupos = nGrupos + 1
                ' One query per group, with attributes ordered by id_atributo inside the group.
                dtsGenerador = DATOS_TABLA("SELECT * FROM tpv_atributos_enlace WHERE id_atributos_grupos= " & Fila("id") & " ORDER BY id_atributo")
                If dtsGenerador.Tables(0).Rows.Count > 0 Then
                    For Each Fila1 In dtsGenerador.Tables(0).Rows
                        NuevaFila = New System.Windows.Forms.ListViewItem("")
                        NuevaFila.SubItems.Add(NOMBRE_ATRIBUTO(Fila1("id_atributo")))
                        lvGenerador.Items.Add(NuevaFila)
                    Next
                End If
                dtsGenerador = Nothing
            Next

        End If

        dtsGeneral = Nothing

    End Sub

    Private Sub cbSelector_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSelector.SelectedValueChanged


        If cbSelector.Text = "Ver todos" Then
            cbCampo.Enabled = False
            TextBoxExt_03.Enabled = False
            Cargar_Articulos()
        Else
            cbCampo.Enabled = True
            TextBoxExt_03.Enabled = True
            TextBoxExt_03.Focus()
            TextBoxExt_03.SelectAll()
        End If


    End Sub

    Private Sub cbCampo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCampo.SelectedValueChanged
        TextBoxExt_03.Focus()
        TextBoxExt_03.SelectAll()
    End Sub
    ''' <summary>
    ''' The first tab is selected and shown before reading. A click with no selected item makes
    ''' SelectedItems(0) throw, and the empty Catch ends quietly. Either way the flag is cleared so
    ''' the loaded record does not count as modified.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            TabControl.SelectedIndex = 0
            Application.DoEvents()
            TextBoxExt_00.Text = ListView1.SelectedItems(0).Text
            Call Leer_Registro(TextBoxExt_00.Text)
        Catch
        End Try
        blnHayCambios = False
    End Sub

    ''' <summary>
    ''' Each click installs a new comparer for the clicked column index, and assigning
    ''' ListViewItemSorter re-sorts the list.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Establece el ordenador en un nuevo ordenador de elementos de lista objeto. Asigna el 
        ' clic en una columna de número de columna. 
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
    End Sub

    ''' <summary>
    ''' Starts a blank record and proposes MAX(id)+1 as the displayed id. An empty table gives a
    ''' NULL maximum and therefore 1, and a maximum of 41 gives 42.
    ''' </summary>
    Private Sub btnNueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNueva.Click

        Try

            Call Limpiar_Campos()
            blnNuevoRegistro = True

            Dim nNumero As Integer
            Dim dts As DataSet
            Dim dtr As DataRow

            dts = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_productos")

            If dts.Tables(0).Rows.Count > 0 Then
                dtr = dts.Tables(0).Rows(0)
                If IsDBNull(dtr.Item("MAXIMO")) Then
                    nNumero = 1
                Else
                    nNumero = (dtr.Item("MAXIMO") + 1)
                End If
            Else
                nNumero = 1
            End If

            dts = Nothing

            lblID.Text = nNumero

            ' A default barcode of 12 digits (day, month, two-digit year, hour, minute, second),
            ' so two presses within the same second propose the same code.
            TextBoxExt_00.Text = Format(Now, "ddMMyyHHmmss").ToString

            TextBoxExt_00.Focus()
            TextBoxExt_00.SelectAll()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGuardar.Click

        ' Checks stop at the first missing value, and Grabar runs only when all three pass.
        If Trim(TextBoxExt_00.Text) = "" Then
            MessageBox.Show("Indique código de barras", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        If Trim(TextBoxExt_01.Text) = "" Then
            MessageBox.Show("Indique descripción", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        ' Index 0 is rejected as well as no selection, so the first tax entry acts as a blank
        ' choice. Grabar stores the selected index as the tax value.
        If Trim(cbTipoIVA.Text) = "" Or cbTipoIVA.SelectedIndex < 1 Then
            MessageBox.Show("Indique impuestos", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        Call Grabar()

    End Sub

    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        Try
            ' Deletion needs a product loaded by Leer_Registro. Limpiar_Campos then drops
            ' cProducto, so a second press reports that nothing is selected.
            If IsNothing(cProducto) Then
                MessageBox.Show("Seleccione artículo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If MessageBox.Show("¿Desea ELIMINAR el producto con todos sus atributos?", "Borrar artículo", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then
                cProducto.Eliminar()
                Call Limpiar_Campos()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        ' Only a pending change prompts to save before the form closes.
        If blnHayCambios = True Then
            Call ControlCambios()
        End If
        cProducto = Nothing
        Me.Close()
    End Sub

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Call Cargar_Articulos()
    End Sub

    Private Sub btnFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFoto.Click

        ' Photos are matched by barcode. An existing file is shown directly, and otherwise the
        ' user picks a JPEG.
        Dim NombreImagen As String = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & ".jpg"

        If Dir(NombreImagen) <> "" Then
            Foto.ImageLocation = NombreImagen
        Else

            Dim myStream As Stream = Nothing
            Dim openFileDialog1 As New OpenFileDialog()

            openFileDialog1.InitialDirectory = "C:\EvvoLin\LorroRex\Imagenes"
            openFileDialog1.Filter = "imágenes|*.jpg"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    ' The stream is opened only to prove the file is readable; the picture box
                    ' loads from the path, and Finally closes the stream. Nothing here copies the
                    ' chosen file, so a later read finds a photo only under the barcode's name.
                    myStream = openFileDialog1.OpenFile()
                    If (myStream IsNot Nothing) Then
                        NombreImagen = openFileDialog1.FileName
                        Foto.ImageLocation = NombreImagen
                    End If
                Catch Ex As Exception
                    MessageBox.Show("No se puede leer el fichero. Error: " & Ex.Message)
                Finally
                    ' Check this again, since we need to make sure we didn't throw an exception on open.
                    If (myStream IsNot Nothing) Then
                        myStream.Close()
                    End If
                End Try
            End If
        End If

    End Sub
    Private Sub btnBorrarFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarFoto.Click
        Foto.ImageLocation = Application.StartupPath & "\" & "sin_imagen.jpg"
    End Sub
    Private Sub Grabar()
        Try

            ' These two checks make the mode follow cProducto. A loaded object means update, and
            ' no object means new, whatever the flag said before.
            If Not IsNothing(cProducto) Then
                blnNuevoRegistro = False
            End If

            If IsNothing(cProducto) And blnNuevoRegistro = False Then
                blnNuevoRegistro = True
            End If

            If blnNuevoRegistro = True Then
                If Not IsNothing(cProducto) Then
                    cProducto = Nothing
                End If
                ' A new record gets an object built from the barcode with the third argument True.
                ' The update branch instead uses the object that Leer_Registro loaded.
                cProducto = New clsProductos(TextBoxExt_00.Text, 0, True)
            Else
                ' Name and category are compared with the baseline that Leer_Registro saved. The
                ' three branches write both, the name only or the category only to
                ' tpv_productos_tienda through the shared dbCommand, and nothing is written when
                ' neither changed.
                If Not TextBoxExt_01.Text = LaDescripcion And Not cbFamilia.Text = LaCategoria Then
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre = ?, categoria= " & CODIGO_CATEGORIA(cbFamilia.Text) & " WHERE id=" & cProducto.Id
                    dbCommand.Parameters.AddWithValue("nombre", TextBoxExt_01.Text)
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If
                If Not TextBoxExt_01.Text = LaDescripcion And cbFamilia.Text = LaCategoria Then
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre = ? WHERE id=" & cProducto.Id
                    dbCommand.Parameters.AddWithValue("nombre", TextBoxExt_01.Text)
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                End If
                If TextBoxExt_01.Text = LaDescripcion And Not cbFamilia.Text = LaCategoria Then
                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET categoria= " & CODIGO_CATEGORIA(cbFamilia.Text) & " WHERE id=" & cProducto.Id
                    dbCommand.ExecuteNonQuery()
                End If

            End If

            ' Every field is copied into cProducto in both modes, so the save writes the full set.
            cProducto.EAN13 = TextBoxExt_00.Text
            cProducto.Nombre = TextBoxExt_01.Text
            cProducto.Precio = CurrencyTextBox_01.DecimalValue
            cProducto.Categoria = CODIGO_CATEGORIA(cbFamilia.Text)
            cProducto.Proveedor = CODIGO_PROVEEDOR(cbProveedor.Text)
            ' The tax is kept as the combo index, and Leer_Registro restores it with
            ' SelectedIndex, so the item order in cbTipoIVA must stay stable.
            cProducto.IVA = cbTipoIVA.SelectedIndex
            cProducto.Cantidad = CurrencyTextBox_02.DecimalValue
            cProducto.Coste = CurrencyTextBox_00.DecimalValue
            cProducto.Puntos = IntegerTextBox_00.IntegerValue
            cProducto.PuntosGratuito = IntegerTextBox_01.IntegerValue
            cProducto.Descripcion = TextBoxExt_02.Text
            cProducto.Etiquetas = TextBoxExt_13.Text
            cProducto.Titulo = TextBoxExt_15.Text
            cProducto.DescripcionCorta = TextBoxExt_16.Text
            cProducto.MetaTitulo = TextBoxExt_17.Text
            cProducto.MetaDescripcion = TextBoxExt_18.Text

            ' The checkbox is stored as 1 or 0, and Leer_Registro checks for exactly 1.
            If ckPrestashop.Checked = True Then
                cProducto.Prestashop = 1
            Else
                cProducto.Prestashop = 0
            End If

            cProducto.Referencia = TextBoxExt_14.Text
            cProducto.Marca = CODIGO_MARCA(cbMarcas.Text)

            ' A "new" barcode that already exists is saved through Grabar, not GrabarNuevo. After
            ' an insert, the object is rebuilt in read mode from the barcode, as Leer_Registro
            ' does, so the next save takes the update path.
            If blnNuevoRegistro = True Then
                If cProducto.ProductosExistente = False Then
                    cProducto.GrabarNuevo()
                    cProducto = Nothing
                    cProducto = New clsProductos(TextBoxExt_00.Text, 0, False)
                Else
                    cProducto.Grabar()
                End If
            Else
                cProducto.Grabar()
            End If

            ' DoEvents repaints both navigation buttons red before Timer1 is enabled.
            btnFichaAnterior.BackColor = Color.Red
            btnFichaSiguiente.BackColor = Color.Red
            Application.DoEvents()
            Timer1.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub ControlCambios()
        Dim txt As String
        Dim Cap As String
        Dim Bot As MessageBoxButtons
        Dim Res As DialogResult

        txt = "Desea guardar los cambios?"
        Cap = "Datos modificados"
        Bot = MessageBoxButtons.YesNo

        ' Yes saves through Grabar, and No leaves the changes unsaved.
        Res = MessageBox.Show(txt, Cap, Bot)

        If Res = System.Windows.Forms.DialogResult.Yes Then
            Call Grabar()
        End If
    End Sub
    ''' <summary>
    ''' The new-record flag and the displayed id are captured first because Limpiar_Campos resets
    ''' them. When lblID shows "00", CInt gives 0.
    ''' </summary>
    Private Sub Leer_Registro(ByVal vCodigoBarras As String)

        Try

            Dim vNuevoAntes As Boolean = blnNuevoRegistro
            Dim vIDAUX As Integer = CInt(lblID.Text)

            Call Limpiar_Campos()

            If Not IsNothing(cProducto) Then
                cProducto = Nothing
            End If

            ' Reading by barcode with the third argument False; ProductosExistente tells whether a
            ' row was found.
            cProducto = New clsProductos(vCodigoBarras, 0, False)

            If cProducto.ProductosExistente = True Then

                ' This stays True while the controls are filled, and Finally resets it even if an
                ' error occurs.
                FlagOperaciones = True

                TextBoxExt_00.Text = cProducto.EAN13
                TextBoxExt_01.Text = cProducto.Nombre
                ' LaDescripcion and LaCategoria are the baseline that Grabar compares against to
                ' decide which store-table updates to run.
                LaDescripcion = cProducto.Nombre
                TextBoxExt_02.Text = cProducto.Descripcion
                TextBoxExt_13.Text = cProducto.Etiquetas
                cbFamilia.SelectedIndex = cbFamilia.Items.IndexOf(NOMBRE_CATEGORIA(cProducto.Categoria))
                LaCategoria = cbFamilia.Text

                cbProveedor.SelectedIndex = cbProveedor.Items.IndexOf(NOMBRE_PROVEEDOR(cProducto.Proveedor))

                IntegerTextBox_00.IntegerValue = cProducto.Puntos
                IntegerTextBox_01.IntegerValue = cProducto.PuntosGratuito

                cbTipoIVA.SelectedIndex = cProducto.IVA

                CurrencyTextBox_00.DecimalValue = cProducto.Coste
                CurrencyTextBox_01.DecimalValue = cProducto.Precio
                CurrencyTextBox_02.DecimalValue = cProducto.Cantidad

                lblID.Text = cProducto.Id

                If cProducto.Prestashop = 1 Then
                    ckPrestashop.Checked = True
                Else
                    ckPrestashop.Checked = False
                End If

                TextBoxExt_14.Text = cProducto.Referencia
                TextBoxExt_15.Text = cProducto.Titulo
                TextBoxExt_16.Text = cProducto.DescripcionCorta
                TextBoxExt_17.Text = cProducto.MetaTitulo
                TextBoxExt_18.Text = cProducto.MetaDescripcion

                cbMarcas.SelectedIndex = cbMarcas.Items.IndexOf(NOMBRE_MARCA(cProducto.Marca))

                ' The sale price includes tax, so the net price is price / (1 + rate/100), using
                ' the rate TxcIVA returns for the selected index. The margin is net minus cost,
                ' and the percentage is margin*100/cost. For example, price 12.10 at rate 21 gives
                ' net 10.00, and with cost 8 the margin is 2.00, which is 25%. A zero cost or
                ' price skips this, which also avoids dividing by zero.
                If CurrencyTextBox_00.DecimalValue <> 0 And CurrencyTextBox_01.DecimalValue <> 0 Then
                    Dim Bruto As Double
                    Bruto = CurrencyTextBox_01.DecimalValue / (1 + (TxcIVA(cbTipoIVA.SelectedIndex) / 100))
                    CurrencyTextBox_04.DecimalValue = Bruto - CurrencyTextBox_00.DecimalValue
                    PercentTextBox_00.PercentValue = (CurrencyTextBox_04.DecimalValue * 100) / CurrencyTextBox_00.DecimalValue
                End If

            Else

                ' When nothing is found, cProducto stays Nothing and the typed barcode and
                ' previous id are shown again.
                cProducto = Nothing
                TextBoxExt_00.Text = vCodigoBarras
                blnNuevoRegistro = vNuevoAntes
                lblID.Text = vIDAUX

            End If

            ' Photos are found by barcode alone: <barcode>.jpg here, _1 to _6 in Cargar_Fotos when the
            ' Fotos tab is shown (a picture box loads its ImageLocation in the background, and under
            ' Mono a second load of the same box while one runs fails). Changing the barcode breaks
            ' the link to existing files, and any missing file shows the placeholder image.
            Dim NombreImagen As String = "C:\EvvoLin\LorroRex\Imagenes\" & TextBoxExt_00.Text & ".jpg"

            ' Dir returns an empty string when the file does not exist, which selects the
            ' placeholder.
            If Dir(NombreImagen) <> "" Then
                Foto.ImageLocation = NombreImagen
            Else
                Foto.ImageLocation = Application.StartupPath & "\" & "sin_imagen.jpg"
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' These flags are cleared on every exit from the read, whether it succeeded, found
            ' nothing or failed.
            FlagOperaciones = False
            blnIgnora = False
            blnHayCambios = False
            blnNuevoRegistro = False
        End Try


    End Sub
    ''' <summary>
    ''' Returns the form to an empty state. This means clearing the inputs, both list views and
    ''' cProducto, resetting the flags, and showing the placeholder image on the first tab. Callers
    ''' that need an object afterwards must build one, as Grabar does for a new record.
    ''' </summary>
    Private Sub Limpiar_Campos()

        Dim i As Integer = 0

        For i = 0 To 2
            m_TextBoxExt(i).Text = ""
        Next

        ' The search box is given prompt text instead of being emptied.
        TextBoxExt_03.Text = "Introduzca el dato a buscar"
        TextBoxExt_13.Text = ""
        TextBoxExt_14.Text = ""
        TextBoxExt_15.Text = ""
        TextBoxExt_16.Text = ""
        TextBoxExt_17.Text = ""
        TextBoxExt_18.Text = ""

        For i = 0 To 4
            m_CurrencyTextBox(i).Text = 0
        Next

        IntegerTextBox_00.IntegerValue = 0
        IntegerTextBox_01.IntegerValue = 0
        PercentTextBox_00.PercentValue = 0

        cbFamilia.Enabled = True

        cbFamilia.Text = ""
        cbProveedor.Text = ""
        cbMarcas.Text = ""
        cbFamilia.SelectedIndex = -1
        cbProveedor.SelectedIndex = -1
        cbMarcas.SelectedIndex = -1
        ' Leer_Registro reads this back with CInt, so "00" is taken as id 0.
        lblID.Text = "00"

        ckPrestashop.Checked = False
        lvAtributos.Items.Clear()

        Me.ListView1.Items.Clear()

        If Not IsNothing(cProducto) Then
            cProducto = Nothing
        End If

        blnHayCambios = False
        blnNuevoRegistro = False

        Foto.ImageLocation = Application.StartupPath & "\" & "sin_imagen.jpg"
        TabControl.SelectedIndex = 0

    End Sub

End Class
