' Menu handlers for the goods-receipt form that put it into one import mode at a time. Each
' supplier handler looks up a supplier by exact name in tpv_proveedores. If none is found, it
' creates one with the next code above MAX(Codigo) and calls the parameters counter. It then shows
' the code, name and logo. Every mode-setting handler resets the import buttons and path labels
' and writes a mode tag into FlagImportacion, form-level state that the last chosen menu item
' decides. A few handlers set a mode without a supplier lookup, and one of them opens the supplier
' form.
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the form into this supplier's import mode after making sure a supplier row with
    ''' this name exists, so its code can be shown. The same lookup-or-create sequence is repeated
    ''' in each supplier handler below with only the name, logo file and mode tag changed, so a
    ''' change made here usually has to be copied to all of them.
    ''' </summary>
    Private Sub ImportaciónNikeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónNikeToolStripMenuItem.Click
        ' Only a row whose Nombre equals this exact string counts as found; any other spelling or
        ' spacing takes the creation branch below.
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Nike'")

        Dim Contador As Integer
        Dim drProv As DataRow
        ' No matching row means the supplier is new. A code is derived from the highest existing
        ' code and the supplier is inserted before the form continues.
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            ' MAX over an empty table still returns one row holding NULL, so Rows(0) exists in
            ' both cases and the NULL test below chooses the starting code.
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            ' An empty supplier table gives code 0. Otherwise the new code is one above the
            ' maximum, e.g. MAXIMO 41 gives 42.
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                ' The column value is an Object, and adding 1 relies on late-bound conversion to a
                ' number before the result is stored in the Integer.
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            ' The pattern pads to at least eight digits, so code 42 becomes "00000042", while
            ' 123456789 stays "123456789" because the leading # adds no padding.
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Nike"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            ' The address and contact fields are left empty, with payment form "00" and VAT type
            ' 1, so the record can be written without any input from the user.
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            ' The supplier row is written here, before the parameters step below, so the code is
            ' already used by a saved row when the counter call runs.
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            ' NumeroProveedor is set to the code just used before Aumentar_NumeroProveedor is
            ' called on the same object. This step runs only when a supplier was created, never
            ' when it already existed.
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            ' For an existing supplier the first returned row's Codigo is used. If several rows
            ' share the name, which one comes first depends on the order the database returns them
            ' in.
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        ' The Integer code is shown through implicit conversion, e.g. 42 appears as "42" without
        ' the zero padding used for the Nif.
        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Nike"
        ' The logo path is built from the folder holding the executable plus a logos subfolder.
        ' Setting ImageLocation makes the picture box load that file by path.
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-nike.jpg"
        ' Resets the import controls. The import button is shown, the prices button is disabled
        ' and the products button enabled, and both path labels return to their prompts so a file
        ' chosen under an earlier mode is no longer displayed.
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' FlagImportacion is form-level state shared by every handler here; each mode handler
        ' overwrites it, so the last menu choice decides the mode.
        FlagImportacion = "NIKE"
    End Sub
    ''' <summary>
    ''' Repeats the lookup-or-create sequence of the handler above with its own supplier name, logo
    ''' file and mode tag.
    ''' </summary>
    Private Sub ImportaciónIpanemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónIpanemaToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Ipanema'")

        Dim Contador As Integer
        Dim drProv As DataRow
        ' Example: with codes 0 to 7 already in use, MAX(Codigo) is 7, so the new supplier gets
        ' code 8 and Nif "00000008".
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Ipanema"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            ' The default indexer reads the same Codigo column as Item does, and the value
            ' converts to Integer on assignment.
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Ipanema"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-ipanema.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' The tag is an upper-case form of the supplier name rather than the displayed name
        ' itself.
        FlagImportacion = "IPANEMA"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónConverseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónConverseToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Converse'")

        Dim Contador As Integer
        Dim drProv As DataRow
        ' The count test is the only branch point. Found means reuse the stored code; not found
        ' means create and call the counter.
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Converse"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Converse"
        ' The picture box keeps showing whatever logo the previous mode loaded until this line
        ' replaces it.
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-converse.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "CONVERSE"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónAsicsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónAsicsToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Asics'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            ' When the first supplier ever is created through this path, MAXIMO is NULL, so it
            ' receives code 0 rather than 1.
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Asics"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Asics"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-asics.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "ASICS"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónJomaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónJomaToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Joma'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Joma"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            ' GrabarNuevo is called on an object built with the derived code, so the code, Nif and
            ' name must all be set before this call.
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Joma"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-joma.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "JOMA"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónBoboliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónBoboliToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Boboli'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Boboli"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            ' Passing the newly derived code keeps this call tied to the supplier inserted just
            ' above rather than to a value read elsewhere.
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Boboli"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-boboli.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "BOBOLI"
    End Sub

    ''' <summary>
    ''' Filters keys typed into TextBoxExt_03. Double quote (34), single quote (39) and dollar sign
    ''' (36) are swallowed by replacing the character with ChrW(0), which the text box does not
    ''' insert. The #, % and &amp; cases and every other key fall through unchanged.
    ''' </summary>
    Private Sub TextBoxExt_03_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxExt_03.KeyPress
        Select Case Asc(e.KeyChar)
            Case 34 ' comillas dobles
                e.KeyChar = ChrW(0)
            Case 39 ' comilla simple
                e.KeyChar = ChrW(0)
            Case 36  '$
                e.KeyChar = ChrW(0)
            Case 35 ' #
            Case 37 ' %
            Case 38 ' &
            Case Else
        End Select
    End Sub
    Private Sub TextBoxExt_03_TextChanged(sender As Object, e As EventArgs) Handles TextBoxExt_03.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the supplier form as a form owned by this one, so it closes and minimizes with it and
    ''' stays in front of it. It then switches this form into the spreadsheet import mode without a
    ''' supplier lookup.
    ''' </summary>
    Private Sub ImportaciónExcelPrestashopToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim form As Proveedores = New Proveedores
        Me.AddOwnedForm(form)

        ' The tab and selector indices are set before Cargar_Proveedores is called, so the list
        ' loads with that selection already in place.
        form.TabControlAdv1.SelectedIndex = 1
        form.cbSelector.SelectedIndex = 2
        form.Cargar_Proveedores()
        form.btnEntradaStock.Visible = True
        ' Show is non-modal, so the lines below run at once while the supplier form stays open.
        form.Show()


        ' A generic logo is used here, and the supplier name label and code box are left as the
        ' previous mode set them.
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "EXCELPS"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence for a supplier whose name contains a space.
    ''' </summary>
    Private Sub ImportaciónNafNafToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónNafNafToolStripMenuItem.Click
        ' The match is on the full string including the space, so a stored name written without it
        ' would not be found.
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Naf Naf'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Naf Naf"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Naf Naf"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-naf_naf.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' The tag drops the space that the displayed name contains, so code reading
        ' FlagImportacion must compare against this spelling.
        FlagImportacion = "NAFNAF"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónCreniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónCreniToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Creni'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Creni"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            ' This branch creates nothing and leaves the parameters counter untouched.
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Creni"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-creni.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "CRENI"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence for a name containing a hyphen.
    ''' </summary>
    Private Sub ImportaciónMdMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónMdMToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Md-M'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Md-M"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Md-M"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-mdm.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' The tag keeps the hyphen, unlike the logo file name, which omits it.
        FlagImportacion = "MD-M"
    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence, differing only in name, logo and tag.
    ''' </summary>
    Private Sub ImportaciónSpagnoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónSpagnoloToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Spagnolo'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Spagnolo"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            ' The code is read from the matched row as stored, with no check against the counter
            ' held in the parameters.
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Spagnolo"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-spagnolo.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "SPAGNOLO"
    End Sub

    ''' <summary>
    ''' Sets the blank-line mode. It does only the shared control reset and tag assignment, with no
    ''' supplier lookup, logo or name change, so those still show the previous mode's values.
    ''' </summary>
    Private Sub VaciarLineasBlancoToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "VACIAR LINEAS"

    End Sub
    ''' <summary>
    ''' Same lookup-or-create sequence for the longest supplier name among these handlers.
    ''' </summary>
    Private Sub ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Click
        Dim dtsProv As DataSet = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Juana La Loca and The Victorians'")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            ' The full name is stored exactly as it appears in the lookup query, so later runs of
            ' this handler find this row and reuse its code.
            myProveedor.Nombre = "Juana La Loca and The Victorians"
            myProveedor.Direccion = ""
            myProveedor.CPostal = ""
            myProveedor.Poblacion = ""
            myProveedor.Provincia = ""
            myProveedor.Mail = ""
            myProveedor.Telefono1 = ""
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Juana La Loca and The Victorians"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-juana.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' The tag is a short form of the supplier name, not the name itself.
        FlagImportacion = "JUANA"
    End Sub
    Private Sub ImportacionesDigitalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportacionesDigitalesToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Sets the spreadsheet-with-suppliers mode using the generic logo. Like the blank-line mode,
    ''' it skips the supplier lookup and leaves the name label and code box unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "EXCELCONPROVEEDORES"

    End Sub

End Class
