Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Same steps as the Nike handler for Cóndor, tag "CONDOR" and logo file logo-condor.jpg. The
    ''' file is then read by Guardar_ArticulosCondor.
    ''' </summary>
    Private Sub ImportaciónCóndorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónCóndorToolStripMenuItem.Click
        Dim dtsProv As DataSet = ConsultaConParametro("SELECT * FROM tpv_proveedores WHERE Nombre= ?", "Nombre", "Cóndor")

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
            myProveedor.Nombre = "Cóndor"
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

        lblNombreProveedor.Text = "Cóndor"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-condor.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "CONDOR"
    End Sub

    ''' <summary>
    ''' Reads a Juana La Loca and The Victorians sheet in the Spagnolo layout: row 1 is the header,
    ''' and rows are read until the first empty reference in column A. Columns: A reference, B name,
    ''' D colour, E size, F quantity, G cost, H price, I barcode. Every line goes under the category
    ''' named after the supplier, which is created when missing.
    ''' </summary>
    Public Sub Guardar_ArticulosJuana(ByVal rutaFile As String)
        Guardar_ArticulosSpagnolo(rutaFile, "Juana La Loca and The Victorians")
    End Sub

    ''' <summary>
    ''' Melybea sets no supplier on the form, so its sheet names the supplier on each row. That is
    ''' the layout Guardar_ClientesExcel reads (products despite its name): A reference, B name,
    ''' C cost, D price, E category, F quantity, G colour, H size, I barcode, J supplier.
    ''' </summary>
    Public Sub Guardar_ArticulosMelybea(ByVal rutaFile As String)
        Guardar_ClientesExcel(rutaFile)
    End Sub

    ''' <summary>
    ''' Runs the supplier import of the Sincronizar window (CONTROL 32), which asks for the Excel
    ''' file. Shared, because the main menu calls it through the class name.
    ''' </summary>
    Public Shared Sub Importacion_Melybea_proveedores()
        Dim f As New Sincronizar()
        f.CONTROL = 32
        f.Label1.Text = "Espere un momento. Importando proveedores ..."
        f.Top = 0
        f.ShowDialog()
    End Sub

End Class
