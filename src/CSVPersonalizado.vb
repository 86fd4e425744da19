''' <summary>
''' Windows form that lets the user list products, either the whole catalogue or those on chosen
''' albaranes, check them one by one or by supplier, and export them as CSV files. Cargar_Productos
''' fills ListView1 with rows whose sub-items are, in order, reference, name, category name,
''' supplier name, product id, category id and albarán; the other handlers read those columns by
''' index. The two export buttons copy the checked rows into the tpv_csv table, delete old .csv
''' files from the export folder and then call the shared CSV builders. ListView2 records the
''' albaranes added so far and selects the export mode. FlagParar is shared by every long loop: the
''' Stop button sets it, and each loop checks it after DoEvents and resets it when the loop starts
''' or exits.
''' </summary>
Public Class CSVPersonalizado
    Private FlagUnidades As String
    Private FlagParar As Boolean
    ''' <summary>
    ''' Appends products to ListView1. An empty nAlb loads every product; otherwise only products
    ''' whose reference is on that albarán are loaded, and nAlb goes in the last column. Existing
    ''' rows stay unless the user agrees to clear them, so the same product can appear more than
    ''' once. At the end every row, old or new, is checked.
    ''' </summary>
    Private Sub Cargar_Productos(ByVal nAlb As String)
        Dim dataRow As Object
        Dim lvi As ListViewItem
        Dim vCtd As Integer
        Dim sSQL As String
        Dim DSADO As DataSet


        lblDetalle.Text = "Preparando datos ... espere"

        If nAlb <> "" Then
            'Comprobamos que no venga con artículos ya cargados
            If ListView1.Items.Count > 0 Then
                If MessageBox.Show("¿Desea quitar los artículos que hay en pantalla para colocar sólo los de este albarán?", "Limpiar pantalla", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ListView1.Items.Clear()
                End If
            End If
            ' Backslashes are doubled before quotes, so O'Brien becomes O''Brien inside the
            ' literal. The inner join gives one row per matching albarán line, so a reference
            ' listed twice on the albarán gives two rows.
            sSQL = "SELECT P.referencia AS REF, P.nombre AS NOM, P.id AS ID, P.categoria AS CAT, C.nombre AS NOMCAT, PR.Nombre AS NOMPROV FROM tpv_productos P LEFT JOIN tpv_categorias C ON P.categoria=C.id LEFT JOIN tpv_proveedores PR ON P.proveedor=PR.Codigo INNER JOIN tpv_albaranes ALB ON P.referencia=ALB.referencia WHERE ALB.albaran= '" & Replace(Replace(nAlb, "\", "\\"), "'", "''") & "'ORDER BY P.nombre"
            DSADO = DATOS_TABLA(sSQL)
        Else
            sSQL = "SELECT P.referencia AS REF, P.nombre AS NOM, P.id AS ID, P.categoria AS CAT, C.nombre AS NOMCAT, PR.Nombre AS NOMPROV FROM tpv_productos P LEFT JOIN tpv_categorias C ON P.categoria=C.id LEFT JOIN tpv_proveedores PR ON P.proveedor=PR.Codigo ORDER BY P.nombre"
            DSADO = DATOS_TABLA(sSQL)
        End If

        If DSADO.Tables(0).Rows.Count > 0 Then
            FlagParar = False
            For Each dataRow In DSADO.Tables(0).Rows
                lvi = New ListViewItem()

                lvi = New ListViewItem("")
                lvi.SubItems.Add(dataRow("REF"))
                lvi.SubItems.Add(dataRow("NOM"))

                ' The left joins return DBNull when a category or supplier has no match, so a
                ' placeholder text is shown instead.
                If Not IsDBNull(dataRow("NOMCAT")) Then
                    lvi.SubItems.Add(dataRow("NOMCAT"))
                Else
                    lvi.SubItems.Add("*** DESCONOCIDO ***")
                End If
                If Not IsDBNull(dataRow("NOMPROV")) Then
                    lvi.SubItems.Add(dataRow("NOMPROV"))
                Else
                    lvi.SubItems.Add("*** DESCONOCIDO ***")
                End If

                ' Columns 5 to 7 are the keys the export buttons write into tpv_csv. Column 0
                ' stays blank and only holds the checkbox.
                lvi.SubItems.Add(dataRow("ID"))
                lvi.SubItems.Add(dataRow("CAT"))

                If nAlb <> "" Then
                    lvi.SubItems.Add(nAlb)
                Else
                    lvi.SubItems.Add("")
                End If

                ListView1.Items.Add(lvi)

                vCtd += 1
                lblAviso.Text = vCtd
                ' DoEvents lets btnDetener set FlagParar during the load. Stopping returns before
                ' the check-all loop below, so rows added up to that point stay unchecked.
                System.Windows.Forms.Application.DoEvents()

                If FlagParar = True Then
                    FlagParar = False
                    Exit Sub
                End If
            Next
        End If

        ' vCtd is reused here as a row index after serving as the counter.
        For vCtd = 0 To ListView1.Items.Count - 1
            ListView1.Items(vCtd).Checked = True
        Next
        colorearListView(ListView1)

        lblAviso.Text = ListView1.Items.Count
        lblDetalle.Text = ""

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub ckTodos_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckTodos.CheckStateChanged

        Dim vItem As System.Windows.Forms.ListViewItem
        Dim vCtd As Integer

        If ckTodos.Checked = True Then
            For vCtd = 0 To ListView1.Items.Count - 1
                vItem = ListView1.Items(vCtd)
                vItem.Checked = True
            Next
        Else
            For vCtd = 0 To ListView1.Items.Count - 1
                vItem = ListView1.Items(vCtd)
                vItem.Checked = False
            Next
        End If

    End Sub


    ''' <summary>
    ''' Exports the checked rows with their albarán and reference. If ListView2 has any entry, the
    ''' products and combinations steps run in albarán mode.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click

        If MessageBox.Show("¿Está seguro que desea generar los ficheros CSV de los productos seleccionados?", "Crear CSV", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        'Preguntamos el número de líneas por archivo CSV
        Dim vLin As String = InputBox("Introduzca cantidad de líneas por archivo CSV [entre 250 y 1000 según velocidad de ordenador y conexión]:", "Cantidad de líneas", "500")
        ' A non-numeric answer aborts before any data is touched. Cancel returns an empty string,
        ' so it aborts too. CInt rounds half to even, so 12.5 gives 12, and a value outside the
        ' Integer range throws.
        If IsNumeric(vLin) = False Then
            Exit Sub
        End If
        LineasCSV = CInt(vLin)
        Carpeta_Prestashop()

        ' Emptied first so the table holds only this run's selection.
        dbCommand.CommandText = "DELETE FROM tpv_csv"
        dbCommand.ExecuteNonQuery()

        Dim vCtd As Integer
        FlagParar = False
        For vCtd = 0 To ListView1.Items.Count - 1

            lblAviso.Text = "Comprobando selección " & vCtd
            System.Windows.Forms.Application.DoEvents()

            If ListView1.Items(vCtd).Checked Then
                ' The placeholders are positional, so the parameters must be added in this order.
                ' Deleting before inserting means two rows with the same four keys leave one
                ' record.
                dbCommand.CommandText = "DELETE FROM tpv_csv WHERE id=? AND categoria=? AND albaran=? AND referencia=?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("id", ListView1.Items(vCtd).SubItems(5).Text)
                dbCommand.Parameters.AddWithValue("categoria", ListView1.Items(vCtd).SubItems(6).Text)
                dbCommand.Parameters.AddWithValue("albaran", ListView1.Items(vCtd).SubItems(7).Text)
                dbCommand.Parameters.AddWithValue("referencia", ListView1.Items(vCtd).SubItems(1).Text)
                dbCommand.ExecuteNonQuery()

                ' Reuses the four parameters still bound from the delete; they are cleared only
                ' afterwards.
                dbCommand.CommandText = "INSERT INTO tpv_csv SET id=?,categoria=?,albaran=?,referencia=?"
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

            End If
            ' Stopping here leaves tpv_csv partly filled and creates no files.
            If FlagParar = True Then
                FlagParar = False
                Exit Sub
            End If
        Next

        lblDetalle.Text = "Creando ficheros. Espere hasta que aparezca el aviso de fin de operación"
        lblAviso.Text = ""

        System.Windows.Forms.Application.DoEvents()

        Dim sTmp As String
        ' Earlier .csv files are removed so they cannot mix with the files this run creates.
        For Each sTmp In My.Computer.FileSystem.GetFiles("C:\EvvoLin\LorroRex\Prestashop", FileIO.SearchOption.SearchTopLevelOnly, "*.csv")
            System.IO.File.Delete(sTmp)
        Next

        'CSV PRIMERO PARA CAT
        CrearCSVCategoriasDesdeAlbaran("CSV")

        ' ListView2 gets one entry per AnyadirAlb click. Hiding it with btnOcultarLista does not
        ' empty it, so albarán mode still applies.
        If ListView2.Items.Count = 0 Then
            'CSV PRODUCTOS
            CrearCSVProductosDesdeAlbaran(ckFotosUrl.Checked, ckStock.Checked, "CSV")

            'CSV COMBINACIONES 
            CrearCSVCombinacionesPersonalizadas(False, ckFotosUrl.Checked, False)
        Else
            'CSV PRODUCTOS
            CrearCSVProductosDesdeAlbaran(ckFotosUrl.Checked, ckStock.Checked, "ALB")
            'CSV COMBINACIONES
            CrearCSVCombinacionesPersonalizadas(False, ckFotosUrl.Checked, True)
        End If


        MessageBox.Show("Ficheros CSV para prestashop creados correctamente", "Operación terminada", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Each click builds a new comparer that sorts ascending by the clicked column. Colouring
        ' is reapplied because the row order has changed.
        Me.ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(e.Column)
        colorearListView(ListView1)
    End Sub



    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' Disabled first so it fires only once. Cargar_Productos calls DoEvents, which could
        ' otherwise let another tick start a second load.
        Timer2.Enabled = False
        Cargar_Productos("")
    End Sub

    Private Sub btnDetener_Click(sender As System.Object, e As System.EventArgs) Handles btnDetener.Click
        ' Only sets the flag; loops check it after DoEvents and clear it when they start.
        FlagParar = True
    End Sub
    ''' <summary>
    ''' Friend, so other code in the assembly can show progress here. Refresh and DoEvents repaint
    ''' the label while that code keeps the UI thread busy.
    ''' </summary>
    Friend Sub Etiquetar_Operacion(ByVal vTexto As String)
        lblDetalle.Text = vTexto
        lblDetalle.Refresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub CSVPersonalizado_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        CARGAR_CB_PROVEEDORES(cbProveedor)
        CARGAR_CB_ALBARANES(cbAlbaranes)
    End Sub

    ''' <summary>
    ''' Checks each row whose supplier column matches the combo text exactly. Other rows keep their
    ''' state, so repeated use adds more suppliers to the selection.
    ''' </summary>
    Private Sub btnMarcar_Click(sender As System.Object, e As System.EventArgs) Handles btnMarcar.Click
        Dim vCtd As Integer
        FlagParar = False
        For vCtd = 0 To ListView1.Items.Count - 1

            If ListView1.Items(vCtd).SubItems(4).Text = cbProveedor.Text Then
                ListView1.Items(vCtd).Checked = True
            End If

            lblAviso.Text = "Comprobando producto: " & ListView1.Items(vCtd).SubItems(1).Text
            System.Windows.Forms.Application.DoEvents()

            If FlagParar = True Then
                FlagParar = False
                Exit Sub
            End If
        Next

        lblAviso.Text = "Proveedor seleccionada"
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Uses the same exact-text match as btnMarcar but clears the checkbox instead, leaving other
    ''' rows untouched.
    ''' </summary>
    Private Sub btnDesmarcar_Click(sender As System.Object, e As System.EventArgs) Handles btnDesmarcar.Click
        Dim vCtd As Integer
        FlagParar = False
        For vCtd = 0 To ListView1.Items.Count - 1

            If ListView1.Items(vCtd).SubItems(4).Text = cbProveedor.Text Then
                ListView1.Items(vCtd).Checked = False
            End If

            lblAviso.Text = "Comprobando producto: " & ListView1.Items(vCtd).SubItems(1).Text
            System.Windows.Forms.Application.DoEvents()

            If FlagParar = True Then
                FlagParar = False
                Exit Sub
            End If
        Next

        lblAviso.Text = "Proveedor deseleccionada"
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick


    End Sub

    ''' <summary>
    ''' tpv_csv is keyed only by id and category here, so a product checked under several albaranes
    ''' gives one record. Categories and products are built in CSV mode, and no combinations file is
    ''' created.
    ''' </summary>
    Private Sub btnCSVInexistentes_Click(sender As System.Object, e As System.EventArgs) Handles btnCSVInexistentes.Click

        If MessageBox.Show("¿Está seguro que desea generar los ficheros CSV de los productos seleccionados, los que NO están en Prestashop?", "Crear CSV", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        'Preguntamos el número de líneas por archivo CSV
        Dim vLin As String = InputBox("Introduzca cantidad de líneas por archivo CSV [entre 250 y 1000 según velocidad de ordenador y conexión]:", "Cantidad de líneas", "500")
        If IsNumeric(vLin) = False Then
            Exit Sub
        End If
        LineasCSV = CInt(vLin)
        Carpeta_Prestashop()

        dbCommand.CommandText = "DELETE FROM tpv_csv"
        dbCommand.ExecuteNonQuery()

        Dim vCtd As Integer
        FlagParar = False
        For vCtd = 0 To ListView1.Items.Count - 1

            lblAviso.Text = "Comprobando selección " & vCtd
            System.Windows.Forms.Application.DoEvents()

            If ListView1.Items(vCtd).Checked Then

                ' Two positional parameters, which the insert below reuses before they are
                ' cleared.
                dbCommand.CommandText = "DELETE FROM tpv_csv WHERE id=? AND categoria=?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("id", ListView1.Items(vCtd).SubItems(5).Text)
                dbCommand.Parameters.AddWithValue("categoria", ListView1.Items(vCtd).SubItems(6).Text)
                dbCommand.ExecuteNonQuery()

                dbCommand.CommandText = "INSERT INTO tpv_csv SET id=?,categoria=?"
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

            End If

            If FlagParar = True Then
                FlagParar = False
                Exit Sub
            End If
        Next

        lblDetalle.Text = "Creando ficheros. Espere hasta que aparezca el aviso de fin de operación"
        lblAviso.Text = ""

        System.Windows.Forms.Application.DoEvents()

        Dim sTmp As String
        For Each sTmp In My.Computer.FileSystem.GetFiles("C:\EvvoLin\LorroRex\Prestashop", FileIO.SearchOption.SearchTopLevelOnly, "*.csv")
            System.IO.File.Delete(sTmp)
        Next

        'CSV PRIMERO PARA CAT
        CrearCSVCategoriasDesdeAlbaran("CSV")

        'CSV PRODUCTOS
        CrearCSVProductosDesdeAlbaran(ckFotosUrl.Checked, ckStock.Checked, "CSV")


        MessageBox.Show("Ficheros CSV para prestashop creados correctamente", "Operación terminada", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads the whole catalogue and appends it to whatever is already listed.
    ''' </summary>
    Private Sub btnCargar_Click(sender As System.Object, e As System.EventArgs) Handles btnCargar.Click
        Cargar_Productos("")
    End Sub

    Private Sub AnyadirAlb_Click(sender As System.Object, e As System.EventArgs) Handles AnyadirAlb.Click

        Dim lvi As ListViewItem
        If Trim(cbAlbaranes.Text) = "" Then
            MessageBox.Show("Seleccione primero el albarán a cargar", "No hay selección", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The albarán is added to ListView2 even if the load was stopped. Adding the same albarán
        ' twice gives two entries.
        Cargar_Productos(cbAlbaranes.Text)

        lvi = New ListViewItem()
        lvi = New ListViewItem(cbAlbaranes.Text)
        ListView2.Items.Add(lvi)
        ListView2.Visible = True

    End Sub

    ''' <summary>
    ''' Only hides the list; its entries still switch btnGuardar to albarán mode.
    ''' </summary>
    Private Sub btnOcultarLista_Click(sender As System.Object, e As System.EventArgs) Handles btnOcultarLista.Click
        ListView2.Visible = False
    End Sub
End Class
