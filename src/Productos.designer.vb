Partial Class Productos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Productos))
        Me.ToolStripEx = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.btnNueva = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplicar = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnEntradaStock = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.BtnSalir = New System.Windows.Forms.ToolStripButton()
        Me.btnIntroducirEnTiendas = New System.Windows.Forms.ToolStripButton()
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.Datos = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TextBoxExt_14 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_01 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_00 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.CurrencyTextBox_04 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.CurrencyTextBox_03 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.CurrencyTextBox_02 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_01 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PercentTextBox_00 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_00 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.cbTipoIVA = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbProveedor = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnBorrarFoto = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnFoto = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Foto = New System.Windows.Forms.PictureBox()
        Me.cbFamilia = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Buscador = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.CodigoBarras = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Descripcion = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_03 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Atributos = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.lblCantidadAttr = New System.Windows.Forms.Label()
        Me.lblnCombi = New System.Windows.Forms.Label()
        Me.lblEan13 = New System.Windows.Forms.Label()
        Me.PanelGenerador = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnCerrarPanelCombinaciones = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnGenerarCombinaciones = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvGenerador = New System.Windows.Forms.ListView()
        Me.nGrupo = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Valor = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnBorrarAtr = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnActualizar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.CurrencyPVPatr = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.txtBarrasAtr = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAbrirGenerador = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnAnyadirAtributo = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvAtributos = New System.Windows.Forms.ListView()
        Me.nCombinacion = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.__Descripcion = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ean13 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pvp = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.stock = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Prestashop = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBoxExt_18 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBoxExt_17 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBoxExt_16 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBoxExt_15 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ckPrestashop = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxExt_13 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_02 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Fotos = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.MenosFoto6 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto6 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto6 = New System.Windows.Forms.PictureBox()
        Me.MenosFoto5 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto5 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto5 = New System.Windows.Forms.PictureBox()
        Me.MenosFoto4 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto4 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto4 = New System.Windows.Forms.PictureBox()
        Me.MenosFoto3 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto3 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto3 = New System.Windows.Forms.PictureBox()
        Me.MenosFoto2 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto2 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto2 = New System.Windows.Forms.PictureBox()
        Me.MenosFoto1 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.MasFoto1 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Foto1 = New System.Windows.Forms.PictureBox()
        Me.cbTalla2 = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.CurrencyTextBox_13 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBoxExt_11 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxExt_12 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_12 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_11 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBoxExt_10 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cbTalla1 = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.CurrencyTextBox_10 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBoxExt_08 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBoxExt_09 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_09 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_08 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cbSuperficie = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cbElaboracion = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.CurrencyTextBox_07 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbAcabado = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbGrabado = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbMetal = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnFichaSiguiente = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnFichaAnterior = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cbMarcas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ToolStripEx.SuspendLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.Datos.SuspendLayout()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipoIVA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFamilia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Buscador.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Atributos.SuspendLayout()
        CType(Me.PanelGenerador, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGenerador.SuspendLayout()
        CType(Me.CurrencyPVPatr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarrasAtr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Prestashop.SuspendLayout()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPrestashop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Fotos.SuspendLayout()
        CType(Me.Foto6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Foto1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTalla2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTalla1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSuperficie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbElaboracion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAcabado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbGrabado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMetal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMarcas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripEx
        '
        Me.ToolStripEx.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx.Image = Nothing
        Me.ToolStripEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNueva, Me.btnGuardar, Me.btnDuplicar, Me.btnEliminar, Me.btnEntradaStock, Me.btnImprimir, Me.BtnSalir, Me.btnIntroducirEnTiendas})
        Me.ToolStripEx.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.StartScreen
        Me.ToolStripEx.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx.Name = "ToolStripEx"
        Me.ToolStripEx.Size = New System.Drawing.Size(727, 40)
        Me.ToolStripEx.TabIndex = 261
        '
        'btnNueva
        '
        Me.btnNueva.Image = CType(resources.GetObject("btnNueva.Image"), System.Drawing.Image)
        Me.btnNueva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Size = New System.Drawing.Size(62, 22)
        Me.btnNueva.Text = "Nuevo"
        '
        'btnGuardar
        '
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(72, 22)
        Me.btnGuardar.Text = "Guardar "
        Me.btnGuardar.ToolTipText = "Guardar datos"
        '
        'btnDuplicar
        '
        Me.btnDuplicar.Image = CType(resources.GetObject("btnDuplicar.Image"), System.Drawing.Image)
        Me.btnDuplicar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplicar.Name = "btnDuplicar"
        Me.btnDuplicar.Size = New System.Drawing.Size(71, 22)
        Me.btnDuplicar.Text = "Duplicar"
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(70, 22)
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.ToolTipText = "Anular los datos de la Autonomía"
        '
        'btnEntradaStock
        '
        Me.btnEntradaStock.Image = CType(resources.GetObject("btnEntradaStock.Image"), System.Drawing.Image)
        Me.btnEntradaStock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEntradaStock.Name = "btnEntradaStock"
        Me.btnEntradaStock.Size = New System.Drawing.Size(179, 22)
        Me.btnEntradaStock.Text = "Cargar en ""Entrada de Stock"""
        Me.btnEntradaStock.Visible = False
        '
        'btnImprimir
        '
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(73, 22)
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.Visible = False
        '
        'BtnSalir
        '
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(49, 22)
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.ToolTipText = "Cerrar formulario"
        '
        'btnIntroducirEnTiendas
        '
        Me.btnIntroducirEnTiendas.Image = CType(resources.GetObject("btnIntroducirEnTiendas.Image"), System.Drawing.Image)
        Me.btnIntroducirEnTiendas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnIntroducirEnTiendas.Name = "btnIntroducirEnTiendas"
        Me.btnIntroducirEnTiendas.Size = New System.Drawing.Size(180, 22)
        Me.btnIntroducirEnTiendas.Text = "Introducir en todas las tienda"
        '
        'TabControl
        '
        Me.TabControl.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.Datos)
        Me.TabControl.Controls.Add(Me.Buscador)
        Me.TabControl.Controls.Add(Me.Atributos)
        Me.TabControl.Controls.Add(Me.Prestashop)
        Me.TabControl.Controls.Add(Me.Fotos)
        Me.TabControl.Location = New System.Drawing.Point(0, 42)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.Size = New System.Drawing.Size(727, 505)
        Me.TabControl.TabIndex = 262
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.OneNoteStyleRenderer)
        Me.TabControl.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'Datos
        '
        Me.Datos.Controls.Add(Me.Label49)
        Me.Datos.Controls.Add(Me.cbMarcas)
        Me.Datos.Controls.Add(Me.TextBoxExt_14)
        Me.Datos.Controls.Add(Me.Label20)
        Me.Datos.Controls.Add(Me.lblID)
        Me.Datos.Controls.Add(Me.Label37)
        Me.Datos.Controls.Add(Me.Label44)
        Me.Datos.Controls.Add(Me.IntegerTextBox_01)
        Me.Datos.Controls.Add(Me.Label36)
        Me.Datos.Controls.Add(Me.Label8)
        Me.Datos.Controls.Add(Me.IntegerTextBox_00)
        Me.Datos.Controls.Add(Me.CurrencyTextBox_04)
        Me.Datos.Controls.Add(Me.CurrencyTextBox_03)
        Me.Datos.Controls.Add(Me.CurrencyTextBox_02)
        Me.Datos.Controls.Add(Me.Label12)
        Me.Datos.Controls.Add(Me.CurrencyTextBox_01)
        Me.Datos.Controls.Add(Me.Label7)
        Me.Datos.Controls.Add(Me.Label4)
        Me.Datos.Controls.Add(Me.PercentTextBox_00)
        Me.Datos.Controls.Add(Me.Label1)
        Me.Datos.Controls.Add(Me.CurrencyTextBox_00)
        Me.Datos.Controls.Add(Me.cbTipoIVA)
        Me.Datos.Controls.Add(Me.Label19)
        Me.Datos.Controls.Add(Me.cbProveedor)
        Me.Datos.Controls.Add(Me.btnBorrarFoto)
        Me.Datos.Controls.Add(Me.btnFoto)
        Me.Datos.Controls.Add(Me.Label23)
        Me.Datos.Controls.Add(Me.Label25)
        Me.Datos.Controls.Add(Me.Foto)
        Me.Datos.Controls.Add(Me.cbFamilia)
        Me.Datos.Controls.Add(Me.Label13)
        Me.Datos.Controls.Add(Me.Label14)
        Me.Datos.Controls.Add(Me.Label50)
        Me.Datos.Controls.Add(Me.Label51)
        Me.Datos.Controls.Add(Me.Label9)
        Me.Datos.Controls.Add(Me.Label6)
        Me.Datos.Controls.Add(Me.TextBoxExt_01)
        Me.Datos.Controls.Add(Me.Label5)
        Me.Datos.Controls.Add(Me.TextBoxExt_00)
        Me.Datos.Controls.Add(Me.Label2)
        Me.Datos.Image = Nothing
        Me.Datos.ImageSize = New System.Drawing.Size(16, 16)
        Me.Datos.Location = New System.Drawing.Point(1, 28)
        Me.Datos.Name = "Datos"
        Me.Datos.Size = New System.Drawing.Size(724, 475)
        Me.Datos.TabIndex = 1
        Me.Datos.Text = "Datos generales"
        Me.Datos.ThemesEnabled = False
        '
        'TextBoxExt_14
        '
        Me.TextBoxExt_14.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_14.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_14.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_14.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_14.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_14.Location = New System.Drawing.Point(338, 47)
        Me.TextBoxExt_14.MaxLength = 13
        Me.TextBoxExt_14.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_14.Name = "TextBoxExt_14"
        Me.TextBoxExt_14.Size = New System.Drawing.Size(143, 20)
        Me.TextBoxExt_14.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(303, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 13)
        Me.Label20.TabIndex = 256
        Me.Label20.Text = "Ref."
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.DarkGray
        Me.lblID.Location = New System.Drawing.Point(506, 20)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(55, 13)
        Me.lblID.TabIndex = 253
        Me.lblID.Text = "00"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(436, 220)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 13)
        Me.Label37.TabIndex = 250
        Me.Label37.Text = "puntos"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(308, 220)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(72, 13)
        Me.Label44.TabIndex = 249
        Me.Label44.Text = "Gratis a los"
        '
        'IntegerTextBox_01
        '
        Me.IntegerTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.IntegerTextBox_01.BorderColor = System.Drawing.Color.Navy
        Me.IntegerTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_01.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_01.Location = New System.Drawing.Point(386, 216)
        Me.IntegerTextBox_01.Name = "IntegerTextBox_01"
        Me.IntegerTextBox_01.NullString = "0"
        Me.IntegerTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.IntegerTextBox_01.Size = New System.Drawing.Size(44, 20)
        Me.IntegerTextBox_01.TabIndex = 6
        Me.IntegerTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(242, 220)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(49, 13)
        Me.Label36.TabIndex = 247
        Me.Label36.Text = "puntos."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(130, 220)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 246
        Me.Label8.Text = "Acumula"
        '
        'IntegerTextBox_00
        '
        Me.IntegerTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.IntegerTextBox_00.BorderColor = System.Drawing.Color.Navy
        Me.IntegerTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_00.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_00.Location = New System.Drawing.Point(192, 216)
        Me.IntegerTextBox_00.Name = "IntegerTextBox_00"
        Me.IntegerTextBox_00.NullString = "0"
        Me.IntegerTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.IntegerTextBox_00.Size = New System.Drawing.Size(44, 20)
        Me.IntegerTextBox_00.TabIndex = 5
        Me.IntegerTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CurrencyTextBox_04
        '
        Me.CurrencyTextBox_04.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_04.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_04.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.BorderSides = System.Windows.Forms.Border3DSide.Middle
        Me.CurrencyTextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_04.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_04.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.Location = New System.Drawing.Point(148, 354)
        Me.CurrencyTextBox_04.Name = "CurrencyTextBox_04"
        Me.CurrencyTextBox_04.NullString = ""
        Me.CurrencyTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_04.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.Size = New System.Drawing.Size(64, 20)
        Me.CurrencyTextBox_04.TabIndex = 244
        Me.CurrencyTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_04.ZeroColor = System.Drawing.Color.Navy
        '
        'CurrencyTextBox_03
        '
        Me.CurrencyTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_03.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Middle
        Me.CurrencyTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_03.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_03.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.Location = New System.Drawing.Point(401, 307)
        Me.CurrencyTextBox_03.Name = "CurrencyTextBox_03"
        Me.CurrencyTextBox_03.NullString = ""
        Me.CurrencyTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_03.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_03.TabIndex = 243
        Me.CurrencyTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_03.ZeroColor = System.Drawing.Color.Navy
        '
        'CurrencyTextBox_02
        '
        Me.CurrencyTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_02.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_02.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_02.CurrencySymbol = ""
        Me.CurrencyTextBox_02.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_02.Location = New System.Drawing.Point(620, 281)
        Me.CurrencyTextBox_02.Name = "CurrencyTextBox_02"
        Me.CurrencyTextBox_02.NullString = ""
        Me.CurrencyTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_02.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_02.TabIndex = 11
        Me.CurrencyTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_02.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(574, 288)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 239
        Me.Label12.Text = "Stock"
        Me.Label12.Visible = False
        '
        'CurrencyTextBox_01
        '
        Me.CurrencyTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_01.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_01.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_01.Location = New System.Drawing.Point(133, 384)
        Me.CurrencyTextBox_01.Name = "CurrencyTextBox_01"
        Me.CurrencyTextBox_01.NullString = ""
        Me.CurrencyTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_01.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_01.TabIndex = 10
        Me.CurrencyTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(98, 391)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 232
        Me.Label7.Text = "PVP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(78, 339)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 231
        Me.Label4.Text = "Margen"
        '
        'PercentTextBox_00
        '
        Me.PercentTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.PercentTextBox_00.BorderColor = System.Drawing.Color.Navy
        Me.PercentTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_00.DoubleValue = 0R
        Me.PercentTextBox_00.Location = New System.Drawing.Point(133, 332)
        Me.PercentTextBox_00.MaxValue = 999999R
        Me.PercentTextBox_00.MinValue = 0R
        Me.PercentTextBox_00.Name = "PercentTextBox_00"
        Me.PercentTextBox_00.NullString = ""
        Me.PercentTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.PercentTextBox_00.Size = New System.Drawing.Size(80, 20)
        Me.PercentTextBox_00.TabIndex = 9
        Me.PercentTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(232, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 229
        Me.Label1.Text = "Impuestos"
        '
        'CurrencyTextBox_00
        '
        Me.CurrencyTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_00.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_00.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_00.Location = New System.Drawing.Point(133, 281)
        Me.CurrencyTextBox_00.Name = "CurrencyTextBox_00"
        Me.CurrencyTextBox_00.NullString = ""
        Me.CurrencyTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_00.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_00.TabIndex = 8
        Me.CurrencyTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbTipoIVA
        '
        Me.cbTipoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTipoIVA.Location = New System.Drawing.Point(305, 280)
        Me.cbTipoIVA.Name = "cbTipoIVA"
        Me.cbTipoIVA.Size = New System.Drawing.Size(176, 21)
        Me.cbTipoIVA.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbTipoIVA.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(65, 126)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 226
        Me.Label19.Text = "Categoría"
        '
        'cbProveedor
        '
        Me.cbProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbProveedor.Location = New System.Drawing.Point(133, 172)
        Me.cbProveedor.Name = "cbProveedor"
        Me.cbProveedor.Size = New System.Drawing.Size(347, 21)
        Me.cbProveedor.Sorted = True
        Me.cbProveedor.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbProveedor.TabIndex = 4
        '
        'btnBorrarFoto
        '
        Me.btnBorrarFoto.BackColor = System.Drawing.SystemColors.Control
        Me.btnBorrarFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarFoto.ForeColor = System.Drawing.Color.Red
        Me.btnBorrarFoto.Location = New System.Drawing.Point(674, 47)
        Me.btnBorrarFoto.Name = "btnBorrarFoto"
        Me.btnBorrarFoto.Size = New System.Drawing.Size(27, 25)
        Me.btnBorrarFoto.TabIndex = 224
        Me.btnBorrarFoto.Text = "-"
        Me.btnBorrarFoto.Visible = False
        '
        'btnFoto
        '
        Me.btnFoto.BackColor = System.Drawing.SystemColors.Control
        Me.btnFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFoto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFoto.Location = New System.Drawing.Point(647, 47)
        Me.btnFoto.Name = "btnFoto"
        Me.btnFoto.Size = New System.Drawing.Size(27, 25)
        Me.btnFoto.TabIndex = 223
        Me.btnFoto.Text = "+"
        Me.btnFoto.Visible = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(583, 33)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(117, 1)
        Me.Label23.TabIndex = 216
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Image = CType(resources.GetObject("Label25.Image"), System.Drawing.Image)
        Me.Label25.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label25.Location = New System.Drawing.Point(575, 9)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 24)
        Me.Label25.TabIndex = 217
        Me.Label25.Text = "Imagen"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Foto
        '
        Me.Foto.InitialImage = CType(resources.GetObject("Foto.InitialImage"), System.Drawing.Image)
        Me.Foto.Location = New System.Drawing.Point(516, 79)
        Me.Foto.Name = "Foto"
        Me.Foto.Size = New System.Drawing.Size(185, 186)
        Me.Foto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto.TabIndex = 215
        Me.Foto.TabStop = False
        '
        'cbFamilia
        '
        Me.cbFamilia.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbFamilia.Location = New System.Drawing.Point(134, 118)
        Me.cbFamilia.Name = "cbFamilia"
        Me.cbFamilia.Size = New System.Drawing.Size(347, 21)
        Me.cbFamilia.Sorted = True
        Me.cbFamilia.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbFamilia.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(32, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(467, 1)
        Me.Label13.TabIndex = 211
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Image = CType(resources.GetObject("Label14.Image"), System.Drawing.Image)
        Me.Label14.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label14.Location = New System.Drawing.Point(24, 242)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 24)
        Me.Label14.TabIndex = 212
        Me.Label14.Text = "       Importes"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(32, 33)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(529, 1)
        Me.Label50.TabIndex = 206
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Image = CType(resources.GetObject("Label51.Image"), System.Drawing.Image)
        Me.Label51.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label51.Location = New System.Drawing.Point(24, 13)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 24)
        Me.Label51.TabIndex = 207
        Me.Label51.Text = "       Datos básicos"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(87, 288)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 203
        Me.Label9.Text = "Coste"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(61, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 200
        Me.Label6.Text = "Proveedor"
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
        Me.TextBoxExt_01.Location = New System.Drawing.Point(133, 79)
        Me.TextBoxExt_01.MaxLength = 50
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxExt_01.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(75, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 199
        Me.Label5.Text = "Nombre"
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(133, 47)
        Me.TextBoxExt_00.MaxLength = 13
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(143, 20)
        Me.TextBoxExt_00.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(21, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 196
        Me.Label2.Text = "Código de barras"
        '
        'Buscador
        '
        Me.Buscador.Controls.Add(Me.ListView1)
        Me.Buscador.Controls.Add(Me.GroupBox1)
        Me.Buscador.Image = Nothing
        Me.Buscador.ImageSize = New System.Drawing.Size(16, 16)
        Me.Buscador.Location = New System.Drawing.Point(1, 28)
        Me.Buscador.Name = "Buscador"
        Me.Buscador.Size = New System.Drawing.Size(724, 475)
        Me.Buscador.TabIndex = 3
        Me.Buscador.Text = "Buscador"
        Me.Buscador.ThemesEnabled = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CodigoBarras, Me.Descripcion})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 74)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(724, 403)
        Me.ListView1.TabIndex = 275
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'CodigoBarras
        '
        Me.CodigoBarras.Text = "Código Barras"
        Me.CodigoBarras.Width = 100
        '
        'Descripcion
        '
        Me.Descripcion.Text = "Descripción"
        Me.Descripcion.Width = 300
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.TextBoxExt_03)
        Me.GroupBox1.Controls.Add(Me.cbCampo)
        Me.GroupBox1.Controls.Add(Me.cbSelector)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(723, 65)
        Me.GroupBox1.TabIndex = 274
        Me.GroupBox1.TabStop = False
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBuscar.Location = New System.Drawing.Point(587, 30)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(130, 29)
        Me.btnBuscar.TabIndex = 220
        Me.btnBuscar.Text = "Procesar"
        Me.btnBuscar.UseVisualStyle = True
        '
        'TextBoxExt_03
        '
        Me.TextBoxExt_03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxExt_03.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_03.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_03.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_03.Location = New System.Drawing.Point(5, 37)
        Me.TextBoxExt_03.MaxLength = 50
        Me.TextBoxExt_03.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_03.Name = "TextBoxExt_03"
        Me.TextBoxExt_03.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxExt_03.TabIndex = 161
        Me.TextBoxExt_03.Text = "Introduzca el dato a buscar"
        '
        'cbCampo
        '
        Me.cbCampo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCampo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCampo.Items.AddRange(New Object() {"nombre", "referencia"})
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "nombre"))
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "referencia"))
        Me.cbCampo.Location = New System.Drawing.Point(258, 10)
        Me.cbCampo.Name = "cbCampo"
        Me.cbCampo.Size = New System.Drawing.Size(226, 19)
        Me.cbCampo.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbCampo.TabIndex = 160
        Me.cbCampo.Text = "nombre"
        '
        'cbSelector
        '
        Me.cbSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbSelector.Items.AddRange(New Object() {"Contenga", "Empiece", "Ver todos"})
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Contenga"))
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Empiece"))
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Ver todos"))
        Me.cbSelector.Location = New System.Drawing.Point(5, 10)
        Me.cbSelector.Name = "cbSelector"
        Me.cbSelector.Size = New System.Drawing.Size(226, 19)
        Me.cbSelector.Sorted = True
        Me.cbSelector.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbSelector.TabIndex = 159
        Me.cbSelector.Text = "Contenga"
        '
        'Atributos
        '
        Me.Atributos.Controls.Add(Me.lblCantidadAttr)
        Me.Atributos.Controls.Add(Me.lblnCombi)
        Me.Atributos.Controls.Add(Me.lblEan13)
        Me.Atributos.Controls.Add(Me.PanelGenerador)
        Me.Atributos.Controls.Add(Me.btnBorrarAtr)
        Me.Atributos.Controls.Add(Me.btnActualizar)
        Me.Atributos.Controls.Add(Me.Label10)
        Me.Atributos.Controls.Add(Me.lblDescripcion)
        Me.Atributos.Controls.Add(Me.CurrencyPVPatr)
        Me.Atributos.Controls.Add(Me.txtBarrasAtr)
        Me.Atributos.Controls.Add(Me.Label3)
        Me.Atributos.Controls.Add(Me.btnAbrirGenerador)
        Me.Atributos.Controls.Add(Me.btnAnyadirAtributo)
        Me.Atributos.Controls.Add(Me.lvAtributos)
        Me.Atributos.Image = Nothing
        Me.Atributos.ImageSize = New System.Drawing.Size(16, 16)
        Me.Atributos.Location = New System.Drawing.Point(1, 28)
        Me.Atributos.Name = "Atributos"
        Me.Atributos.Size = New System.Drawing.Size(724, 475)
        Me.Atributos.TabIndex = 5
        Me.Atributos.Text = "Atributos"
        Me.Atributos.ThemesEnabled = False
        '
        'lblCantidadAttr
        '
        Me.lblCantidadAttr.BackColor = System.Drawing.Color.Red
        Me.lblCantidadAttr.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantidadAttr.ForeColor = System.Drawing.Color.Navy
        Me.lblCantidadAttr.Location = New System.Drawing.Point(445, 19)
        Me.lblCantidadAttr.Name = "lblCantidadAttr"
        Me.lblCantidadAttr.Size = New System.Drawing.Size(128, 13)
        Me.lblCantidadAttr.TabIndex = 297
        Me.lblCantidadAttr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCantidadAttr.Visible = False
        '
        'lblnCombi
        '
        Me.lblnCombi.BackColor = System.Drawing.Color.Red
        Me.lblnCombi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnCombi.ForeColor = System.Drawing.Color.Navy
        Me.lblnCombi.Location = New System.Drawing.Point(297, 19)
        Me.lblnCombi.Name = "lblnCombi"
        Me.lblnCombi.Size = New System.Drawing.Size(128, 13)
        Me.lblnCombi.TabIndex = 296
        Me.lblnCombi.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblnCombi.Visible = False
        '
        'lblEan13
        '
        Me.lblEan13.Location = New System.Drawing.Point(593, 19)
        Me.lblEan13.Name = "lblEan13"
        Me.lblEan13.Size = New System.Drawing.Size(128, 13)
        Me.lblEan13.Visible = False
        '
        'PanelGenerador
        '
        Me.PanelGenerador.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.SystemColors.GradientInactiveCaption, System.Drawing.SystemColors.Window)
        Me.PanelGenerador.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.PanelGenerador.Controls.Add(Me.btnCerrarPanelCombinaciones)
        Me.PanelGenerador.Controls.Add(Me.btnGenerarCombinaciones)
        Me.PanelGenerador.Controls.Add(Me.lvGenerador)
        Me.PanelGenerador.Location = New System.Drawing.Point(140, 49)
        Me.PanelGenerador.Name = "PanelGenerador"
        Me.PanelGenerador.Size = New System.Drawing.Size(514, 359)
        Me.PanelGenerador.TabIndex = 288
        Me.PanelGenerador.Visible = False
        '
        'btnCerrarPanelCombinaciones
        '
        Me.btnCerrarPanelCombinaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrarPanelCombinaciones.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCerrarPanelCombinaciones.BackColor = System.Drawing.Color.Navy
        Me.btnCerrarPanelCombinaciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCerrarPanelCombinaciones.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCerrarPanelCombinaciones.ForeColor = System.Drawing.Color.White
        Me.btnCerrarPanelCombinaciones.Location = New System.Drawing.Point(348, 90)
        Me.btnCerrarPanelCombinaciones.Name = "btnCerrarPanelCombinaciones"
        Me.btnCerrarPanelCombinaciones.Size = New System.Drawing.Size(130, 51)
        Me.btnCerrarPanelCombinaciones.TabIndex = 289
        Me.btnCerrarPanelCombinaciones.Text = "Cerrar Panel"
        Me.btnCerrarPanelCombinaciones.UseCompatibleTextRendering = True
        Me.btnCerrarPanelCombinaciones.UseVisualStyle = False
        Me.btnCerrarPanelCombinaciones.UseVisualStyleBackColor = False
        '
        'btnGenerarCombinaciones
        '
        Me.btnGenerarCombinaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGenerarCombinaciones.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnGenerarCombinaciones.BackColor = System.Drawing.Color.Navy
        Me.btnGenerarCombinaciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGenerarCombinaciones.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnGenerarCombinaciones.ForeColor = System.Drawing.Color.White
        Me.btnGenerarCombinaciones.Location = New System.Drawing.Point(348, 32)
        Me.btnGenerarCombinaciones.Name = "btnGenerarCombinaciones"
        Me.btnGenerarCombinaciones.Size = New System.Drawing.Size(130, 51)
        Me.btnGenerarCombinaciones.TabIndex = 288
        Me.btnGenerarCombinaciones.Text = "Generar combinaciones"
        Me.btnGenerarCombinaciones.UseCompatibleTextRendering = True
        Me.btnGenerarCombinaciones.UseVisualStyle = False
        Me.btnGenerarCombinaciones.UseVisualStyleBackColor = False
        '
        'lvGenerador
        '
        Me.lvGenerador.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvGenerador.BackColor = System.Drawing.Color.Navy
        Me.lvGenerador.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.nGrupo, Me._Valor})
        Me.lvGenerador.ForeColor = System.Drawing.Color.White
        Me.lvGenerador.FullRowSelect = True
        Me.lvGenerador.GridLines = True
        Me.lvGenerador.HideSelection = False
        Me.lvGenerador.Location = New System.Drawing.Point(3, 3)
        Me.lvGenerador.Name = "lvGenerador"
        Me.lvGenerador.Size = New System.Drawing.Size(314, 349)
        Me.lvGenerador.TabIndex = 287
        Me.lvGenerador.UseCompatibleStateImageBehavior = False
        Me.lvGenerador.View = System.Windows.Forms.View.Details
        '
        'nGrupo
        '
        Me.nGrupo.Text = "Grupo"
        Me.nGrupo.Width = 100
        '
        '_Valor
        '
        Me._Valor.Text = "Valor"
        Me._Valor.Width = 200
        '
        'btnBorrarAtr
        '
        Me.btnBorrarAtr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBorrarAtr.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBorrarAtr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBorrarAtr.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBorrarAtr.Location = New System.Drawing.Point(412, 71)
        Me.btnBorrarAtr.Name = "btnBorrarAtr"
        Me.btnBorrarAtr.Size = New System.Drawing.Size(106, 20)
        Me.btnBorrarAtr.TabIndex = 295
        Me.btnBorrarAtr.Text = "Borrar"
        Me.btnBorrarAtr.UseVisualStyle = True
        '
        'btnActualizar
        '
        Me.btnActualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnActualizar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnActualizar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnActualizar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnActualizar.Location = New System.Drawing.Point(300, 71)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(106, 20)
        Me.btnActualizar.TabIndex = 294
        Me.btnActualizar.Text = "Actualizar"
        Me.btnActualizar.UseVisualStyle = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(248, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 293
        Me.Label10.Text = "PVP"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.ForeColor = System.Drawing.Color.Navy
        Me.lblDescripcion.Location = New System.Drawing.Point(28, 19)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(249, 13)
        Me.lblDescripcion.TabIndex = 292
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CurrencyPVPatr
        '
        Me.CurrencyPVPatr.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyPVPatr.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyPVPatr.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyPVPatr.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyPVPatr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyPVPatr.CurrencyDecimalDigits = 3
        Me.CurrencyPVPatr.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyPVPatr.Location = New System.Drawing.Point(197, 71)
        Me.CurrencyPVPatr.Name = "CurrencyPVPatr"
        Me.CurrencyPVPatr.NullString = ""
        Me.CurrencyPVPatr.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyPVPatr.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyPVPatr.TabIndex = 291
        Me.CurrencyPVPatr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBarrasAtr
        '
        Me.txtBarrasAtr.BackColor = System.Drawing.SystemColors.Control
        Me.txtBarrasAtr.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtBarrasAtr.BorderColor = System.Drawing.Color.Navy
        Me.txtBarrasAtr.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtBarrasAtr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarrasAtr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarrasAtr.ForeColor = System.Drawing.Color.Navy
        Me.txtBarrasAtr.Location = New System.Drawing.Point(31, 71)
        Me.txtBarrasAtr.MaxLength = 13
        Me.txtBarrasAtr.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarrasAtr.Name = "txtBarrasAtr"
        Me.txtBarrasAtr.Size = New System.Drawing.Size(143, 20)
        Me.txtBarrasAtr.TabIndex = 289
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(28, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 290
        Me.Label3.Text = "Código de barras"
        '
        'btnAbrirGenerador
        '
        Me.btnAbrirGenerador.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbrirGenerador.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAbrirGenerador.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAbrirGenerador.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAbrirGenerador.Location = New System.Drawing.Point(624, 15)
        Me.btnAbrirGenerador.Name = "btnAbrirGenerador"
        Me.btnAbrirGenerador.Size = New System.Drawing.Size(78, 42)
        Me.btnAbrirGenerador.TabIndex = 287
        Me.btnAbrirGenerador.Text = "Abrir el generador"
        Me.btnAbrirGenerador.UseVisualStyle = True
        '
        'btnAnyadirAtributo
        '
        Me.btnAnyadirAtributo.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnyadirAtributo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnyadirAtributo.ForeColor = System.Drawing.Color.Blue
        Me.btnAnyadirAtributo.Location = New System.Drawing.Point(675, 71)
        Me.btnAnyadirAtributo.Name = "btnAnyadirAtributo"
        Me.btnAnyadirAtributo.Size = New System.Drawing.Size(27, 25)
        Me.btnAnyadirAtributo.TabIndex = 281
        Me.btnAnyadirAtributo.Text = "+"
        Me.btnAnyadirAtributo.Visible = False
        '
        'lvAtributos
        '
        Me.lvAtributos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAtributos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.nCombinacion, Me.__Descripcion, Me.ean13, Me.pvp, Me.stock})
        Me.lvAtributos.FullRowSelect = True
        Me.lvAtributos.GridLines = True
        Me.lvAtributos.HideSelection = False
        Me.lvAtributos.Location = New System.Drawing.Point(0, 103)
        Me.lvAtributos.Name = "lvAtributos"
        Me.lvAtributos.Size = New System.Drawing.Size(724, 371)
        Me.lvAtributos.TabIndex = 276
        Me.lvAtributos.UseCompatibleStateImageBehavior = False
        Me.lvAtributos.View = System.Windows.Forms.View.Details
        '
        'nCombinacion
        '
        Me.nCombinacion.Text = "NCombinacion"
        Me.nCombinacion.Width = 0
        '
        '__Descripcion
        '
        Me.__Descripcion.Text = "Descripción"
        Me.__Descripcion.Width = 440
        '
        'ean13
        '
        Me.ean13.Text = "ean13"
        Me.ean13.Width = 125
        '
        'pvp
        '
        Me.pvp.Text = "pvp"
        Me.pvp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pvp.Width = 75
        '
        'stock
        '
        Me.stock.Text = "Stock"
        Me.stock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Prestashop
        '
        Me.Prestashop.Controls.Add(Me.Label48)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_18)
        Me.Prestashop.Controls.Add(Me.Label47)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_17)
        Me.Prestashop.Controls.Add(Me.Label46)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_16)
        Me.Prestashop.Controls.Add(Me.Label45)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_15)
        Me.Prestashop.Controls.Add(Me.Label11)
        Me.Prestashop.Controls.Add(Me.ckPrestashop)
        Me.Prestashop.Controls.Add(Me.Label15)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_13)
        Me.Prestashop.Controls.Add(Me.TextBoxExt_02)
        Me.Prestashop.Image = Nothing
        Me.Prestashop.ImageSize = New System.Drawing.Size(16, 16)
        Me.Prestashop.Location = New System.Drawing.Point(1, 28)
        Me.Prestashop.Name = "Prestashop"
        Me.Prestashop.Size = New System.Drawing.Size(724, 475)
        Me.Prestashop.TabIndex = 6
        Me.Prestashop.Text = "Prestashop"
        Me.Prestashop.ThemesEnabled = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(63, 400)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(102, 13)
        Me.Label48.TabIndex = 265
        Me.Label48.Text = "Meta descripción"
        '
        'TextBoxExt_18
        '
        Me.TextBoxExt_18.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_18.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_18.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_18.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_18.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_18.Location = New System.Drawing.Point(265, 397)
        Me.TextBoxExt_18.MaxLength = 160
        Me.TextBoxExt_18.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_18.Name = "TextBoxExt_18"
        Me.TextBoxExt_18.Size = New System.Drawing.Size(395, 20)
        Me.TextBoxExt_18.TabIndex = 264
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(63, 374)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(66, 13)
        Me.Label47.TabIndex = 263
        Me.Label47.Text = "Meta título"
        '
        'TextBoxExt_17
        '
        Me.TextBoxExt_17.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_17.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_17.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_17.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_17.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_17.Location = New System.Drawing.Point(265, 371)
        Me.TextBoxExt_17.MaxLength = 70
        Me.TextBoxExt_17.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_17.Name = "TextBoxExt_17"
        Me.TextBoxExt_17.Size = New System.Drawing.Size(395, 20)
        Me.TextBoxExt_17.TabIndex = 262
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(63, 174)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(73, 13)
        Me.Label46.TabIndex = 261
        Me.Label46.Text = "Descripción"
        '
        'TextBoxExt_16
        '
        Me.TextBoxExt_16.Location = New System.Drawing.Point(265, 82)
        Me.TextBoxExt_16.MaxLength = 500
        Me.TextBoxExt_16.Multiline = True
        Me.TextBoxExt_16.Name = "TextBoxExt_16"
        Me.TextBoxExt_16.Size = New System.Drawing.Size(395, 86)
        Me.TextBoxExt_16.TabIndex = 260
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(63, 47)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(38, 13)
        Me.Label45.TabIndex = 259
        Me.Label45.Text = "Título"
        '
        'TextBoxExt_15
        '
        Me.TextBoxExt_15.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_15.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_15.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_15.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_15.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_15.Location = New System.Drawing.Point(265, 42)
        Me.TextBoxExt_15.MaxLength = 70
        Me.TextBoxExt_15.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_15.Name = "TextBoxExt_15"
        Me.TextBoxExt_15.Size = New System.Drawing.Size(395, 20)
        Me.TextBoxExt_15.TabIndex = 258
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(63, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 13)
        Me.Label11.TabIndex = 257
        Me.Label11.Text = "Descripción corta"
        '
        'ckPrestashop
        '
        Me.ckPrestashop.Location = New System.Drawing.Point(579, 17)
        Me.ckPrestashop.Name = "ckPrestashop"
        Me.ckPrestashop.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckPrestashop.Size = New System.Drawing.Size(81, 19)
        Me.ckPrestashop.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckPrestashop.TabIndex = 253
        Me.ckPrestashop.Text = "Prestashop"
        Me.ckPrestashop.TextContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ckPrestashop.ThemesEnabled = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(63, 266)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(196, 13)
        Me.Label15.TabIndex = 256
        Me.Label15.Text = "Etiquetas (separadas por comas)"
        '
        'TextBoxExt_13
        '
        Me.TextBoxExt_13.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_13.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_13.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_13.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_13.Location = New System.Drawing.Point(265, 266)
        Me.TextBoxExt_13.MaxLength = 255
        Me.TextBoxExt_13.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_13.Multiline = True
        Me.TextBoxExt_13.Name = "TextBoxExt_13"
        Me.TextBoxExt_13.Size = New System.Drawing.Size(395, 99)
        Me.TextBoxExt_13.TabIndex = 255
        '
        'TextBoxExt_02
        '
        Me.TextBoxExt_02.Location = New System.Drawing.Point(265, 174)
        Me.TextBoxExt_02.MaxLength = 500
        Me.TextBoxExt_02.Multiline = True
        Me.TextBoxExt_02.Name = "TextBoxExt_02"
        Me.TextBoxExt_02.Size = New System.Drawing.Size(395, 86)
        Me.TextBoxExt_02.TabIndex = 254
        '
        'Fotos
        '
        Me.Fotos.Controls.Add(Me.MenosFoto6)
        Me.Fotos.Controls.Add(Me.MasFoto6)
        Me.Fotos.Controls.Add(Me.Foto6)
        Me.Fotos.Controls.Add(Me.MenosFoto5)
        Me.Fotos.Controls.Add(Me.MasFoto5)
        Me.Fotos.Controls.Add(Me.Foto5)
        Me.Fotos.Controls.Add(Me.MenosFoto4)
        Me.Fotos.Controls.Add(Me.MasFoto4)
        Me.Fotos.Controls.Add(Me.Foto4)
        Me.Fotos.Controls.Add(Me.MenosFoto3)
        Me.Fotos.Controls.Add(Me.MasFoto3)
        Me.Fotos.Controls.Add(Me.Foto3)
        Me.Fotos.Controls.Add(Me.MenosFoto2)
        Me.Fotos.Controls.Add(Me.MasFoto2)
        Me.Fotos.Controls.Add(Me.Foto2)
        Me.Fotos.Controls.Add(Me.MenosFoto1)
        Me.Fotos.Controls.Add(Me.MasFoto1)
        Me.Fotos.Controls.Add(Me.Foto1)
        Me.Fotos.Image = Nothing
        Me.Fotos.ImageSize = New System.Drawing.Size(16, 16)
        Me.Fotos.Location = New System.Drawing.Point(1, 28)
        Me.Fotos.Name = "Fotos"
        Me.Fotos.Size = New System.Drawing.Size(724, 475)
        Me.Fotos.TabIndex = 7
        Me.Fotos.Text = "Fotos"
        Me.Fotos.ThemesEnabled = False
        '
        'MenosFoto6
        '
        Me.MenosFoto6.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto6.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto6.Location = New System.Drawing.Point(674, 248)
        Me.MenosFoto6.Name = "MenosFoto6"
        Me.MenosFoto6.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto6.TabIndex = 242
        Me.MenosFoto6.Text = "-"
        '
        'MasFoto6
        '
        Me.MasFoto6.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto6.Location = New System.Drawing.Point(647, 248)
        Me.MasFoto6.Name = "MasFoto6"
        Me.MasFoto6.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto6.TabIndex = 241
        Me.MasFoto6.Text = "+"
        '
        'Foto6
        '
        Me.Foto6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto6.InitialImage = CType(resources.GetObject("Foto6.InitialImage"), System.Drawing.Image)
        Me.Foto6.Location = New System.Drawing.Point(541, 279)
        Me.Foto6.Name = "Foto6"
        Me.Foto6.Size = New System.Drawing.Size(160, 160)
        Me.Foto6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto6.TabIndex = 240
        Me.Foto6.TabStop = False
        '
        'MenosFoto5
        '
        Me.MenosFoto5.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto5.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto5.Location = New System.Drawing.Point(410, 248)
        Me.MenosFoto5.Name = "MenosFoto5"
        Me.MenosFoto5.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto5.TabIndex = 239
        Me.MenosFoto5.Text = "-"
        '
        'MasFoto5
        '
        Me.MasFoto5.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto5.Location = New System.Drawing.Point(383, 248)
        Me.MasFoto5.Name = "MasFoto5"
        Me.MasFoto5.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto5.TabIndex = 238
        Me.MasFoto5.Text = "+"
        '
        'Foto5
        '
        Me.Foto5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto5.InitialImage = CType(resources.GetObject("Foto5.InitialImage"), System.Drawing.Image)
        Me.Foto5.Location = New System.Drawing.Point(277, 279)
        Me.Foto5.Name = "Foto5"
        Me.Foto5.Size = New System.Drawing.Size(160, 160)
        Me.Foto5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto5.TabIndex = 237
        Me.Foto5.TabStop = False
        '
        'MenosFoto4
        '
        Me.MenosFoto4.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto4.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto4.Location = New System.Drawing.Point(149, 248)
        Me.MenosFoto4.Name = "MenosFoto4"
        Me.MenosFoto4.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto4.TabIndex = 236
        Me.MenosFoto4.Text = "-"
        '
        'MasFoto4
        '
        Me.MasFoto4.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto4.Location = New System.Drawing.Point(122, 248)
        Me.MasFoto4.Name = "MasFoto4"
        Me.MasFoto4.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto4.TabIndex = 235
        Me.MasFoto4.Text = "+"
        '
        'Foto4
        '
        Me.Foto4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto4.InitialImage = CType(resources.GetObject("Foto4.InitialImage"), System.Drawing.Image)
        Me.Foto4.Location = New System.Drawing.Point(16, 279)
        Me.Foto4.Name = "Foto4"
        Me.Foto4.Size = New System.Drawing.Size(160, 160)
        Me.Foto4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto4.TabIndex = 234
        Me.Foto4.TabStop = False
        '
        'MenosFoto3
        '
        Me.MenosFoto3.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto3.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto3.Location = New System.Drawing.Point(674, 28)
        Me.MenosFoto3.Name = "MenosFoto3"
        Me.MenosFoto3.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto3.TabIndex = 233
        Me.MenosFoto3.Text = "-"
        '
        'MasFoto3
        '
        Me.MasFoto3.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto3.Location = New System.Drawing.Point(647, 28)
        Me.MasFoto3.Name = "MasFoto3"
        Me.MasFoto3.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto3.TabIndex = 232
        Me.MasFoto3.Text = "+"
        '
        'Foto3
        '
        Me.Foto3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto3.InitialImage = CType(resources.GetObject("Foto3.InitialImage"), System.Drawing.Image)
        Me.Foto3.Location = New System.Drawing.Point(541, 59)
        Me.Foto3.Name = "Foto3"
        Me.Foto3.Size = New System.Drawing.Size(160, 160)
        Me.Foto3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto3.TabIndex = 231
        Me.Foto3.TabStop = False
        '
        'MenosFoto2
        '
        Me.MenosFoto2.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto2.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto2.Location = New System.Drawing.Point(410, 28)
        Me.MenosFoto2.Name = "MenosFoto2"
        Me.MenosFoto2.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto2.TabIndex = 230
        Me.MenosFoto2.Text = "-"
        '
        'MasFoto2
        '
        Me.MasFoto2.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto2.Location = New System.Drawing.Point(383, 28)
        Me.MasFoto2.Name = "MasFoto2"
        Me.MasFoto2.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto2.TabIndex = 229
        Me.MasFoto2.Text = "+"
        '
        'Foto2
        '
        Me.Foto2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto2.InitialImage = CType(resources.GetObject("Foto2.InitialImage"), System.Drawing.Image)
        Me.Foto2.Location = New System.Drawing.Point(277, 59)
        Me.Foto2.Name = "Foto2"
        Me.Foto2.Size = New System.Drawing.Size(160, 160)
        Me.Foto2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto2.TabIndex = 228
        Me.Foto2.TabStop = False
        '
        'MenosFoto1
        '
        Me.MenosFoto1.BackColor = System.Drawing.SystemColors.Control
        Me.MenosFoto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenosFoto1.ForeColor = System.Drawing.Color.Red
        Me.MenosFoto1.Location = New System.Drawing.Point(149, 28)
        Me.MenosFoto1.Name = "MenosFoto1"
        Me.MenosFoto1.Size = New System.Drawing.Size(27, 25)
        Me.MenosFoto1.TabIndex = 227
        Me.MenosFoto1.Text = "-"
        '
        'MasFoto1
        '
        Me.MasFoto1.BackColor = System.Drawing.SystemColors.Control
        Me.MasFoto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasFoto1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MasFoto1.Location = New System.Drawing.Point(122, 28)
        Me.MasFoto1.Name = "MasFoto1"
        Me.MasFoto1.Size = New System.Drawing.Size(27, 25)
        Me.MasFoto1.TabIndex = 226
        Me.MasFoto1.Text = "+"
        '
        'Foto1
        '
        Me.Foto1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Foto1.InitialImage = CType(resources.GetObject("Foto1.InitialImage"), System.Drawing.Image)
        Me.Foto1.Location = New System.Drawing.Point(16, 59)
        Me.Foto1.Name = "Foto1"
        Me.Foto1.Size = New System.Drawing.Size(160, 160)
        Me.Foto1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Foto1.TabIndex = 225
        Me.Foto1.TabStop = False
        '
        'cbTalla2
        '
        Me.cbTalla2.BackColor = System.Drawing.SystemColors.Control
        Me.cbTalla2.Location = New System.Drawing.Point(0, 0)
        Me.cbTalla2.Name = "cbTalla2"
        Me.cbTalla2.Size = New System.Drawing.Size(121, 21)
        Me.cbTalla2.TabIndex = 0
        '
        'CurrencyTextBox_13
        '
        Me.CurrencyTextBox_13.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_13.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_13.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_13.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_13.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_13.CurrencySymbol = ""
        Me.CurrencyTextBox_13.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_13.Location = New System.Drawing.Point(89, 430)
        Me.CurrencyTextBox_13.Name = "CurrencyTextBox_13"
        Me.CurrencyTextBox_13.NullString = ""
        Me.CurrencyTextBox_13.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_13.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_13.TabIndex = 272
        Me.CurrencyTextBox_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(25, 430)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 13)
        Me.Label38.TabIndex = 271
        '
        'TextBoxExt_11
        '
        Me.TextBoxExt_11.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_11.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_11.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_11.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_11.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_11.Location = New System.Drawing.Point(89, 370)
        Me.TextBoxExt_11.MaxLength = 30
        Me.TextBoxExt_11.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_11.Name = "TextBoxExt_11"
        Me.TextBoxExt_11.Size = New System.Drawing.Size(601, 20)
        Me.TextBoxExt_11.TabIndex = 269
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(34, 370)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(49, 13)
        Me.Label39.TabIndex = 270
        '
        'TextBoxExt_12
        '
        Me.TextBoxExt_12.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_12.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_12.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_12.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_12.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_12.Location = New System.Drawing.Point(272, 430)
        Me.TextBoxExt_12.MaxLength = 10
        Me.TextBoxExt_12.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_12.Name = "TextBoxExt_12"
        Me.TextBoxExt_12.Size = New System.Drawing.Size(80, 20)
        Me.TextBoxExt_12.TabIndex = 267
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(216, 430)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(50, 13)
        Me.Label40.TabIndex = 268
        '
        'CurrencyTextBox_12
        '
        Me.CurrencyTextBox_12.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_12.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_12.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_12.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_12.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_12.CurrencySymbol = "ct."
        Me.CurrencyTextBox_12.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_12.Location = New System.Drawing.Point(89, 404)
        Me.CurrencyTextBox_12.Name = "CurrencyTextBox_12"
        Me.CurrencyTextBox_12.NullString = ""
        Me.CurrencyTextBox_12.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_12.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_12.TabIndex = 266
        Me.CurrencyTextBox_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(49, 404)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 13)
        Me.Label41.TabIndex = 265
        '
        'CurrencyTextBox_11
        '
        Me.CurrencyTextBox_11.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_11.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_11.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_11.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_11.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_11.Location = New System.Drawing.Point(89, 327)
        Me.CurrencyTextBox_11.Name = "CurrencyTextBox_11"
        Me.CurrencyTextBox_11.NullString = ""
        Me.CurrencyTextBox_11.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_11.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_11.TabIndex = 264
        Me.CurrencyTextBox_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(28, 327)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 13)
        Me.Label42.TabIndex = 263
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(22, 323)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(689, 1)
        Me.Label43.TabIndex = 261
        '
        'TextBoxExt_10
        '
        Me.TextBoxExt_10.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_10.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_10.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_10.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_10.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_10.Location = New System.Drawing.Point(442, 281)
        Me.TextBoxExt_10.MaxLength = 30
        Me.TextBoxExt_10.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_10.Name = "TextBoxExt_10"
        Me.TextBoxExt_10.Size = New System.Drawing.Size(248, 20)
        Me.TextBoxExt_10.TabIndex = 259
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(398, 281)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 13)
        Me.Label35.TabIndex = 260
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(402, 255)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(33, 13)
        Me.Label34.TabIndex = 258
        '
        'cbTalla1
        '
        Me.cbTalla1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTalla1.Location = New System.Drawing.Point(442, 255)
        Me.cbTalla1.Name = "cbTalla1"
        Me.cbTalla1.Size = New System.Drawing.Size(248, 21)
        Me.cbTalla1.Sorted = True
        Me.cbTalla1.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbTalla1.TabIndex = 257
        '
        'CurrencyTextBox_10
        '
        Me.CurrencyTextBox_10.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_10.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_10.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_10.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_10.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_10.CurrencySymbol = ""
        Me.CurrencyTextBox_10.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_10.Location = New System.Drawing.Point(89, 281)
        Me.CurrencyTextBox_10.Name = "CurrencyTextBox_10"
        Me.CurrencyTextBox_10.NullString = ""
        Me.CurrencyTextBox_10.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_10.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_10.TabIndex = 256
        Me.CurrencyTextBox_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(25, 281)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 13)
        Me.Label33.TabIndex = 255
        '
        'TextBoxExt_08
        '
        Me.TextBoxExt_08.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_08.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_08.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_08.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_08.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_08.Location = New System.Drawing.Point(89, 221)
        Me.TextBoxExt_08.MaxLength = 50
        Me.TextBoxExt_08.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_08.Name = "TextBoxExt_08"
        Me.TextBoxExt_08.Size = New System.Drawing.Size(601, 20)
        Me.TextBoxExt_08.TabIndex = 253
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(34, 221)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(49, 13)
        Me.Label32.TabIndex = 254
        '
        'TextBoxExt_09
        '
        Me.TextBoxExt_09.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_09.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_09.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_09.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_09.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_09.Location = New System.Drawing.Point(272, 281)
        Me.TextBoxExt_09.MaxLength = 10
        Me.TextBoxExt_09.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_09.Name = "TextBoxExt_09"
        Me.TextBoxExt_09.Size = New System.Drawing.Size(80, 20)
        Me.TextBoxExt_09.TabIndex = 251
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(216, 281)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 13)
        Me.Label31.TabIndex = 252
        '
        'CurrencyTextBox_09
        '
        Me.CurrencyTextBox_09.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_09.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_09.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_09.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_09.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_09.CurrencySymbol = "ct."
        Me.CurrencyTextBox_09.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_09.Location = New System.Drawing.Point(89, 255)
        Me.CurrencyTextBox_09.Name = "CurrencyTextBox_09"
        Me.CurrencyTextBox_09.NullString = ""
        Me.CurrencyTextBox_09.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_09.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_09.TabIndex = 250
        Me.CurrencyTextBox_09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(49, 255)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(34, 13)
        Me.Label30.TabIndex = 249
        '
        'CurrencyTextBox_08
        '
        Me.CurrencyTextBox_08.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_08.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_08.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_08.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_08.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_08.Location = New System.Drawing.Point(89, 179)
        Me.CurrencyTextBox_08.Name = "CurrencyTextBox_08"
        Me.CurrencyTextBox_08.NullString = ""
        Me.CurrencyTextBox_08.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_08.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_08.TabIndex = 248
        Me.CurrencyTextBox_08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(28, 179)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(54, 13)
        Me.Label29.TabIndex = 247
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(372, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 13)
        Me.Label28.TabIndex = 246
        '
        'cbSuperficie
        '
        Me.cbSuperficie.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbSuperficie.Location = New System.Drawing.Point(442, 80)
        Me.cbSuperficie.Name = "cbSuperficie"
        Me.cbSuperficie.Size = New System.Drawing.Size(248, 21)
        Me.cbSuperficie.Sorted = True
        Me.cbSuperficie.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbSuperficie.TabIndex = 245
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(363, 53)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 13)
        Me.Label27.TabIndex = 244
        '
        'cbElaboracion
        '
        Me.cbElaboracion.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbElaboracion.Location = New System.Drawing.Point(442, 53)
        Me.cbElaboracion.Name = "cbElaboracion"
        Me.cbElaboracion.Size = New System.Drawing.Size(248, 21)
        Me.cbElaboracion.Sorted = True
        Me.cbElaboracion.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbElaboracion.TabIndex = 243
        '
        'CurrencyTextBox_07
        '
        Me.CurrencyTextBox_07.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_07.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_07.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_07.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_07.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_07.CurrencySymbol = "gramos"
        Me.CurrencyTextBox_07.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_07.Location = New System.Drawing.Point(442, 108)
        Me.CurrencyTextBox_07.Name = "CurrencyTextBox_07"
        Me.CurrencyTextBox_07.NullString = ""
        Me.CurrencyTextBox_07.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetToPreviousValue
        Me.CurrencyTextBox_07.Size = New System.Drawing.Size(122, 20)
        Me.CurrencyTextBox_07.TabIndex = 242
        Me.CurrencyTextBox_07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(402, 108)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 13)
        Me.Label26.TabIndex = 241
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(26, 107)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 13)
        Me.Label24.TabIndex = 232
        '
        'cbAcabado
        '
        Me.cbAcabado.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAcabado.Location = New System.Drawing.Point(89, 107)
        Me.cbAcabado.Name = "cbAcabado"
        Me.cbAcabado.Size = New System.Drawing.Size(248, 21)
        Me.cbAcabado.Sorted = True
        Me.cbAcabado.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbAcabado.TabIndex = 231
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(26, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 13)
        Me.Label22.TabIndex = 230
        '
        'cbGrabado
        '
        Me.cbGrabado.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbGrabado.Location = New System.Drawing.Point(89, 80)
        Me.cbGrabado.Name = "cbGrabado"
        Me.cbGrabado.Size = New System.Drawing.Size(248, 21)
        Me.cbGrabado.Sorted = True
        Me.cbGrabado.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbGrabado.TabIndex = 229
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(45, 53)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 13)
        Me.Label21.TabIndex = 228
        '
        'cbMetal
        '
        Me.cbMetal.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbMetal.Location = New System.Drawing.Point(89, 53)
        Me.cbMetal.Name = "cbMetal"
        Me.cbMetal.Size = New System.Drawing.Size(248, 21)
        Me.cbMetal.Sorted = True
        Me.cbMetal.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbMetal.TabIndex = 227
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(22, 175)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(689, 1)
        Me.Label18.TabIndex = 210
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(19, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(689, 1)
        Me.Label16.TabIndex = 208
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Image = CType(resources.GetObject("Label17.Image"), System.Drawing.Image)
        Me.Label17.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label17.Location = New System.Drawing.Point(11, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(130, 24)
        Me.Label17.TabIndex = 209
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnFichaSiguiente
        '
        Me.btnFichaSiguiente.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnFichaSiguiente.BackColor = System.Drawing.Color.MediumPurple
        Me.btnFichaSiguiente.ButtonType = Syncfusion.Windows.Forms.Tools.ButtonTypes.Next
        Me.btnFichaSiguiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFichaSiguiente.ForeColor = System.Drawing.Color.Black
        Me.btnFichaSiguiente.Location = New System.Drawing.Point(689, 16)
        Me.btnFichaSiguiente.Name = "btnFichaSiguiente"
        Me.btnFichaSiguiente.Size = New System.Drawing.Size(36, 24)
        Me.btnFichaSiguiente.TabIndex = 257
        Me.btnFichaSiguiente.Text = ">>"
        Me.btnFichaSiguiente.UseVisualStyle = False
        '
        'btnFichaAnterior
        '
        Me.btnFichaAnterior.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnFichaAnterior.BackColor = System.Drawing.Color.MediumPurple
        Me.btnFichaAnterior.ButtonType = Syncfusion.Windows.Forms.Tools.ButtonTypes.Previous
        Me.btnFichaAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFichaAnterior.ForeColor = System.Drawing.Color.Black
        Me.btnFichaAnterior.Location = New System.Drawing.Point(649, 16)
        Me.btnFichaAnterior.Name = "btnFichaAnterior"
        Me.btnFichaAnterior.Size = New System.Drawing.Size(36, 24)
        Me.btnFichaAnterior.TabIndex = 257
        Me.btnFichaAnterior.Text = "<<"
        Me.btnFichaAnterior.UseVisualStyle = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(86, 151)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(41, 13)
        Me.Label49.TabIndex = 258
        Me.Label49.Text = "Marca"
        '
        'cbMarcas
        '
        Me.cbMarcas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbMarcas.Location = New System.Drawing.Point(133, 145)
        Me.cbMarcas.Name = "cbMarcas"
        Me.cbMarcas.Size = New System.Drawing.Size(347, 21)
        Me.cbMarcas.Sorted = True
        Me.cbMarcas.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbMarcas.TabIndex = 257
        '
        'Productos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 547)
        Me.Controls.Add(Me.btnFichaAnterior)
        Me.Controls.Add(Me.btnFichaSiguiente)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStripEx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Productos"
        Me.Text = "Productos"
        Me.ToolStripEx.ResumeLayout(False)
        Me.ToolStripEx.PerformLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.Datos.ResumeLayout(False)
        Me.Datos.PerformLayout()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoIVA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFamilia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Buscador.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Atributos.ResumeLayout(False)
        Me.Atributos.PerformLayout()
        CType(Me.PanelGenerador, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGenerador.ResumeLayout(False)
        CType(Me.CurrencyPVPatr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarrasAtr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Prestashop.ResumeLayout(False)
        Me.Prestashop.PerformLayout()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPrestashop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Fotos.ResumeLayout(False)
        CType(Me.Foto6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Foto1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTalla2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTalla1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSuperficie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbElaboracion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAcabado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbGrabado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMetal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMarcas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
