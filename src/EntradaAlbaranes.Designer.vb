Partial Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntradaAlbaranes))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Proveedor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Albarán = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FechaEntrada = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Tienda = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CodBarras = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ref = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Nombre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Coste = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PVP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IVA = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Categoria = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Cantidad = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Color = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Talla = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.titulo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.descrip_corta = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.descripcion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.etiquetas = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.meta_titulo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.meta_descripcion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.fotos = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GradoNicotina = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PGVG = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Tamanyo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Sabor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Marca = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblNombreProveedor = New System.Windows.Forms.Label()
        Me.TextBoxExt_02 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Fecha = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_04 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.BorderLayout1 = New Syncfusion.Windows.Forms.Tools.BorderLayout(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.btnAnyadirLinea = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_02 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_03 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxExt_03 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxExt_04 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCategoria = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbColor = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbTalla = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbTipoIVA = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnVerAlbaran = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.rdCrear = New System.Windows.Forms.RadioButton()
        Me.rdCrearTienda = New System.Windows.Forms.RadioButton()
        Me.btnAplicar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblProgreso = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ImportacionesDigitalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportacionesExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónExcelconProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónExcelWelneLiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónExcelPrestashopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónExcelVeldevikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónProductosMelybeaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VaciarLíneasEnBlancoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizarPVPYCosteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizarProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizaciónDenierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualizarStockDesdeReferenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónAddictedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónAdidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónAsicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónBabyTousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónBoboliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónCóndorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónConverseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónCreniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónDesigualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónDolcePetitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónDolcePetitconPVPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónESCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónSpiritToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónIpanemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónJohnSmithToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónJomaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónLeCoqSportifToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónMayoralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónMdMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónMirandaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónNafNafToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónNikeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónPepeJeansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónPumaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónSeibeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónSpagnoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónTiffosiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónTommyHilfigerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónTuModaKidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónTucTucToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaciónTuttoPiccoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOtroIgual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorrarMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorrarTodosStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.GuardarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuardarcomoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistapreviadeimpresiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeshacerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RehacerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CortarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PegarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeleccionartodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HerramientasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonalizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContenidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÍndiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AcercadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblRutaProductos = New System.Windows.Forms.Label()
        Me.btnProductos = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblRutaPrecios = New System.Windows.Forms.Label()
        Me.btnPrecios = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PictureLogos = New System.Windows.Forms.PictureBox()
        Me.btnImportar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbAlbaranes = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblTotales = New System.Windows.Forms.Label()
        Me.ckPrestashop = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ckIntroducirEnTienda = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ckActualizar = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonAdv1 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ImportacionMayoralMuchos = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTalla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipoIVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureLogos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPrestashop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckIntroducirEnTienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckActualizar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Proveedor, Me.Albarán, Me.FechaEntrada, Me.Tienda, Me.CodBarras, Me.Ref, Me.Nombre, Me.Coste, Me.PVP, Me.IVA, Me.Categoria, Me.Cantidad, Me.Color, Me.Talla, Me.titulo, Me.descrip_corta, Me.descripcion, Me.etiquetas, Me.meta_titulo, Me.meta_descripcion, Me.fotos, Me.GradoNicotina, Me.PGVG, Me.Tamanyo, Me.Sabor, Me.Marca})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(5, 287)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1009, 288)
        Me.ListView1.TabIndex = 270
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Proveedor
        '
        Me.Proveedor.Text = "Proveedor"
        Me.Proveedor.Width = 0
        '
        'Albarán
        '
        Me.Albarán.Text = "Albarán"
        Me.Albarán.Width = 0
        '
        'FechaEntrada
        '
        Me.FechaEntrada.Text = "Fecha"
        Me.FechaEntrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FechaEntrada.Width = 0
        '
        'Tienda
        '
        Me.Tienda.Text = "Tienda"
        Me.Tienda.Width = 0
        '
        'CodBarras
        '
        Me.CodBarras.Text = "Código Barras"
        Me.CodBarras.Width = 100
        '
        'Ref
        '
        Me.Ref.Text = "Referencia"
        Me.Ref.Width = 100
        '
        'Nombre
        '
        Me.Nombre.Text = "Nombre"
        Me.Nombre.Width = 220
        '
        'Coste
        '
        Me.Coste.Text = "P. Coste"
        Me.Coste.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Coste.Width = 80
        '
        'PVP
        '
        Me.PVP.Text = "PVP"
        Me.PVP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PVP.Width = 80
        '
        'IVA
        '
        Me.IVA.Text = "IVA"
        Me.IVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IVA.Width = 0
        '
        'Categoria
        '
        Me.Categoria.Text = "Categoría"
        Me.Categoria.Width = 170
        '
        'Cantidad
        '
        Me.Cantidad.Text = "Cantidad"
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Color
        '
        Me.Color.Text = "Color"
        Me.Color.Width = 120
        '
        'Talla
        '
        Me.Talla.Text = "Talla"
        Me.Talla.Width = 55
        '
        'titulo
        '
        Me.titulo.Width = 0
        '
        'descrip_corta
        '
        Me.descrip_corta.Width = 0
        '
        'descripcion
        '
        Me.descripcion.Width = 0
        '
        'etiquetas
        '
        Me.etiquetas.Width = 0
        '
        'meta_titulo
        '
        Me.meta_titulo.Width = 0
        '
        'meta_descripcion
        '
        Me.meta_descripcion.Width = 0
        '
        'fotos
        '
        Me.fotos.Width = 0
        '
        'GradoNicotina
        '
        Me.GradoNicotina.Text = "Grado nicotina"
        Me.GradoNicotina.Width = 0
        '
        'PGVG
        '
        Me.PGVG.Text = "PG/VG"
        Me.PGVG.Width = 0
        '
        'Tamanyo
        '
        Me.Tamanyo.Text = "Tamaño"
        Me.Tamanyo.Width = 0
        '
        'Sabor
        '
        Me.Sabor.Text = "Sabor"
        Me.Sabor.Width = 120
        '
        'Marca
        '
        Me.Marca.Text = "Marca"
        Me.Marca.Width = 120
        '
        'TextBoxExt_00
        '
        Me.TextBoxExt_00.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_00.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_00.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_00.Location = New System.Drawing.Point(84, 127)
        Me.TextBoxExt_00.MaxLength = 12
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxExt_00.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 130)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 269
        Me.Label11.Text = "Proveedor"
        '
        'lblNombreProveedor
        '
        Me.lblNombreProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreProveedor.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreProveedor.Location = New System.Drawing.Point(155, 130)
        Me.lblNombreProveedor.Name = "lblNombreProveedor"
        Me.lblNombreProveedor.Size = New System.Drawing.Size(193, 15)
        Me.lblNombreProveedor.TabIndex = 311
        Me.lblNombreProveedor.Text = "..."
        '
        'TextBoxExt_02
        '
        Me.TextBoxExt_02.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_02.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_02.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_02.Location = New System.Drawing.Point(27, 198)
        Me.TextBoxExt_02.MaxLength = 15
        Me.TextBoxExt_02.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_02.Name = "TextBoxExt_02"
        Me.TextBoxExt_02.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxExt_02.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(24, 181)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 313
        Me.Label1.Text = "EAN13"
        '
        'Fecha
        '
        Me.Fecha.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.Fecha.BorderColor = System.Drawing.Color.Empty
        Me.Fecha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.Fecha.Calendar.AllowMultipleSelection = False
        Me.Fecha.Calendar.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.Fecha.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Fecha.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fecha.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fecha.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fecha.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Fecha.Calendar.HeaderEndColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Fecha.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Fecha.Calendar.HeaderHeight = 20
        Me.Fecha.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Fecha.Calendar.HeadForeColor = System.Drawing.SystemColors.ControlText
        Me.Fecha.Calendar.HeadGradient = True
        Me.Fecha.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.Name = "monthCalendar"
        Me.Fecha.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.Fecha.Calendar.SelectedDates = New Date(-1) {}
        Me.Fecha.Calendar.Size = New System.Drawing.Size(0, 174)
        Me.Fecha.Calendar.SizeToFit = True
        Me.Fecha.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.Fecha.Calendar.TabIndex = 0
        Me.Fecha.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Fecha.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.Fecha.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.Fecha.Calendar.NoneButton.Location = New System.Drawing.Point(-78, 0)
        Me.Fecha.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Fecha.Calendar.NoneButton.Text = "None"
        Me.Fecha.Calendar.NoneButton.UseVisualStyle = True
        Me.Fecha.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.Fecha.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.TodayButton.Size = New System.Drawing.Size(0, 20)
        Me.Fecha.Calendar.TodayButton.Text = "Today"
        Me.Fecha.Calendar.TodayButton.UseVisualStyle = True
        Me.Fecha.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fecha.CalendarForeColor = System.Drawing.SystemColors.ControlText
        Me.Fecha.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Fecha.CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
        Me.Fecha.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.Fecha.DigitYear = 2000
        Me.Fecha.DropDownImage = Nothing
        Me.Fecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Fecha.Location = New System.Drawing.Point(649, 128)
        Me.Fecha.MinValue = New Date(CType(0, Long))
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ShowCheckBox = False
        Me.Fecha.Size = New System.Drawing.Size(93, 20)
        Me.Fecha.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.Fecha.TabIndex = 2
        Me.Fecha.Value = New Date(2012, 8, 21, 9, 51, 28, 94)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(555, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 317
        Me.Label2.Text = "Fecha albarán"
        '
        'CurrencyTextBox_04
        '
        Me.CurrencyTextBox_04.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_04.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_04.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_04.CurrencyDecimalDigits = 0
        Me.CurrencyTextBox_04.CurrencySymbol = ""
        Me.CurrencyTextBox_04.DecimalValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CurrencyTextBox_04.Location = New System.Drawing.Point(919, 198)
        Me.CurrencyTextBox_04.Name = "CurrencyTextBox_04"
        Me.CurrencyTextBox_04.NullString = ""
        Me.CurrencyTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Cancel
        Me.CurrencyTextBox_04.Size = New System.Drawing.Size(91, 20)
        Me.CurrencyTextBox_04.TabIndex = 13
        Me.CurrencyTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(952, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 320
        Me.Label4.Text = "Cantidad"
        '
        'TextBoxExt_01
        '
        Me.TextBoxExt_01.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_01.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_01.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_01.Location = New System.Drawing.Point(411, 128)
        Me.TextBoxExt_01.MaxLength = 50
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxExt_01.TabIndex = 1
        '
        'BorderLayout1
        '
        Me.BorderLayout1.HGap = 0
        Me.BorderLayout1.VGap = 0
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1018, 671)
        Me.ShapeContainer1.TabIndex = 332
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 502
        Me.LineShape2.X2 = 502
        Me.LineShape2.Y1 = 164
        Me.LineShape2.Y2 = 293
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = -7
        Me.LineShape1.X2 = 1043
        Me.LineShape1.Y1 = 165
        Me.LineShape1.Y2 = 165
        '
        'btnAnyadirLinea
        '
        Me.btnAnyadirLinea.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAnyadirLinea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnyadirLinea.ForeColor = System.Drawing.Color.Navy
        Me.btnAnyadirLinea.Location = New System.Drawing.Point(919, 243)
        Me.btnAnyadirLinea.Name = "btnAnyadirLinea"
        Me.btnAnyadirLinea.Size = New System.Drawing.Size(91, 25)
        Me.btnAnyadirLinea.TabIndex = 14
        Me.btnAnyadirLinea.Text = "Aceptar linea"
        Me.btnAnyadirLinea.UseVisualStyle = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(337, 182)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 355
        Me.Label16.Text = "Coste"
        '
        'CurrencyTextBox_02
        '
        Me.CurrencyTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_02.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_02.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_02.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_02.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.Location = New System.Drawing.Point(284, 198)
        Me.CurrencyTextBox_02.Name = "CurrencyTextBox_02"
        Me.CurrencyTextBox_02.NullString = ""
        Me.CurrencyTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Cancel
        Me.CurrencyTextBox_02.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_02.TabIndex = 7
        Me.CurrencyTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_02.ZeroColor = System.Drawing.Color.Navy
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(455, 182)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 357
        Me.Label17.Text = "PVP"
        '
        'CurrencyTextBox_03
        '
        Me.CurrencyTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_03.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_03.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_03.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_03.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.Location = New System.Drawing.Point(391, 198)
        Me.CurrencyTextBox_03.Name = "CurrencyTextBox_03"
        Me.CurrencyTextBox_03.NullString = ""
        Me.CurrencyTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Cancel
        Me.CurrencyTextBox_03.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_03.TabIndex = 8
        Me.CurrencyTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_03.ZeroColor = System.Drawing.Color.Navy
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(354, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 362
        Me.Label3.Text = "Albarán"
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(757, 127)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(223, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbTiendas.TabIndex = 3
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007Toolbar
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(986, 127)
        Me.btnVerTienda.Name = "btnVerTienda"
        Me.btnVerTienda.Size = New System.Drawing.Size(24, 21)
        Me.btnVerTienda.TabIndex = 364
        Me.btnVerTienda.Tag = "Cli"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(151, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 366
        Me.Label7.Text = "Referencia"
        '
        'TextBoxExt_03
        '
        Me.TextBoxExt_03.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_03.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_03.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_03.Location = New System.Drawing.Point(154, 198)
        Me.TextBoxExt_03.MaxLength = 15
        Me.TextBoxExt_03.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_03.Name = "TextBoxExt_03"
        Me.TextBoxExt_03.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxExt_03.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(24, 229)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 368
        Me.Label8.Text = "Nombre"
        '
        'TextBoxExt_04
        '
        Me.TextBoxExt_04.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_04.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_04.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_04.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_04.Location = New System.Drawing.Point(27, 248)
        Me.TextBoxExt_04.MaxLength = 100
        Me.TextBoxExt_04.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_04.Name = "TextBoxExt_04"
        Me.TextBoxExt_04.Size = New System.Drawing.Size(229, 20)
        Me.TextBoxExt_04.TabIndex = 6
        '
        'cbCategoria
        '
        Me.cbCategoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCategoria.Location = New System.Drawing.Point(525, 247)
        Me.cbCategoria.Name = "cbCategoria"
        Me.cbCategoria.Size = New System.Drawing.Size(347, 21)
        Me.cbCategoria.Sorted = True
        Me.cbCategoria.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbCategoria.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(522, 229)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 370
        Me.Label5.Text = "Categoría"
        '
        'cbColor
        '
        Me.cbColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbColor.Location = New System.Drawing.Point(525, 197)
        Me.cbColor.Name = "cbColor"
        Me.cbColor.Size = New System.Drawing.Size(172, 21)
        Me.cbColor.Sorted = True
        Me.cbColor.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbColor.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(522, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 372
        Me.Label6.Text = "Color"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(724, 181)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 374
        Me.Label13.Text = "Talla"
        '
        'cbTalla
        '
        Me.cbTalla.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTalla.Location = New System.Drawing.Point(727, 197)
        Me.cbTalla.Name = "cbTalla"
        Me.cbTalla.Size = New System.Drawing.Size(145, 21)
        Me.cbTalla.Sorted = True
        Me.cbTalla.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbTalla.TabIndex = 11
        '
        'cbTipoIVA
        '
        Me.cbTipoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTipoIVA.Location = New System.Drawing.Point(284, 247)
        Me.cbTipoIVA.Name = "cbTipoIVA"
        Me.cbTipoIVA.Size = New System.Drawing.Size(200, 21)
        Me.cbTipoIVA.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbTipoIVA.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(417, 229)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 376
        Me.Label14.Text = "Impuestos"
        '
        'Timer1
        '
        Me.Timer1.Interval = 2
        '
        'btnVerAlbaran
        '
        Me.btnVerAlbaran.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007Toolbar
        Me.btnVerAlbaran.Image = CType(resources.GetObject("btnVerAlbaran.Image"), System.Drawing.Image)
        Me.btnVerAlbaran.Location = New System.Drawing.Point(514, 127)
        Me.btnVerAlbaran.Name = "btnVerAlbaran"
        Me.btnVerAlbaran.Size = New System.Drawing.Size(24, 21)
        Me.btnVerAlbaran.TabIndex = 377
        Me.btnVerAlbaran.Tag = "Cli"
        '
        'rdCrear
        '
        Me.rdCrear.AutoSize = True
        Me.rdCrear.BackColor = System.Drawing.Color.Transparent
        Me.rdCrear.Location = New System.Drawing.Point(12, 581)
        Me.rdCrear.Name = "rdCrear"
        Me.rdCrear.Size = New System.Drawing.Size(100, 17)
        Me.rdCrear.TabIndex = 378
        Me.rdCrear.Text = "Crear productos"
        Me.rdCrear.UseVisualStyleBackColor = False
        Me.rdCrear.Visible = False
        '
        'rdCrearTienda
        '
        Me.rdCrearTienda.AutoSize = True
        Me.rdCrearTienda.BackColor = System.Drawing.Color.Transparent
        Me.rdCrearTienda.Checked = True
        Me.rdCrearTienda.Location = New System.Drawing.Point(12, 604)
        Me.rdCrearTienda.Name = "rdCrearTienda"
        Me.rdCrearTienda.Size = New System.Drawing.Size(197, 17)
        Me.rdCrearTienda.TabIndex = 379
        Me.rdCrearTienda.TabStop = True
        Me.rdCrearTienda.Text = "Crear productos y preparar en tienda"
        Me.rdCrearTienda.UseVisualStyleBackColor = False
        Me.rdCrearTienda.Visible = False
        '
        'btnAplicar
        '
        Me.btnAplicar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicar.ForeColor = System.Drawing.Color.Black
        Me.btnAplicar.Location = New System.Drawing.Point(781, 596)
        Me.btnAplicar.Name = "btnAplicar"
        Me.btnAplicar.Size = New System.Drawing.Size(233, 25)
        Me.btnAplicar.TabIndex = 380
        Me.btnAplicar.Text = "Crear productos y preparar en tienda"
        Me.btnAplicar.UseVisualStyle = True
        '
        'lblProgreso
        '
        Me.lblProgreso.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgreso.ForeColor = System.Drawing.Color.Black
        Me.lblProgreso.Location = New System.Drawing.Point(281, 596)
        Me.lblProgreso.Name = "lblProgreso"
        Me.lblProgreso.Size = New System.Drawing.Size(476, 25)
        Me.lblProgreso.TabIndex = 381
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightGray
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportacionesDigitalesToolStripMenuItem, Me.NuevoMenuItem1, Me.btnOtroIgual, Me.ProveedoresToolStripMenuItem, Me.BorrarMenuItem1, Me.BorrarTodosStripMenuItem1, Me.SalirToolStripMenuItem, Me.ArchivoToolStripMenuItem, Me.EditarToolStripMenuItem, Me.HerramientasToolStripMenuItem, Me.AyudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1018, 24)
        Me.MenuStrip1.TabIndex = 382
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ImportacionesDigitalesToolStripMenuItem
        '
        Me.ImportacionesDigitalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportacionesExcelToolStripMenuItem, Me.ImportaciónAddictedToolStripMenuItem, Me.ImportaciónAdidasToolStripMenuItem, Me.ImportaciónAsicsToolStripMenuItem, Me.ImportaciónBabyTousToolStripMenuItem, Me.ImportaciónBoboliToolStripMenuItem, Me.ImportaciónCóndorToolStripMenuItem, Me.ImportaciónConverseToolStripMenuItem, Me.ImportaciónCreniToolStripMenuItem, Me.ImportaciónDesigualToolStripMenuItem, Me.ImportaciónDolcePetitToolStripMenuItem, Me.ImportaciónDolcePetitconPVPToolStripMenuItem, Me.ImportaciónESCollectionToolStripMenuItem, Me.ImportaciónSpiritToolStripMenuItem, Me.ImportaciónIpanemaToolStripMenuItem, Me.ImportaciónJohnSmithToolStripMenuItem, Me.ImportaciónJomaToolStripMenuItem, Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem, Me.ImportaciónLeCoqSportifToolStripMenuItem, Me.ImportaciónMayoralToolStripMenuItem, Me.ImportacionMayoralMuchos, Me.ImportaciónMdMToolStripMenuItem, Me.ImportaciónMirandaToolStripMenuItem, Me.ImportaciónNafNafToolStripMenuItem, Me.ImportaciónNikeToolStripMenuItem, Me.ImportaciónPepeJeansToolStripMenuItem, Me.ImportaciónPumaToolStripMenuItem, Me.ImportaciónSeibeToolStripMenuItem, Me.ImportaciónSpagnoloToolStripMenuItem, Me.ImportaciónTiffosiToolStripMenuItem, Me.ImportaciónTommyHilfigerToolStripMenuItem, Me.ImportaciónTuModaKidsToolStripMenuItem, Me.ImportaciónTucTucToolStripMenuItem, Me.ImportaciónTuttoPiccoloToolStripMenuItem})
        Me.ImportacionesDigitalesToolStripMenuItem.Image = CType(resources.GetObject("ImportacionesDigitalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportacionesDigitalesToolStripMenuItem.Name = "ImportacionesDigitalesToolStripMenuItem"
        Me.ImportacionesDigitalesToolStripMenuItem.Size = New System.Drawing.Size(158, 20)
        Me.ImportacionesDigitalesToolStripMenuItem.Text = "Importaciones digitales"
        '
        'ImportacionesExcelToolStripMenuItem
        '
        Me.ImportacionesExcelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaciónExcelToolStripMenuItem, Me.ImportaciónExcelconProveedoresToolStripMenuItem, Me.ImportaciónExcelWelneLiaToolStripMenuItem, Me.ImportaciónExcelPrestashopToolStripMenuItem1, Me.ImportaciónExcelVeldevikToolStripMenuItem, Me.ImportaciónProductosMelybeaToolStripMenuItem, Me.VaciarLíneasEnBlancoToolStripMenuItem, Me.ActualizarPVPYCosteToolStripMenuItem, Me.ActualizarProveedoresToolStripMenuItem, Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem, Me.ActualizaciónDenierToolStripMenuItem, Me.ActualizarStockDesdeReferenciaToolStripMenuItem})
        Me.ImportacionesExcelToolStripMenuItem.Image = CType(resources.GetObject("ImportacionesExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportacionesExcelToolStripMenuItem.Name = "ImportacionesExcelToolStripMenuItem"
        Me.ImportacionesExcelToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportacionesExcelToolStripMenuItem.Text = "Importaciones Excel"
        '
        'ImportaciónExcelToolStripMenuItem
        '
        Me.ImportaciónExcelToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónExcelToolStripMenuItem.Name = "ImportaciónExcelToolStripMenuItem"
        Me.ImportaciónExcelToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónExcelToolStripMenuItem.Text = "Importación Excel"
        '
        'ImportaciónExcelconProveedoresToolStripMenuItem
        '
        Me.ImportaciónExcelconProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónExcelconProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónExcelconProveedoresToolStripMenuItem.Name = "ImportaciónExcelconProveedoresToolStripMenuItem"
        Me.ImportaciónExcelconProveedoresToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónExcelconProveedoresToolStripMenuItem.Text = "Importación Excel (con proveedores)"
        '
        'ImportaciónExcelWelneLiaToolStripMenuItem
        '
        Me.ImportaciónExcelWelneLiaToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónExcelWelneLiaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónExcelWelneLiaToolStripMenuItem.Name = "ImportaciónExcelWelneLiaToolStripMenuItem"
        Me.ImportaciónExcelWelneLiaToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónExcelWelneLiaToolStripMenuItem.Text = "Importación Excel WelneLia"
        '
        'ImportaciónExcelPrestashopToolStripMenuItem1
        '
        Me.ImportaciónExcelPrestashopToolStripMenuItem1.Name = "ImportaciónExcelPrestashopToolStripMenuItem1"
        Me.ImportaciónExcelPrestashopToolStripMenuItem1.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónExcelPrestashopToolStripMenuItem1.Text = "Importación Excel Prestashop"
        Me.ImportaciónExcelPrestashopToolStripMenuItem1.Visible = False
        '
        'ImportaciónExcelVeldevikToolStripMenuItem
        '
        Me.ImportaciónExcelVeldevikToolStripMenuItem.Name = "ImportaciónExcelVeldevikToolStripMenuItem"
        Me.ImportaciónExcelVeldevikToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónExcelVeldevikToolStripMenuItem.Text = "Importación Excel Veldevik"
        Me.ImportaciónExcelVeldevikToolStripMenuItem.Visible = False
        '
        'ImportaciónProductosMelybeaToolStripMenuItem
        '
        Me.ImportaciónProductosMelybeaToolStripMenuItem.Name = "ImportaciónProductosMelybeaToolStripMenuItem"
        Me.ImportaciónProductosMelybeaToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ImportaciónProductosMelybeaToolStripMenuItem.Text = "Importación productos melybea"
        Me.ImportaciónProductosMelybeaToolStripMenuItem.Visible = False
        '
        'VaciarLíneasEnBlancoToolStripMenuItem
        '
        Me.VaciarLíneasEnBlancoToolStripMenuItem.Name = "VaciarLíneasEnBlancoToolStripMenuItem"
        Me.VaciarLíneasEnBlancoToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.VaciarLíneasEnBlancoToolStripMenuItem.Text = "Vaciar líneas en blanco"
        Me.VaciarLíneasEnBlancoToolStripMenuItem.Visible = False
        '
        'ActualizarPVPYCosteToolStripMenuItem
        '
        Me.ActualizarPVPYCosteToolStripMenuItem.Image = CType(resources.GetObject("ActualizarPVPYCosteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarPVPYCosteToolStripMenuItem.Name = "ActualizarPVPYCosteToolStripMenuItem"
        Me.ActualizarPVPYCosteToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ActualizarPVPYCosteToolStripMenuItem.Text = "Actualizar PVP y Coste"
        '
        'ActualizarProveedoresToolStripMenuItem
        '
        Me.ActualizarProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ActualizarProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarProveedoresToolStripMenuItem.Name = "ActualizarProveedoresToolStripMenuItem"
        Me.ActualizarProveedoresToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ActualizarProveedoresToolStripMenuItem.Text = "Actualizar Proveedores"
        '
        'ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem
        '
        Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Image = CType(resources.GetObject("ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Name = "ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem"
        Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem.Text = "Actualizar datos de producto desde EAN13"
        '
        'ActualizaciónDenierToolStripMenuItem
        '
        Me.ActualizaciónDenierToolStripMenuItem.Name = "ActualizaciónDenierToolStripMenuItem"
        Me.ActualizaciónDenierToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ActualizaciónDenierToolStripMenuItem.Text = "Actualización Denier"
        Me.ActualizaciónDenierToolStripMenuItem.Visible = False
        '
        'ActualizarStockDesdeReferenciaToolStripMenuItem
        '
        Me.ActualizarStockDesdeReferenciaToolStripMenuItem.Image = CType(resources.GetObject("ActualizarStockDesdeReferenciaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarStockDesdeReferenciaToolStripMenuItem.Name = "ActualizarStockDesdeReferenciaToolStripMenuItem"
        Me.ActualizarStockDesdeReferenciaToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
        Me.ActualizarStockDesdeReferenciaToolStripMenuItem.Text = "Actualizar stock desde Referencia"
        '
        'ImportaciónAddictedToolStripMenuItem
        '
        Me.ImportaciónAddictedToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónAddictedToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónAddictedToolStripMenuItem.Name = "ImportaciónAddictedToolStripMenuItem"
        Me.ImportaciónAddictedToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónAddictedToolStripMenuItem.Text = "Importación Addicted"
        '
        'ImportaciónAdidasToolStripMenuItem
        '
        Me.ImportaciónAdidasToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónAdidasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónAdidasToolStripMenuItem.Name = "ImportaciónAdidasToolStripMenuItem"
        Me.ImportaciónAdidasToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónAdidasToolStripMenuItem.Text = "Importación Adidas"
        '
        'ImportaciónAsicsToolStripMenuItem
        '
        Me.ImportaciónAsicsToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónAsicsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónAsicsToolStripMenuItem.Name = "ImportaciónAsicsToolStripMenuItem"
        Me.ImportaciónAsicsToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónAsicsToolStripMenuItem.Text = "Importación Asics"
        '
        'ImportaciónBabyTousToolStripMenuItem
        '
        Me.ImportaciónBabyTousToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónBabyTousToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónBabyTousToolStripMenuItem.Name = "ImportaciónBabyTousToolStripMenuItem"
        Me.ImportaciónBabyTousToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónBabyTousToolStripMenuItem.Text = "Importación Baby Tous"
        '
        'ImportaciónBoboliToolStripMenuItem
        '
        Me.ImportaciónBoboliToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónBoboliToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónBoboliToolStripMenuItem.Name = "ImportaciónBoboliToolStripMenuItem"
        Me.ImportaciónBoboliToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónBoboliToolStripMenuItem.Text = "Importación Boboli"
        '
        'ImportaciónCóndorToolStripMenuItem
        '
        Me.ImportaciónCóndorToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónCóndorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónCóndorToolStripMenuItem.Name = "ImportaciónCóndorToolStripMenuItem"
        Me.ImportaciónCóndorToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónCóndorToolStripMenuItem.Text = "Importación Cóndor"
        '
        'ImportaciónConverseToolStripMenuItem
        '
        Me.ImportaciónConverseToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónConverseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónConverseToolStripMenuItem.Name = "ImportaciónConverseToolStripMenuItem"
        Me.ImportaciónConverseToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónConverseToolStripMenuItem.Text = "Importación Converse"
        '
        'ImportaciónCreniToolStripMenuItem
        '
        Me.ImportaciónCreniToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónCreniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónCreniToolStripMenuItem.Name = "ImportaciónCreniToolStripMenuItem"
        Me.ImportaciónCreniToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónCreniToolStripMenuItem.Text = "Importación Creni"
        '
        'ImportaciónDesigualToolStripMenuItem
        '
        Me.ImportaciónDesigualToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDesigualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDesigualToolStripMenuItem.Name = "ImportaciónDesigualToolStripMenuItem"
        Me.ImportaciónDesigualToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónDesigualToolStripMenuItem.Text = "Importación Desigual"
        '
        'ImportaciónDolcePetitToolStripMenuItem
        '
        Me.ImportaciónDolcePetitToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDolcePetitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDolcePetitToolStripMenuItem.Name = "ImportaciónDolcePetitToolStripMenuItem"
        Me.ImportaciónDolcePetitToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónDolcePetitToolStripMenuItem.Text = "Importación Dolce Petit"
        '
        'ImportaciónDolcePetitconPVPToolStripMenuItem
        '
        Me.ImportaciónDolcePetitconPVPToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDolcePetitconPVPToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDolcePetitconPVPToolStripMenuItem.Name = "ImportaciónDolcePetitconPVPToolStripMenuItem"
        Me.ImportaciónDolcePetitconPVPToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónDolcePetitconPVPToolStripMenuItem.Text = "Importación Dolce Petit (con PVP)"
        '
        'ImportaciónESCollectionToolStripMenuItem
        '
        Me.ImportaciónESCollectionToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónESCollectionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónESCollectionToolStripMenuItem.Name = "ImportaciónESCollectionToolStripMenuItem"
        Me.ImportaciónESCollectionToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónESCollectionToolStripMenuItem.Text = "Importación ES Collection"
        '
        'ImportaciónSpiritToolStripMenuItem
        '
        Me.ImportaciónSpiritToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónSpiritToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónSpiritToolStripMenuItem.Name = "ImportaciónSpiritToolStripMenuItem"
        Me.ImportaciónSpiritToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónSpiritToolStripMenuItem.Text = "Importación Espirit"
        '
        'ImportaciónIpanemaToolStripMenuItem
        '
        Me.ImportaciónIpanemaToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónIpanemaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónIpanemaToolStripMenuItem.Name = "ImportaciónIpanemaToolStripMenuItem"
        Me.ImportaciónIpanemaToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónIpanemaToolStripMenuItem.Text = "Importación Ipanema"
        '
        'ImportaciónJohnSmithToolStripMenuItem
        '
        Me.ImportaciónJohnSmithToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónJohnSmithToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónJohnSmithToolStripMenuItem.Name = "ImportaciónJohnSmithToolStripMenuItem"
        Me.ImportaciónJohnSmithToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónJohnSmithToolStripMenuItem.Text = "Importación John Smith"
        '
        'ImportaciónJomaToolStripMenuItem
        '
        Me.ImportaciónJomaToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónJomaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónJomaToolStripMenuItem.Name = "ImportaciónJomaToolStripMenuItem"
        Me.ImportaciónJomaToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónJomaToolStripMenuItem.Text = "Importación Joma"
        '
        'ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem
        '
        Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Name = "ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem"
        Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem.Text = "Importación Juana La Loca And The Victorians"
        '
        'ImportaciónLeCoqSportifToolStripMenuItem
        '
        Me.ImportaciónLeCoqSportifToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónLeCoqSportifToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónLeCoqSportifToolStripMenuItem.Name = "ImportaciónLeCoqSportifToolStripMenuItem"
        Me.ImportaciónLeCoqSportifToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónLeCoqSportifToolStripMenuItem.Text = "Importación Le Coq Sportif"
        '
        'ImportaciónMayoralToolStripMenuItem
        '
        Me.ImportaciónMayoralToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónMayoralToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónMayoralToolStripMenuItem.Name = "ImportaciónMayoralToolStripMenuItem"
        Me.ImportaciónMayoralToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónMayoralToolStripMenuItem.Text = "Importación Mayoral"
        '
        'ImportaciónMdMToolStripMenuItem
        '
        Me.ImportaciónMdMToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónMdMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónMdMToolStripMenuItem.Name = "ImportaciónMdMToolStripMenuItem"
        Me.ImportaciónMdMToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónMdMToolStripMenuItem.Text = "Importación Md'M"
        '
        'ImportaciónMirandaToolStripMenuItem
        '
        Me.ImportaciónMirandaToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónMirandaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónMirandaToolStripMenuItem.Name = "ImportaciónMirandaToolStripMenuItem"
        Me.ImportaciónMirandaToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónMirandaToolStripMenuItem.Text = "Importación Miranda"
        '
        'ImportaciónNafNafToolStripMenuItem
        '
        Me.ImportaciónNafNafToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónNafNafToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónNafNafToolStripMenuItem.Name = "ImportaciónNafNafToolStripMenuItem"
        Me.ImportaciónNafNafToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónNafNafToolStripMenuItem.Text = "Importación Naf Naf"
        '
        'ImportaciónNikeToolStripMenuItem
        '
        Me.ImportaciónNikeToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónNikeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónNikeToolStripMenuItem.Name = "ImportaciónNikeToolStripMenuItem"
        Me.ImportaciónNikeToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónNikeToolStripMenuItem.Text = "Importación Nike"
        '
        'ImportaciónPepeJeansToolStripMenuItem
        '
        Me.ImportaciónPepeJeansToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónPepeJeansToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónPepeJeansToolStripMenuItem.Name = "ImportaciónPepeJeansToolStripMenuItem"
        Me.ImportaciónPepeJeansToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónPepeJeansToolStripMenuItem.Text = "Importación Pepe Jeans"
        '
        'ImportaciónPumaToolStripMenuItem
        '
        Me.ImportaciónPumaToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónPumaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónPumaToolStripMenuItem.Name = "ImportaciónPumaToolStripMenuItem"
        Me.ImportaciónPumaToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónPumaToolStripMenuItem.Text = "Importación Puma"
        '
        'ImportaciónSeibeToolStripMenuItem
        '
        Me.ImportaciónSeibeToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónSeibeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónSeibeToolStripMenuItem.Name = "ImportaciónSeibeToolStripMenuItem"
        Me.ImportaciónSeibeToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónSeibeToolStripMenuItem.Text = "Importación Seibe"
        '
        'ImportaciónSpagnoloToolStripMenuItem
        '
        Me.ImportaciónSpagnoloToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónSpagnoloToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónSpagnoloToolStripMenuItem.Name = "ImportaciónSpagnoloToolStripMenuItem"
        Me.ImportaciónSpagnoloToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónSpagnoloToolStripMenuItem.Text = "Importación Spagnolo"
        '
        'ImportaciónTiffosiToolStripMenuItem
        '
        Me.ImportaciónTiffosiToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónTiffosiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónTiffosiToolStripMenuItem.Name = "ImportaciónTiffosiToolStripMenuItem"
        Me.ImportaciónTiffosiToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónTiffosiToolStripMenuItem.Text = "Importación Tiffosi"
        '
        'ImportaciónTommyHilfigerToolStripMenuItem
        '
        Me.ImportaciónTommyHilfigerToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónTommyHilfigerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónTommyHilfigerToolStripMenuItem.Name = "ImportaciónTommyHilfigerToolStripMenuItem"
        Me.ImportaciónTommyHilfigerToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónTommyHilfigerToolStripMenuItem.Text = "Importación Tommy Hilfiger"
        '
        'ImportaciónTuModaKidsToolStripMenuItem
        '
        Me.ImportaciónTuModaKidsToolStripMenuItem.Image = My.Resources.Resources.LABEL01G
        Me.ImportaciónTuModaKidsToolStripMenuItem.Name = "ImportaciónTuModaKidsToolStripMenuItem"
        Me.ImportaciónTuModaKidsToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónTuModaKidsToolStripMenuItem.Text = "Importación Tu Moda Kids"
        '
        'ImportaciónTucTucToolStripMenuItem
        '
        Me.ImportaciónTucTucToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónTucTucToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónTucTucToolStripMenuItem.Name = "ImportaciónTucTucToolStripMenuItem"
        Me.ImportaciónTucTucToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónTucTucToolStripMenuItem.Text = "Importación Tuc Tuc"
        '
        'ImportaciónTuttoPiccoloToolStripMenuItem
        '
        Me.ImportaciónTuttoPiccoloToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónTuttoPiccoloToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónTuttoPiccoloToolStripMenuItem.Name = "ImportaciónTuttoPiccoloToolStripMenuItem"
        Me.ImportaciónTuttoPiccoloToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportaciónTuttoPiccoloToolStripMenuItem.Text = "Importación Tutto Piccolo"
        '
        'NuevoMenuItem1
        '
        Me.NuevoMenuItem1.Image = My.Resources.Resources.LABEL01G
        Me.NuevoMenuItem1.Name = "NuevoMenuItem1"
        Me.NuevoMenuItem1.Size = New System.Drawing.Size(70, 20)
        Me.NuevoMenuItem1.Text = "Nuevo"
        '
        'btnOtroIgual
        '
        Me.btnOtroIgual.Image = CType(resources.GetObject("btnOtroIgual.Image"), System.Drawing.Image)
        Me.btnOtroIgual.Name = "btnOtroIgual"
        Me.btnOtroIgual.Size = New System.Drawing.Size(88, 20)
        Me.btnOtroIgual.Text = "Otro igual"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.ProveedoresToolStripMenuItem.Text = "Proveedores"
        '
        'BorrarMenuItem1
        '
        Me.BorrarMenuItem1.Image = CType(resources.GetObject("BorrarMenuItem1.Image"), System.Drawing.Image)
        Me.BorrarMenuItem1.Name = "BorrarMenuItem1"
        Me.BorrarMenuItem1.Size = New System.Drawing.Size(109, 20)
        Me.BorrarMenuItem1.Text = "Borrar albarán"
        '
        'BorrarTodosStripMenuItem1
        '
        Me.BorrarTodosStripMenuItem1.Image = CType(resources.GetObject("BorrarTodosStripMenuItem1.Image"), System.Drawing.Image)
        Me.BorrarTodosStripMenuItem1.Name = "BorrarTodosStripMenuItem1"
        Me.BorrarTodosStripMenuItem1.Size = New System.Drawing.Size(165, 20)
        Me.BorrarTodosStripMenuItem1.Text = "Borrar todos al albaranes"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripMenuItem, Me.AbrirToolStripMenuItem, Me.toolStripSeparator, Me.GuardarToolStripMenuItem, Me.GuardarcomoToolStripMenuItem, Me.toolStripSeparator1, Me.ImprimirToolStripMenuItem, Me.VistapreviadeimpresiónToolStripMenuItem, Me.toolStripSeparator2, Me.SalirToolStripMenuItem1})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'NuevoToolStripMenuItem
        '
        Me.NuevoToolStripMenuItem.Image = CType(resources.GetObject("NuevoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuevoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripMenuItem.Name = "NuevoToolStripMenuItem"
        Me.NuevoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NuevoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.NuevoToolStripMenuItem.Text = "&Nuevo"
        '
        'AbrirToolStripMenuItem
        '
        Me.AbrirToolStripMenuItem.Image = CType(resources.GetObject("AbrirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AbrirToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.AbrirToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.AbrirToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AbrirToolStripMenuItem.Text = "&Abrir"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(203, 6)
        '
        'GuardarToolStripMenuItem
        '
        Me.GuardarToolStripMenuItem.Image = CType(resources.GetObject("GuardarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GuardarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripMenuItem.Name = "GuardarToolStripMenuItem"
        Me.GuardarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.GuardarToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.GuardarToolStripMenuItem.Text = "&Guardar"
        '
        'GuardarcomoToolStripMenuItem
        '
        Me.GuardarcomoToolStripMenuItem.Name = "GuardarcomoToolStripMenuItem"
        Me.GuardarcomoToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.GuardarcomoToolStripMenuItem.Text = "G&uardar como"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(203, 6)
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.Image = CType(resources.GetObject("ImprimirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImprimirToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ImprimirToolStripMenuItem.Text = "&Imprimir"
        '
        'VistapreviadeimpresiónToolStripMenuItem
        '
        Me.VistapreviadeimpresiónToolStripMenuItem.Image = CType(resources.GetObject("VistapreviadeimpresiónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VistapreviadeimpresiónToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VistapreviadeimpresiónToolStripMenuItem.Name = "VistapreviadeimpresiónToolStripMenuItem"
        Me.VistapreviadeimpresiónToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.VistapreviadeimpresiónToolStripMenuItem.Text = "&Vista previa de impresión"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(203, 6)
        '
        'SalirToolStripMenuItem1
        '
        Me.SalirToolStripMenuItem1.Name = "SalirToolStripMenuItem1"
        Me.SalirToolStripMenuItem1.Size = New System.Drawing.Size(206, 22)
        Me.SalirToolStripMenuItem1.Text = "&Salir"
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeshacerToolStripMenuItem, Me.RehacerToolStripMenuItem, Me.toolStripSeparator3, Me.CortarToolStripMenuItem, Me.CopiarToolStripMenuItem, Me.PegarToolStripMenuItem, Me.toolStripSeparator4, Me.SeleccionartodoToolStripMenuItem})
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.EditarToolStripMenuItem.Text = "&Editar"
        '
        'DeshacerToolStripMenuItem
        '
        Me.DeshacerToolStripMenuItem.Name = "DeshacerToolStripMenuItem"
        Me.DeshacerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.DeshacerToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DeshacerToolStripMenuItem.Text = "&Deshacer"
        '
        'RehacerToolStripMenuItem
        '
        Me.RehacerToolStripMenuItem.Name = "RehacerToolStripMenuItem"
        Me.RehacerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RehacerToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RehacerToolStripMenuItem.Text = "&Rehacer"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(160, 6)
        '
        'CortarToolStripMenuItem
        '
        Me.CortarToolStripMenuItem.Image = CType(resources.GetObject("CortarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CortarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripMenuItem.Name = "CortarToolStripMenuItem"
        Me.CortarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CortarToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.CortarToolStripMenuItem.Text = "Cor&tar"
        '
        'CopiarToolStripMenuItem
        '
        Me.CopiarToolStripMenuItem.Image = CType(resources.GetObject("CopiarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopiarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopiarToolStripMenuItem.Name = "CopiarToolStripMenuItem"
        Me.CopiarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopiarToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.CopiarToolStripMenuItem.Text = "&Copiar"
        '
        'PegarToolStripMenuItem
        '
        Me.PegarToolStripMenuItem.Image = CType(resources.GetObject("PegarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PegarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PegarToolStripMenuItem.Name = "PegarToolStripMenuItem"
        Me.PegarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PegarToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PegarToolStripMenuItem.Text = "&Pegar"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(160, 6)
        '
        'SeleccionartodoToolStripMenuItem
        '
        Me.SeleccionartodoToolStripMenuItem.Name = "SeleccionartodoToolStripMenuItem"
        Me.SeleccionartodoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SeleccionartodoToolStripMenuItem.Text = "&Seleccionar todo"
        '
        'HerramientasToolStripMenuItem
        '
        Me.HerramientasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PersonalizarToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.HerramientasToolStripMenuItem.Name = "HerramientasToolStripMenuItem"
        Me.HerramientasToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.HerramientasToolStripMenuItem.Text = "&Herramientas"
        '
        'PersonalizarToolStripMenuItem
        '
        Me.PersonalizarToolStripMenuItem.Name = "PersonalizarToolStripMenuItem"
        Me.PersonalizarToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.PersonalizarToolStripMenuItem.Text = "&Personalizar"
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.OpcionesToolStripMenuItem.Text = "&Opciones"
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContenidoToolStripMenuItem, Me.ÍndiceToolStripMenuItem, Me.BuscarToolStripMenuItem, Me.toolStripSeparator5, Me.AcercadeToolStripMenuItem})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.AyudaToolStripMenuItem.Text = "Ay&uda"
        '
        'ContenidoToolStripMenuItem
        '
        Me.ContenidoToolStripMenuItem.Name = "ContenidoToolStripMenuItem"
        Me.ContenidoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.ContenidoToolStripMenuItem.Text = "&Contenido"
        '
        'ÍndiceToolStripMenuItem
        '
        Me.ÍndiceToolStripMenuItem.Name = "ÍndiceToolStripMenuItem"
        Me.ÍndiceToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.ÍndiceToolStripMenuItem.Text = "Índic&e"
        '
        'BuscarToolStripMenuItem
        '
        Me.BuscarToolStripMenuItem.Name = "BuscarToolStripMenuItem"
        Me.BuscarToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.BuscarToolStripMenuItem.Text = "&Buscar"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(132, 6)
        '
        'AcercadeToolStripMenuItem
        '
        Me.AcercadeToolStripMenuItem.Name = "AcercadeToolStripMenuItem"
        Me.AcercadeToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AcercadeToolStripMenuItem.Text = "&Acerca de..."
        '
        'lblRutaProductos
        '
        Me.lblRutaProductos.BackColor = System.Drawing.Color.Transparent
        Me.lblRutaProductos.Location = New System.Drawing.Point(51, 79)
        Me.lblRutaProductos.Name = "lblRutaProductos"
        Me.lblRutaProductos.Size = New System.Drawing.Size(673, 24)
        Me.lblRutaProductos.TabIndex = 386
        Me.lblRutaProductos.Text = "Seleccione archivo de Productos"
        Me.lblRutaProductos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnProductos
        '
        Me.btnProductos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnProductos.Enabled = False
        Me.btnProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductos.ForeColor = System.Drawing.Color.Black
        Me.btnProductos.Location = New System.Drawing.Point(15, 79)
        Me.btnProductos.Name = "btnProductos"
        Me.btnProductos.Size = New System.Drawing.Size(30, 25)
        Me.btnProductos.TabIndex = 385
        Me.btnProductos.Text = "..."
        Me.btnProductos.UseVisualStyle = True
        '
        'lblRutaPrecios
        '
        Me.lblRutaPrecios.BackColor = System.Drawing.Color.Transparent
        Me.lblRutaPrecios.Location = New System.Drawing.Point(51, 48)
        Me.lblRutaPrecios.Name = "lblRutaPrecios"
        Me.lblRutaPrecios.Size = New System.Drawing.Size(676, 24)
        Me.lblRutaPrecios.TabIndex = 384
        Me.lblRutaPrecios.Text = "Seleccione archivo de Precios"
        Me.lblRutaPrecios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrecios
        '
        Me.btnPrecios.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnPrecios.Enabled = False
        Me.btnPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrecios.ForeColor = System.Drawing.Color.Black
        Me.btnPrecios.Location = New System.Drawing.Point(15, 48)
        Me.btnPrecios.Name = "btnPrecios"
        Me.btnPrecios.Size = New System.Drawing.Size(30, 25)
        Me.btnPrecios.TabIndex = 383
        Me.btnPrecios.Text = "..."
        Me.btnPrecios.UseVisualStyle = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PictureLogos
        '
        Me.PictureLogos.Location = New System.Drawing.Point(940, 51)
        Me.PictureLogos.Name = "PictureLogos"
        Me.PictureLogos.Size = New System.Drawing.Size(70, 70)
        Me.PictureLogos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureLogos.TabIndex = 387
        Me.PictureLogos.TabStop = False
        '
        'btnImportar
        '
        Me.btnImportar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnImportar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportar.ForeColor = System.Drawing.Color.Black
        Me.btnImportar.Location = New System.Drawing.Point(816, 51)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(118, 25)
        Me.btnImportar.TabIndex = 388
        Me.btnImportar.Text = "Importar albarán"
        Me.btnImportar.UseVisualStyle = True
        Me.btnImportar.Visible = False
        '
        'cbAlbaranes
        '
        Me.cbAlbaranes.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAlbaranes.Location = New System.Drawing.Point(354, 127)
        Me.cbAlbaranes.Name = "cbAlbaranes"
        Me.cbAlbaranes.Size = New System.Drawing.Size(159, 21)
        Me.cbAlbaranes.Sorted = True
        Me.cbAlbaranes.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbAlbaranes.TabIndex = 389
        Me.cbAlbaranes.Visible = False
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(781, 629)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(233, 30)
        Me.btnDetener.TabIndex = 400
        Me.btnDetener.Text = "Detener la carga !!  (doble clic)"
        Me.btnDetener.UseVisualStyle = True
        '
        'lblTotales
        '
        Me.lblTotales.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotales.ForeColor = System.Drawing.Color.Navy
        Me.lblTotales.Location = New System.Drawing.Point(441, 32)
        Me.lblTotales.Name = "lblTotales"
        Me.lblTotales.Size = New System.Drawing.Size(569, 16)
        Me.lblTotales.TabIndex = 401
        Me.lblTotales.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckPrestashop
        '
        Me.ckPrestashop.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckPrestashop.ForeColor = System.Drawing.Color.Red
        Me.ckPrestashop.Location = New System.Drawing.Point(618, 25)
        Me.ckPrestashop.Name = "ckPrestashop"
        Me.ckPrestashop.Size = New System.Drawing.Size(222, 23)
        Me.ckPrestashop.TabIndex = 402
        Me.ckPrestashop.Text = "Seleccionar productos para Prestashop"
        Me.ckPrestashop.TextContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.ckPrestashop.ThemesEnabled = False
        Me.ckPrestashop.Visible = False
        '
        'ckIntroducirEnTienda
        '
        Me.ckIntroducirEnTienda.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckIntroducirEnTienda.Checked = True
        Me.ckIntroducirEnTienda.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckIntroducirEnTienda.ForeColor = System.Drawing.Color.Navy
        Me.ckIntroducirEnTienda.Location = New System.Drawing.Point(712, 99)
        Me.ckIntroducirEnTienda.Name = "ckIntroducirEnTienda"
        Me.ckIntroducirEnTienda.Size = New System.Drawing.Size(222, 23)
        Me.ckIntroducirEnTienda.TabIndex = 403
        Me.ckIntroducirEnTienda.Text = "Introducir directamente en tienda"
        Me.ckIntroducirEnTienda.TextContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.ckIntroducirEnTienda.ThemesEnabled = False
        Me.ckIntroducirEnTienda.Visible = False
        '
        'ckActualizar
        '
        Me.ckActualizar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckActualizar.Checked = True
        Me.ckActualizar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckActualizar.ForeColor = System.Drawing.Color.Navy
        Me.ckActualizar.Location = New System.Drawing.Point(712, 79)
        Me.ckActualizar.Name = "ckActualizar"
        Me.ckActualizar.Size = New System.Drawing.Size(222, 23)
        Me.ckActualizar.TabIndex = 404
        Me.ckActualizar.Text = "Si existe el ean13, ACTUALIZARLO"
        Me.ckActualizar.TextContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.ckActualizar.ThemesEnabled = False
        Me.ckActualizar.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 65.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(57, 324)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(898, 222)
        Me.Label9.TabIndex = 405
        Me.Label9.Text = "Cargando datos. Espere ..."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonAdv1
        '
        Me.ButtonAdv1.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007Toolbar
        Me.ButtonAdv1.Image = CType(resources.GetObject("ButtonAdv1.Image"), System.Drawing.Image)
        Me.ButtonAdv1.Location = New System.Drawing.Point(105, 174)
        Me.ButtonAdv1.Name = "ButtonAdv1"
        Me.ButtonAdv1.Size = New System.Drawing.Size(24, 21)
        Me.ButtonAdv1.TabIndex = 406
        Me.ButtonAdv1.Tag = "Cli"
        '
        'ImportacionMayoralMuchos
        '
        Me.ImportacionMayoralMuchos.Image = CType(resources.GetObject("ImportacionMayoralMuchos.Image"), System.Drawing.Image)
        Me.ImportacionMayoralMuchos.Name = "ImportacionMayoralMuchos"
        Me.ImportacionMayoralMuchos.Size = New System.Drawing.Size(317, 22)
        Me.ImportacionMayoralMuchos.Text = "Importación Mayoral (varios albaranes)"
        '
        'EntradaAlbaranes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 671)
        Me.Controls.Add(Me.ButtonAdv1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ckActualizar)
        Me.Controls.Add(Me.ckIntroducirEnTienda)
        Me.Controls.Add(Me.btnImportar)
        Me.Controls.Add(Me.ckPrestashop)
        Me.Controls.Add(Me.lblTotales)
        Me.Controls.Add(Me.btnDetener)
        Me.Controls.Add(Me.cbAlbaranes)
        Me.Controls.Add(Me.PictureLogos)
        Me.Controls.Add(Me.lblRutaProductos)
        Me.Controls.Add(Me.btnProductos)
        Me.Controls.Add(Me.lblRutaPrecios)
        Me.Controls.Add(Me.btnPrecios)
        Me.Controls.Add(Me.lblProgreso)
        Me.Controls.Add(Me.btnAplicar)
        Me.Controls.Add(Me.rdCrearTienda)
        Me.Controls.Add(Me.rdCrear)
        Me.Controls.Add(Me.btnVerAlbaran)
        Me.Controls.Add(Me.cbTalla)
        Me.Controls.Add(Me.cbColor)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cbTipoIVA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbCategoria)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxExt_04)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxExt_03)
        Me.Controls.Add(Me.btnVerTienda)
        Me.Controls.Add(Me.cbTiendas)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.CurrencyTextBox_03)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CurrencyTextBox_02)
        Me.Controls.Add(Me.btnAnyadirLinea)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TextBoxExt_01)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CurrencyTextBox_04)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Fecha)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxExt_02)
        Me.Controls.Add(Me.lblNombreProveedor)
        Me.Controls.Add(Me.TextBoxExt_00)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EntradaAlbaranes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrada de albaranes"
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTalla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoIVA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureLogos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPrestashop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckIntroducirEnTienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckActualizar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
