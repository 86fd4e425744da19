Partial Class Clientes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Clientes))
        Me.ToolStripEx = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.btnNueva = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.btnModificarPuntos = New System.Windows.Forms.ToolStripButton()
        Me.btnFacCliente = New System.Windows.Forms.ToolStripButton()
        Me.BtnSalir = New System.Windows.Forms.ToolStripButton()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPuntos = New System.Windows.Forms.Label()
        Me.TextBoxExt_22 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxExt_20 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_19 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_18 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBoxExt_17 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBoxExt_16 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnObservaciones = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ckFE = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBoxExt_15 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBoxExt_14 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBoxExt_13 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBoxExt_12 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ckAgosto = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.IntegerTextBox_02 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.IntegerTextBox_01 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.IntegerTextBox_00 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbTiposIva = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbFormasPago = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBoxExt_11 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxExt_10 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_09 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxExt_08 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxExt_07 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxExt_06 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxExt_05 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxExt_04 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxExt_03 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxExt_02 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Codigo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Nombre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CPostal = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Poblacion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Provincia = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_21 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_00 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.ToolStripEx.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        CType(Me.TextBoxExt_22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckFE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAgosto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiposIva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFormasPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdv3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripEx
        '
        Me.ToolStripEx.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx.Image = Nothing
        Me.ToolStripEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNueva, Me.btnGuardar, Me.btnEliminar, Me.btnImprimir, Me.btnModificarPuntos, Me.btnFacCliente, Me.BtnSalir})
        Me.ToolStripEx.LauncherStyle = CType(2, Syncfusion.Windows.Forms.Tools.LauncherStyle)
        Me.ToolStripEx.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx.Name = "ToolStripEx"
        Me.ToolStripEx.Size = New System.Drawing.Size(878, 40)
        Me.ToolStripEx.TabIndex = 260
        '
        'btnNueva
        '
        Me.btnNueva.Image = CType(resources.GetObject("btnNueva.Image"), System.Drawing.Image)
        Me.btnNueva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Size = New System.Drawing.Size(62, 22)
        Me.btnNueva.Text = "Nuevo"
        Me.btnNueva.ToolTipText = "Nuevo"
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
        'btnEliminar
        '
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(70, 22)
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.ToolTipText = "Anular los datos de la Autonomía"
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
        'btnModificarPuntos
        '
        Me.btnModificarPuntos.Image = CType(resources.GetObject("btnModificarPuntos.Image"), System.Drawing.Image)
        Me.btnModificarPuntos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificarPuntos.Name = "btnModificarPuntos"
        Me.btnModificarPuntos.Size = New System.Drawing.Size(186, 22)
        Me.btnModificarPuntos.Text = "Modificar puntos acumulados"
        '
        'btnFacCliente
        '
        Me.btnFacCliente.Image = CType(resources.GetObject("btnFacCliente.Image"), System.Drawing.Image)
        Me.btnFacCliente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFacCliente.Name = "btnFacCliente"
        Me.btnFacCliente.Size = New System.Drawing.Size(109, 22)
        Me.btnFacCliente.Text = "Facturas cliente"
        Me.btnFacCliente.Visible = False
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
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControlAdv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.Location = New System.Drawing.Point(0, 43)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.Size = New System.Drawing.Size(879, 485)
        Me.TabControlAdv1.TabIndex = 261
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.OneNoteStyleRenderer)
        Me.TabControlAdv1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Controls.Add(Me.Label14)
        Me.TabPageAdv1.Controls.Add(Me.CurrencyTextBox_00)
        Me.TabPageAdv1.Controls.Add(Me.Label8)
        Me.TabPageAdv1.Controls.Add(Me.lblPuntos)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_22)
        Me.TabPageAdv1.Controls.Add(Me.Label16)
        Me.TabPageAdv1.Controls.Add(Me.Label13)
        Me.TabPageAdv1.Controls.Add(Me.Label15)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_20)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_19)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_18)
        Me.TabPageAdv1.Controls.Add(Me.Label49)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_17)
        Me.TabPageAdv1.Controls.Add(Me.Label52)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_16)
        Me.TabPageAdv1.Controls.Add(Me.Label53)
        Me.TabPageAdv1.Controls.Add(Me.btnObservaciones)
        Me.TabPageAdv1.Controls.Add(Me.ckFE)
        Me.TabPageAdv1.Controls.Add(Me.Label30)
        Me.TabPageAdv1.Controls.Add(Me.Label31)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_15)
        Me.TabPageAdv1.Controls.Add(Me.Label26)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_14)
        Me.TabPageAdv1.Controls.Add(Me.Label27)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_13)
        Me.TabPageAdv1.Controls.Add(Me.Label28)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_12)
        Me.TabPageAdv1.Controls.Add(Me.Label29)
        Me.TabPageAdv1.Controls.Add(Me.Label18)
        Me.TabPageAdv1.Controls.Add(Me.Label19)
        Me.TabPageAdv1.Controls.Add(Me.ckAgosto)
        Me.TabPageAdv1.Controls.Add(Me.IntegerTextBox_02)
        Me.TabPageAdv1.Controls.Add(Me.IntegerTextBox_01)
        Me.TabPageAdv1.Controls.Add(Me.IntegerTextBox_00)
        Me.TabPageAdv1.Controls.Add(Me.Label22)
        Me.TabPageAdv1.Controls.Add(Me.Label21)
        Me.TabPageAdv1.Controls.Add(Me.cbTiposIva)
        Me.TabPageAdv1.Controls.Add(Me.Label20)
        Me.TabPageAdv1.Controls.Add(Me.cbFormasPago)
        Me.TabPageAdv1.Controls.Add(Me.Label50)
        Me.TabPageAdv1.Controls.Add(Me.Label51)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_11)
        Me.TabPageAdv1.Controls.Add(Me.Label12)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_10)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_09)
        Me.TabPageAdv1.Controls.Add(Me.Label10)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_08)
        Me.TabPageAdv1.Controls.Add(Me.Label9)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_07)
        Me.TabPageAdv1.Controls.Add(Me.Label7)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_06)
        Me.TabPageAdv1.Controls.Add(Me.Label6)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_05)
        Me.TabPageAdv1.Controls.Add(Me.Label5)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_04)
        Me.TabPageAdv1.Controls.Add(Me.Label4)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_03)
        Me.TabPageAdv1.Controls.Add(Me.Label3)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_02)
        Me.TabPageAdv1.Controls.Add(Me.Label2)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_01)
        Me.TabPageAdv1.Controls.Add(Me.Label1)
        Me.TabPageAdv1.Controls.Add(Me.TextBoxExt_00)
        Me.TabPageAdv1.Controls.Add(Me.Label11)
        Me.TabPageAdv1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Location = New System.Drawing.Point(1, 28)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.Size = New System.Drawing.Size(876, 455)
        Me.TabPageAdv1.TabIndex = 1
        Me.TabPageAdv1.Text = "Datos generales"
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 7.5!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(655, 303)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 12)
        Me.Label8.TabIndex = 234
        Me.Label8.Text = "doble clic para cargar tienda"
        '
        'lblPuntos
        '
        Me.lblPuntos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPuntos.ForeColor = System.Drawing.Color.Red
        Me.lblPuntos.Location = New System.Drawing.Point(405, 16)
        Me.lblPuntos.Name = "lblPuntos"
        Me.lblPuntos.Size = New System.Drawing.Size(164, 16)
        Me.lblPuntos.TabIndex = 233
        Me.lblPuntos.Text = "0 puntos acumulados"
        Me.lblPuntos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxExt_22
        '
        Me.TextBoxExt_22.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_22.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_22.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_22.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_22.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_22.Location = New System.Drawing.Point(654, 417)
        Me.TextBoxExt_22.MaxLength = 7
        Me.TextBoxExt_22.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_22.Name = "TextBoxExt_22"
        Me.TextBoxExt_22.Size = New System.Drawing.Size(160, 20)
        Me.TextBoxExt_22.TabIndex = 232
        Me.TextBoxExt_22.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(402, 446)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 13)
        Me.Label16.TabIndex = 231
        Me.Label16.Text = "Fax"
        Me.Label16.Visible = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(40, 373)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(535, 1)
        Me.Label13.TabIndex = 229
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Image = CType(resources.GetObject("Label15.Image"), System.Drawing.Image)
        Me.Label15.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label15.Location = New System.Drawing.Point(11, 351)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 24)
        Me.Label15.TabIndex = 230
        Me.Label15.Text = "Contacto"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxExt_20
        '
        Me.TextBoxExt_20.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_20.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_20.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_20.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_20.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_20.Location = New System.Drawing.Point(447, 439)
        Me.TextBoxExt_20.MaxLength = 15
        Me.TextBoxExt_20.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_20.Name = "TextBoxExt_20"
        Me.TextBoxExt_20.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_20.TabIndex = 227
        Me.TextBoxExt_20.Visible = False
        '
        'TextBoxExt_19
        '
        Me.TextBoxExt_19.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_19.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_19.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_19.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_19.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_19.Location = New System.Drawing.Point(257, 439)
        Me.TextBoxExt_19.MaxLength = 15
        Me.TextBoxExt_19.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_19.Name = "TextBoxExt_19"
        Me.TextBoxExt_19.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_19.TabIndex = 226
        Me.TextBoxExt_19.Visible = False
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
        Me.TextBoxExt_18.Location = New System.Drawing.Point(109, 439)
        Me.TextBoxExt_18.MaxLength = 15
        Me.TextBoxExt_18.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_18.Name = "TextBoxExt_18"
        Me.TextBoxExt_18.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_18.TabIndex = 224
        Me.TextBoxExt_18.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(25, 443)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(61, 13)
        Me.Label49.TabIndex = 225
        Me.Label49.Text = "Teléfonos"
        Me.Label49.Visible = False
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
        Me.TextBoxExt_17.Location = New System.Drawing.Point(654, 280)
        Me.TextBoxExt_17.MaxLength = 100
        Me.TextBoxExt_17.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_17.Name = "TextBoxExt_17"
        Me.TextBoxExt_17.Size = New System.Drawing.Size(160, 20)
        Me.TextBoxExt_17.TabIndex = 222
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(25, 417)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(41, 13)
        Me.Label52.TabIndex = 223
        Me.Label52.Text = "e-Mail"
        Me.Label52.Visible = False
        '
        'TextBoxExt_16
        '
        Me.TextBoxExt_16.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_16.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_16.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_16.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_16.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_16.Location = New System.Drawing.Point(109, 387)
        Me.TextBoxExt_16.MaxLength = 100
        Me.TextBoxExt_16.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_16.Name = "TextBoxExt_16"
        Me.TextBoxExt_16.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_16.TabIndex = 220
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(25, 391)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(52, 13)
        Me.Label53.TabIndex = 221
        Me.Label53.Text = "Nombre"
        '
        'btnObservaciones
        '
        Me.btnObservaciones.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnObservaciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnObservaciones.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnObservaciones.Location = New System.Drawing.Point(664, 349)
        Me.btnObservaciones.Name = "btnObservaciones"
        Me.btnObservaciones.Size = New System.Drawing.Size(130, 29)
        Me.btnObservaciones.TabIndex = 219
        Me.btnObservaciones.Text = "Observaciones"
        Me.btnObservaciones.UseVisualStyle = True
        Me.btnObservaciones.Visible = False
        '
        'ckFE
        '
        Me.ckFE.Location = New System.Drawing.Point(654, 338)
        Me.ckFE.Name = "ckFE"
        Me.ckFE.Size = New System.Drawing.Size(180, 16)
        Me.ckFE.TabIndex = 218
        Me.ckFE.Text = "Enviar factura por e-mail"
        Me.ckFE.ThemesEnabled = False
        Me.ckFE.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(629, 409)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(240, 1)
        Me.Label30.TabIndex = 213
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Image = CType(resources.GetObject("Label31.Image"), System.Drawing.Image)
        Me.Label31.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label31.Location = New System.Drawing.Point(600, 387)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(173, 24)
        Me.Label31.TabIndex = 214
        Me.Label31.Text = "Código Contable"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label31.Visible = False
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
        Me.TextBoxExt_15.Location = New System.Drawing.Point(735, 129)
        Me.TextBoxExt_15.MaxLength = 10
        Me.TextBoxExt_15.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_15.Name = "TextBoxExt_15"
        Me.TextBoxExt_15.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxExt_15.TabIndex = 208
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(651, 133)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 13)
        Me.Label26.TabIndex = 212
        Me.Label26.Text = "Cuenta"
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
        Me.TextBoxExt_14.Location = New System.Drawing.Point(735, 103)
        Me.TextBoxExt_14.MaxLength = 2
        Me.TextBoxExt_14.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_14.Name = "TextBoxExt_14"
        Me.TextBoxExt_14.Size = New System.Drawing.Size(22, 20)
        Me.TextBoxExt_14.TabIndex = 207
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(651, 107)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 211
        Me.Label27.Text = "Dígito"
        '
        'TextBoxExt_13
        '
        Me.TextBoxExt_13.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_13.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_13.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_13.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_13.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_13.Location = New System.Drawing.Point(735, 77)
        Me.TextBoxExt_13.MaxLength = 4
        Me.TextBoxExt_13.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_13.Name = "TextBoxExt_13"
        Me.TextBoxExt_13.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxExt_13.TabIndex = 206
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(651, 81)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 13)
        Me.Label28.TabIndex = 210
        Me.Label28.Text = "Agencia"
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
        Me.TextBoxExt_12.Location = New System.Drawing.Point(735, 51)
        Me.TextBoxExt_12.MaxLength = 4
        Me.TextBoxExt_12.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_12.Name = "TextBoxExt_12"
        Me.TextBoxExt_12.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxExt_12.TabIndex = 205
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(651, 55)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 13)
        Me.Label29.TabIndex = 209
        Me.Label29.Text = "Entidad"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(629, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(240, 1)
        Me.Label18.TabIndex = 203
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Image = CType(resources.GetObject("Label19.Image"), System.Drawing.Image)
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label19.Location = New System.Drawing.Point(600, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(154, 24)
        Me.Label19.TabIndex = 204
        Me.Label19.Text = "Datos bancarios"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckAgosto
        '
        Me.ckAgosto.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckAgosto.Location = New System.Drawing.Point(348, 338)
        Me.ckAgosto.Name = "ckAgosto"
        Me.ckAgosto.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckAgosto.Size = New System.Drawing.Size(221, 19)
        Me.ckAgosto.TabIndex = 189
        Me.ckAgosto.Text = "No atiende vencimientos  en Agosto"
        Me.ckAgosto.ThemesEnabled = False
        Me.ckAgosto.Visible = False
        '
        'IntegerTextBox_02
        '
        Me.IntegerTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_02.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_02.Location = New System.Drawing.Point(535, 307)
        Me.IntegerTextBox_02.Name = "IntegerTextBox_02"
        Me.IntegerTextBox_02.NullString = "0"
        Me.IntegerTextBox_02.OnValidationFailed = CType(2, Syncfusion.Windows.Forms.Tools.OnValidationFailed)
        Me.IntegerTextBox_02.Size = New System.Drawing.Size(34, 20)
        Me.IntegerTextBox_02.TabIndex = 187
        Me.IntegerTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IntegerTextBox_02.Visible = False
        '
        'IntegerTextBox_01
        '
        Me.IntegerTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_01.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_01.Location = New System.Drawing.Point(495, 307)
        Me.IntegerTextBox_01.Name = "IntegerTextBox_01"
        Me.IntegerTextBox_01.NullString = "0"
        Me.IntegerTextBox_01.OnValidationFailed = CType(2, Syncfusion.Windows.Forms.Tools.OnValidationFailed)
        Me.IntegerTextBox_01.Size = New System.Drawing.Size(34, 20)
        Me.IntegerTextBox_01.TabIndex = 186
        Me.IntegerTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IntegerTextBox_01.Visible = False
        '
        'IntegerTextBox_00
        '
        Me.IntegerTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_00.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_00.Location = New System.Drawing.Point(455, 307)
        Me.IntegerTextBox_00.Name = "IntegerTextBox_00"
        Me.IntegerTextBox_00.NullString = "0"
        Me.IntegerTextBox_00.OnValidationFailed = CType(2, Syncfusion.Windows.Forms.Tools.OnValidationFailed)
        Me.IntegerTextBox_00.Size = New System.Drawing.Size(34, 20)
        Me.IntegerTextBox_00.TabIndex = 185
        Me.IntegerTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IntegerTextBox_00.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(372, 311)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(86, 13)
        Me.Label22.TabIndex = 192
        Me.Label22.Text = "Días de pago "
        Me.Label22.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(66, 311)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 13)
        Me.Label21.TabIndex = 191
        Me.Label21.Text = "Tipo de I.V.A."
        '
        'cbTiposIva
        '
        Me.cbTiposIva.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiposIva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTiposIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTiposIva.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTiposIva.Location = New System.Drawing.Point(163, 307)
        Me.cbTiposIva.Name = "cbTiposIva"
        Me.cbTiposIva.Size = New System.Drawing.Size(203, 21)
        Me.cbTiposIva.Style = CType(4, Syncfusion.Windows.Forms.VisualStyle)
        Me.cbTiposIva.TabIndex = 184
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(66, 284)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 13)
        Me.Label20.TabIndex = 190
        Me.Label20.Text = "Forma de pago"
        '
        'cbFormasPago
        '
        Me.cbFormasPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbFormasPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormasPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbFormasPago.Location = New System.Drawing.Point(163, 280)
        Me.cbFormasPago.Name = "cbFormasPago"
        Me.cbFormasPago.Size = New System.Drawing.Size(406, 21)
        Me.cbFormasPago.Sorted = True
        Me.cbFormasPago.Style = CType(4, Syncfusion.Windows.Forms.VisualStyle)
        Me.cbFormasPago.TabIndex = 183
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(40, 260)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(535, 1)
        Me.Label50.TabIndex = 181
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Image = CType(resources.GetObject("Label51.Image"), System.Drawing.Image)
        Me.Label51.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label51.Location = New System.Drawing.Point(11, 238)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 24)
        Me.Label51.TabIndex = 182
        Me.Label51.Text = "Facturación"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.TextBoxExt_11.Location = New System.Drawing.Point(441, 198)
        Me.TextBoxExt_11.MaxLength = 15
        Me.TextBoxExt_11.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_11.Name = "TextBoxExt_11"
        Me.TextBoxExt_11.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_11.TabIndex = 163
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(401, 202)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 13)
        Me.Label12.TabIndex = 177
        Me.Label12.Text = "País"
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
        Me.TextBoxExt_10.Location = New System.Drawing.Point(251, 198)
        Me.TextBoxExt_10.MaxLength = 15
        Me.TextBoxExt_10.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_10.Name = "TextBoxExt_10"
        Me.TextBoxExt_10.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_10.TabIndex = 162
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
        Me.TextBoxExt_09.Location = New System.Drawing.Point(103, 198)
        Me.TextBoxExt_09.MaxLength = 15
        Me.TextBoxExt_09.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_09.Name = "TextBoxExt_09"
        Me.TextBoxExt_09.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_09.TabIndex = 161
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(19, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 176
        Me.Label10.Text = "Teléfonos"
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
        Me.TextBoxExt_08.Location = New System.Drawing.Point(103, 172)
        Me.TextBoxExt_08.MaxLength = 50
        Me.TextBoxExt_08.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_08.Name = "TextBoxExt_08"
        Me.TextBoxExt_08.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_08.TabIndex = 160
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(19, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 175
        Me.Label9.Text = "e-Mail"
        '
        'TextBoxExt_07
        '
        Me.TextBoxExt_07.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_07.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_07.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_07.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_07.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_07.Location = New System.Drawing.Point(103, 142)
        Me.TextBoxExt_07.MaxLength = 50
        Me.TextBoxExt_07.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_07.Name = "TextBoxExt_07"
        Me.TextBoxExt_07.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_07.TabIndex = 157
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(19, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Provincia"
        '
        'TextBoxExt_06
        '
        Me.TextBoxExt_06.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_06.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_06.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_06.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_06.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_06.Location = New System.Drawing.Point(300, 116)
        Me.TextBoxExt_06.MaxLength = 50
        Me.TextBoxExt_06.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_06.Name = "TextBoxExt_06"
        Me.TextBoxExt_06.Size = New System.Drawing.Size(269, 20)
        Me.TextBoxExt_06.TabIndex = 156
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(216, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 172
        Me.Label6.Text = "Población"
        '
        'TextBoxExt_05
        '
        Me.TextBoxExt_05.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_05.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_05.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_05.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_05.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_05.Location = New System.Drawing.Point(103, 116)
        Me.TextBoxExt_05.MaxLength = 10
        Me.TextBoxExt_05.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_05.Name = "TextBoxExt_05"
        Me.TextBoxExt_05.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxExt_05.TabIndex = 155
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(19, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 171
        Me.Label5.Text = "Código postal"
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
        Me.TextBoxExt_04.Location = New System.Drawing.Point(103, 90)
        Me.TextBoxExt_04.MaxLength = 50
        Me.TextBoxExt_04.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_04.Name = "TextBoxExt_04"
        Me.TextBoxExt_04.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_04.TabIndex = 154
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(19, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 170
        Me.Label4.Text = "Dirección_2"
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
        Me.TextBoxExt_03.Location = New System.Drawing.Point(103, 64)
        Me.TextBoxExt_03.MaxLength = 50
        Me.TextBoxExt_03.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_03.Name = "TextBoxExt_03"
        Me.TextBoxExt_03.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_03.TabIndex = 153
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(19, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 169
        Me.Label3.Text = "Dirección"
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
        Me.TextBoxExt_02.Location = New System.Drawing.Point(103, 38)
        Me.TextBoxExt_02.MaxLength = 50
        Me.TextBoxExt_02.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_02.Name = "TextBoxExt_02"
        Me.TextBoxExt_02.Size = New System.Drawing.Size(466, 20)
        Me.TextBoxExt_02.TabIndex = 152
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(19, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "Nombre"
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
        Me.TextBoxExt_01.Location = New System.Drawing.Point(268, 12)
        Me.TextBoxExt_01.MaxLength = 20
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxExt_01.TabIndex = 151
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(216, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 167
        Me.Label1.Text = "Nif/Dni"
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(103, 12)
        Me.TextBoxExt_00.MaxLength = 6
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxExt_00.TabIndex = 150
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(19, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 166
        Me.Label11.Text = "Código"
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Controls.Add(Me.ListView1)
        Me.TabPageAdv3.Controls.Add(Me.GroupBox1)
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv3.Location = New System.Drawing.Point(1, 28)
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.Size = New System.Drawing.Size(876, 455)
        Me.TabPageAdv3.TabIndex = 3
        Me.TabPageAdv3.Text = "Buscar               "
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Codigo, Me.Nombre, Me.CPostal, Me.Poblacion, Me.Provincia})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 68)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(875, 384)
        Me.ListView1.TabIndex = 276
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Codigo
        '
        Me.Codigo.Text = "Código"
        '
        'Nombre
        '
        Me.Nombre.Text = "Nombre"
        Me.Nombre.Width = 400
        '
        'CPostal
        '
        Me.CPostal.Text = "C.Postal"
        '
        'Poblacion
        '
        Me.Poblacion.Text = "Población"
        Me.Poblacion.Width = 150
        '
        'Provincia
        '
        Me.Provincia.Text = "Provincia"
        Me.Provincia.Width = 180
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.TextBoxExt_21)
        Me.GroupBox1.Controls.Add(Me.cbCampo)
        Me.GroupBox1.Controls.Add(Me.cbSelector)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(870, 65)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBuscar.Location = New System.Drawing.Point(734, 30)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(130, 29)
        Me.btnBuscar.TabIndex = 220
        Me.btnBuscar.Text = "Procesar"
        Me.btnBuscar.UseVisualStyle = True
        '
        'TextBoxExt_21
        '
        Me.TextBoxExt_21.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxExt_21.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_21.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_21.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_21.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_21.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_21.Location = New System.Drawing.Point(5, 37)
        Me.TextBoxExt_21.MaxLength = 50
        Me.TextBoxExt_21.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_21.Name = "TextBoxExt_21"
        Me.TextBoxExt_21.Size = New System.Drawing.Size(713, 20)
        Me.TextBoxExt_21.TabIndex = 161
        Me.TextBoxExt_21.Text = "Introduzca el dato a buscar"
        '
        'cbCampo
        '
        Me.cbCampo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCampo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCampo.Items.AddRange(New Object() {"Nombre", "Dirección", "Población", "Provincia"})
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "Nombre"))
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "Dirección"))
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "Población"))
        Me.cbCampo.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbCampo, "Provincia"))
        Me.cbCampo.Location = New System.Drawing.Point(258, 10)
        Me.cbCampo.Name = "cbCampo"
        Me.cbCampo.Size = New System.Drawing.Size(226, 19)
        Me.cbCampo.Style = CType(4, Syncfusion.Windows.Forms.VisualStyle)
        Me.cbCampo.TabIndex = 160
        Me.cbCampo.Text = "Nombre"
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
        Me.cbSelector.Style = CType(4, Syncfusion.Windows.Forms.VisualStyle)
        Me.cbSelector.TabIndex = 159
        Me.cbSelector.Text = "Contenga"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(618, 205)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 349
        Me.Label14.Text = "Cada punto vale"
        '
        'CurrencyTextBox_00
        '
        Me.CurrencyTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_00.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_00.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_00.Location = New System.Drawing.Point(735, 202)
        Me.CurrencyTextBox_00.Name = "CurrencyTextBox_00"
        Me.CurrencyTextBox_00.NullString = ""
        Me.CurrencyTextBox_00.OnValidationFailed = CType(2, Syncfusion.Windows.Forms.Tools.OnValidationFailed)
        Me.CurrencyTextBox_00.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_00.TabIndex = 348
        Me.CurrencyTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Clientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 529)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.ToolStripEx)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Clientes"
        Me.Text = "Clientes"
        Me.ToolStripEx.ResumeLayout(False)
        Me.ToolStripEx.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv1.PerformLayout()
        CType(Me.TextBoxExt_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckFE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckAgosto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiposIva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFormasPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdv3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
