' Menu handlers for the receipt-entry form: they close the form for re-entry, wipe the receipt
' table, and prepare a brand-specific import. Each brand import handler makes sure a supplier row
' exists in tpv_proveedores. If the name is missing, it creates one with the next code after the
' current maximum. It then shows that code, name and logo on the form and sets FlagImportacion to
' the brand's tag. The form is left with the products-file button enabled and the prices-file
' button disabled. btnDetener only raises FlagDetener, and the import work is expected to poll it;
' the handlers share dbCommand, FlagReentrada, FlagImportacion and FlagDetener as form-level
' state.
Imports System.Data.SqlClient
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-enables the apply button and raises FlagReentrada before Close, so both values are
    ''' already set once the form has closed.
    ''' </summary>
    Private Sub NuevoMenuItem1_Click(sender As Object, e As EventArgs) Handles NuevoMenuItem1.Click
        btnAplicar.Enabled = True
        FlagReentrada = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does nothing unless TextBoxExt_01 holds text; an empty box skips both the prompt and the
    ''' delete.
    ''' </summary>
    Private Sub BorrarTodosStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BorrarTodosStripMenuItem1.Click
        If TextBoxExt_01.Text <> "" Then
            ' Answering No returns before any database work, so no rows are removed and the form
            ' stays open.
            If MessageBox.Show("¿Está seguro que desea borrar TODOS los albaranes?", "Operación irreversible", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' The statement has no WHERE clause, so every row of tpv_albaranes is deleted, not
            ' only those related to the current screen. It reuses the shared dbCommand, whose
            ' connection must already be open for ExecuteNonQuery to succeed.
            dbCommand.CommandText = "DELETE FROM tpv_albaranes"
            dbCommand.ExecuteNonQuery()
            ' FlagReentrada is set to 1 only after the delete has run, then the form closes,
            ' matching the new-entry path above.
            FlagReentrada = 1
            Me.Close()
        End If
    End Sub

    Private Sub TextBoxExt_02_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_02.TextChanged

    End Sub

    ''' <summary>
    ''' Resolves the supplier code for this brand, creating the supplier if needed, then sets up the
    ''' form for a products-then-prices import. The name match is an exact string comparison on
    ''' Nombre, so a row saved with different spacing or spelling is not found and a second supplier
    ''' would be created.
    ''' </summary>
    Private Sub ImportaciónPepeJeansToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónPepeJeansToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        ' An empty result means the supplier is new; a non-empty one goes to the Else branch,
        ' which reuses the first returned row's Codigo.
        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Pepe Jeans'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' MAX over an empty table still returns one row whose value is NULL, so Rows(0) always
            ' exists here and the NULL check below decides the first code.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            ' With no suppliers at all, the new code is 0; otherwise it is one above the highest
            ' existing code. For example, a maximum of 41 gives i = 42.
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            ' The format string pads the code to eight digits: i = 42 becomes "00000042", and i =
            ' 0 becomes "00000000". This gives the new supplier a placeholder NIF derived from its
            ' code.
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Pepe Jeans"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            ' Address, contact and payment fields are filled with empty strings and fixed
            ' defaults, so the row can be saved without user input and edited later.
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            ' GrabarNuevo persists the supplier under code i. Only after that is the parameters
            ' object told about the code.
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            ' The code just assigned is passed to clsParametros before Aumentar_NumeroProveedor.
            ' This happens only on the create path, so an existing supplier never touches the
            ' parameters.
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            ' Existing supplier: the code comes from the first matching row, so if several rows
            ' share the name, whichever the query returns first wins.
            i = dRow.Item("Codigo")
        End If

        ' The Integer is converted to text for display. TextBoxExt_00 now carries the supplier
        ' code chosen on either branch.
        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Pepe Jeans"
        ' The logo is loaded from a logos folder next to the executable. If the file is absent,
        ' the PictureBox shows its error image instead of throwing.
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-pepe-jeans.jpg"
        btnImportar.Visible = True

        ' Only the products-file button is active after this handler. The path labels are reset so
        ' no file chosen for an earlier brand appears selected.
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' FlagImportacion records which brand was picked; this tag is the only value that tells
        ' the later import steps which format to expect.
        FlagImportacion = "PEPEJEANS"
    End Sub

    ''' <summary>
    ''' Same sequence as the first import handler, resolving or creating the supplier named in the
    ''' query below and storing its own tag and logo.
    ''' </summary>
    Private Sub ImportaciónTuttoPiccoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónTuttoPiccoloToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Tutto Piccolo'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' New supplier: next code is MAX(Codigo)+1, or 0 when the table is empty and MAX
            ' yields NULL.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Tutto Piccolo"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            ' Runs only when a supplier was created here; a found supplier skips the parameters
            ' update.
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Tutto Piccolo"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-tutto-piccolo.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Overwrites any tag left by a previously chosen brand, so the last menu choice decides
        ' the import format.
        FlagImportacion = "TUTTOPICCOLO"
    End Sub

    ''' <summary>
    ''' Resolves or creates this brand's supplier by exact name, then prepares the form with its
    ''' code, logo and import tag.
    ''' </summary>
    Private Sub ImportaciónTiffosiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónTiffosiToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Tiffosi'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' The single-row MAX result is read even when no suppliers exist; the NULL check turns
            ' that case into code 0.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            ' Eight-digit zero-padded NIF from the code, e.g. 7 becomes "00000007".
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Tiffosi"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            ' Existing supplier found by name: its stored code is reused and no new row or
            ' parameter update is made.
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Tiffosi"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-tiffosi.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "TIFFOSI"
    End Sub

    ''' <summary>
    ''' Same resolve-or-create flow for the supplier named in the query below, with its own logo
    ''' file and tag.
    ''' </summary>
    Private Sub ImportaciónTucTucToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónTucTucToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Tuc Tuc'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            ' Empty supplier table gives NULL here and code 0; otherwise the code is one past the
            ' current maximum.
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Tuc Tuc"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            ' The new row is saved before the parameters object is updated with the same code.
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Tuc Tuc"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-tuc-tuc.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Tag read later to choose how the selected files are parsed for this brand.
        FlagImportacion = "TUCTUC"
    End Sub

    ''' <summary>
    ''' Only sets the flag; nothing stops here directly, so a running import stops only if its loop
    ''' checks FlagDetener.
    ''' </summary>
    Private Sub btnDetener_Click(sender As Object, e As EventArgs) Handles btnDetener.Click
        FlagDetener = True
    End Sub

    ''' <summary>
    ''' Resolve-or-create for this brand's supplier, followed by the same form setup as the other
    ''' import handlers.
    ''' </summary>
    Private Sub ImportaciónTommyHilfigerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónTommyHilfigerToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Tommy Hilfiger'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' If suppliers exist with codes up to 99, this yields 100 for the new supplier.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            ' Code 100 would be stored as NIF "00000100".
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Tommy Hilfiger"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing


            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            ' Existing supplier: its Codigo is taken from the first match and used unchanged.
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Tommy Hilfiger"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-tommy-hilfiger.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Last step, so the tag is only set once the supplier code, name and logo are in place.
        FlagImportacion = "TOMMYHILFIGER"
    End Sub

    ''' <summary>
    ''' Resolves or creates this brand's supplier by its exact name and prepares the import
    ''' controls.
    ''' </summary>
    Private Sub ImportaciónESCollectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónESCollectionToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'ES Collection'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' Next free code is computed as MAX(Codigo)+1, with 0 for an empty table.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "ES Collection"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            ' The parameters update follows the save and is skipped entirely when the supplier
            ' already existed.
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "ES Collection"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-es-collection.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Tag identifying this brand's file layout for the later import steps.
        FlagImportacion = "ESCOLLECTION"
    End Sub

    ''' <summary>
    ''' Same resolve-or-create supplier flow, with this brand's name, logo file and tag.
    ''' </summary>
    Private Sub ImportaciónAddictedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónAddictedToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Addicted'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' The MAX query always returns one row; its value is NULL only when tpv_proveedores
            ' has no rows.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Addicted"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            ' Saves the new supplier with empty contact data, payment form "00" and TipoIva 1.
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Addicted"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-addicted.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Replaces whatever tag an earlier menu choice left in FlagImportacion.
        FlagImportacion = "ADDICTED"
    End Sub

    ''' <summary>
    ''' Resolves or creates this brand's supplier, then shows its code, name and logo and sets its
    ''' import tag.
    ''' </summary>
    Private Sub ImportaciónPumaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónPumaToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Puma'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                ' One above the highest existing code, e.g. 12 becomes 13.
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Puma"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            ' Existing supplier path: code read from the first matching row, no insert.
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Puma"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-puma.jpg"
        btnImportar.Visible = True

        ' Products-file button enabled and prices-file button disabled, the same starting state as
        ' every brand.
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "PUMA"
    End Sub

    ''' <summary>
    ''' Same resolve-or-create supplier flow for the brand named in the query below.
    ''' </summary>
    Private Sub ImportaciónLeCoqSportifToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónLeCoqSportifToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Le Coq Sportif'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' A NULL maximum means an empty supplier table and gives code 0.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Le Coq Sportif"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            ' Passed to the parameters object only after the new supplier has been saved.
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Le Coq Sportif"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-le-coq-sportif.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Tag for this brand, read by the later import steps.
        FlagImportacion = "LECOQSPORTIF"
    End Sub

    ''' <summary>
    ''' Resolves or creates this brand's supplier by exact name and sets up the import controls for
    ''' it.
    ''' </summary>
    Private Sub ImportaciónJohnSmithToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónJohnSmithToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'John Smith'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' The new code is computed from the current maximum at click time, then used for both
            ' the row and its NIF.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "John Smith"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            ' Reuses the stored Codigo of the first supplier row with this name.
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "John Smith"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-john-smith.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Stores this brand's tag, replacing any earlier selection.
        FlagImportacion = "JOHNSMITH"
    End Sub

    ''' <summary>
    ''' Last brand handler: same resolve-or-create supplier flow, with its own name, logo file and
    ''' tag.
    ''' </summary>
    Private Sub ImportaciónAdidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónAdidasToolStripMenuItem.Click
        Dim mDatos_1 As DataSet
        Dim dRow As DataRow
        Dim i As Integer

        mDatos_1 = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Adidas'")
        If mDatos_1.Tables(0).Rows.Count = 0 Then
            ' The next code is MAX(Codigo)+1, or 0 when no supplier exists yet.
            mDatos_1 = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            dRow = mDatos_1.Tables(0).Rows(0)
            If IsDBNull(dRow.Item("MAXIMO")) Then
                i = 0
            Else
                i = dRow.Item("MAXIMO") + 1
            End If
            mDatos_1 = Nothing
            Dim oProveedor As New clsProveedores(i, True)
            ' Zero-padded eight-digit NIF built from the new code, e.g. 250 becomes "00000250".
            oProveedor.Nif = Format(i, "#00000000")
            oProveedor.Nombre = "Adidas"
            oProveedor.Direccion = ""
            oProveedor.CPostal = ""
            oProveedor.Poblacion = ""
            oProveedor.Provincia = ""
            oProveedor.Mail = ""
            oProveedor.Telefono1 = ""
            oProveedor.FormaPago = "00"
            oProveedor.TipoIva = 1
            oProveedor.GrabarNuevo()
            oProveedor = Nothing

            Dim oParametros As clsParametros
            oParametros = New clsParametros
            oParametros.NumeroProveedor = i
            ' Runs only on the create path, after GrabarNuevo has saved the supplier.
            oParametros.Aumentar_NumeroProveedor()
            oParametros = Nothing
        Else
            dRow = mDatos_1.Tables(0).Rows(0)
            i = dRow.Item("Codigo")
        End If

        TextBoxExt_00.Text = i
        lblNombreProveedor.Text = "Adidas"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-adidas.jpg"
        btnImportar.Visible = True

        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Tag that tells the later import steps which brand's file layout to expect.
        FlagImportacion = "ADIDAS"
    End Sub


End Class
