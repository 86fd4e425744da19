Partial Class Parametros
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Parametros))
        Me.ToolStripEx = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.BtnSalir = New System.Windows.Forms.ToolStripButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.PercentTextBox_05 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.PercentTextBox_06 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.PercentTextBox_07 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.PercentTextBox_08 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PercentTextBox_09 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PercentTextBox_04 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PercentTextBox_03 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PercentTextBox_02 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PercentTextBox_01 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PercentTextBox_00 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_01 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_02 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnDir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnBorrarLogoTicket = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnLogoTicket = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.logoTicket = New System.Windows.Forms.PictureBox()
        Me.TextBoxExt_02 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_03 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_04 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_05 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_06 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_07 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_08 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_09 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_10 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxExt_11 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.IntegerTextBox_00 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_03 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxExt_12 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_13 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_14 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_15 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_16 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbImpresoras = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.IntegerTextBox_04 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.IntegerTextBox_05 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxExt_18 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_17 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.CurrencyTextBox_00 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ckAlquiler = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ckRefEnVentas = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ckDobleTicket = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.TextBoxExt_19 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbIdioma = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxExt_24 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_23 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_22 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_21 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_20 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_27 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_26 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TextBoxExt_25 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.ckMarcas = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ckRedondearDTOs = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ToolStripEx.SuspendLayout()
        CType(Me.PercentTextBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoTicket, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbImpresoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAlquiler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckRefEnVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDobleTicket, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbIdioma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMarcas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckRedondearDTOs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripEx
        '
        Me.ToolStripEx.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx.Image = Nothing
        Me.ToolStripEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGuardar, Me.BtnSalir})
        Me.ToolStripEx.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.Office12
        Me.ToolStripEx.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx.Name = "ToolStripEx"
        Me.ToolStripEx.Size = New System.Drawing.Size(918, 40)
        Me.ToolStripEx.TabIndex = 261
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
        'BtnSalir
        '
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(49, 22)
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.ToolTipText = "Cerrar formulario"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(41, 62)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(480, 1)
        Me.Label50.TabIndex = 264
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Navy
        Me.Label51.Image = CType(resources.GetObject("Label51.Image"), System.Drawing.Image)
        Me.Label51.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label51.Location = New System.Drawing.Point(12, 40)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(134, 24)
        Me.Label51.TabIndex = 265
        Me.Label51.Text = "Tipos de Iva"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PercentTextBox_05
        '
        Me.PercentTextBox_05.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_05.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_05.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_05.DoubleValue = 0.0R
        Me.PercentTextBox_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_05.Location = New System.Drawing.Point(203, 129)
        Me.PercentTextBox_05.MaxValue = 100.0R
        Me.PercentTextBox_05.MinValue = -100.0R
        Me.PercentTextBox_05.Name = "PercentTextBox_05"
        Me.PercentTextBox_05.NullString = "0,00 %"
        Me.PercentTextBox_05.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_05.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_05.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_05.TabIndex = 271
        Me.PercentTextBox_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PercentTextBox_06
        '
        Me.PercentTextBox_06.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_06.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_06.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_06.DoubleValue = 0.0R
        Me.PercentTextBox_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_06.Location = New System.Drawing.Point(263, 129)
        Me.PercentTextBox_06.MaxValue = 100.0R
        Me.PercentTextBox_06.MinValue = -100.0R
        Me.PercentTextBox_06.Name = "PercentTextBox_06"
        Me.PercentTextBox_06.NullString = "0,00 %"
        Me.PercentTextBox_06.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_06.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_06.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_06.TabIndex = 272
        Me.PercentTextBox_06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PercentTextBox_07
        '
        Me.PercentTextBox_07.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_07.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_07.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_07.DoubleValue = 0.0R
        Me.PercentTextBox_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_07.Location = New System.Drawing.Point(323, 129)
        Me.PercentTextBox_07.MaxValue = 100.0R
        Me.PercentTextBox_07.MinValue = -100.0R
        Me.PercentTextBox_07.Name = "PercentTextBox_07"
        Me.PercentTextBox_07.NullString = "0,00 %"
        Me.PercentTextBox_07.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_07.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_07.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_07.TabIndex = 273
        Me.PercentTextBox_07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PercentTextBox_08
        '
        Me.PercentTextBox_08.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_08.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_08.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_08.DoubleValue = 0.0R
        Me.PercentTextBox_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_08.Location = New System.Drawing.Point(383, 129)
        Me.PercentTextBox_08.MaxValue = 100.0R
        Me.PercentTextBox_08.MinValue = -100.0R
        Me.PercentTextBox_08.Name = "PercentTextBox_08"
        Me.PercentTextBox_08.NullString = "0,00 %"
        Me.PercentTextBox_08.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_08.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_08.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_08.TabIndex = 274
        Me.PercentTextBox_08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(40, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(127, 13)
        Me.Label17.TabIndex = 282
        Me.Label17.Text = "Recargo de Equivalencia"
        '
        'PercentTextBox_09
        '
        Me.PercentTextBox_09.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_09.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_09.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_09.DoubleValue = 0.0R
        Me.PercentTextBox_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_09.Location = New System.Drawing.Point(443, 129)
        Me.PercentTextBox_09.MaxValue = 100.0R
        Me.PercentTextBox_09.MinValue = -100.0R
        Me.PercentTextBox_09.Name = "PercentTextBox_09"
        Me.PercentTextBox_09.NullString = "0,00 %"
        Me.PercentTextBox_09.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_09.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_09.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_09.TabIndex = 275
        Me.PercentTextBox_09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(460, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 13)
        Me.Label16.TabIndex = 281
        Me.Label16.Text = "Tipo 5"
        '
        'PercentTextBox_04
        '
        Me.PercentTextBox_04.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_04.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_04.DoubleValue = 0.0R
        Me.PercentTextBox_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_04.Location = New System.Drawing.Point(443, 97)
        Me.PercentTextBox_04.MaxValue = 100.0R
        Me.PercentTextBox_04.MinValue = -100.0R
        Me.PercentTextBox_04.Name = "PercentTextBox_04"
        Me.PercentTextBox_04.NullString = "0,00 %"
        Me.PercentTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_04.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_04.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_04.TabIndex = 270
        Me.PercentTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(400, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 13)
        Me.Label15.TabIndex = 280
        Me.Label15.Text = "Tipo 4"
        '
        'PercentTextBox_03
        '
        Me.PercentTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_03.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_03.DoubleValue = 0.0R
        Me.PercentTextBox_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_03.Location = New System.Drawing.Point(383, 97)
        Me.PercentTextBox_03.MaxValue = 100.0R
        Me.PercentTextBox_03.MinValue = -100.0R
        Me.PercentTextBox_03.Name = "PercentTextBox_03"
        Me.PercentTextBox_03.NullString = "0,00 %"
        Me.PercentTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_03.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_03.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_03.TabIndex = 269
        Me.PercentTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(340, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 279
        Me.Label14.Text = "Tipo 3"
        '
        'PercentTextBox_02
        '
        Me.PercentTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_02.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_02.DoubleValue = 0.0R
        Me.PercentTextBox_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_02.Location = New System.Drawing.Point(323, 97)
        Me.PercentTextBox_02.MaxValue = 100.0R
        Me.PercentTextBox_02.MinValue = -100.0R
        Me.PercentTextBox_02.Name = "PercentTextBox_02"
        Me.PercentTextBox_02.NullString = "0,00 %"
        Me.PercentTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_02.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_02.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_02.TabIndex = 268
        Me.PercentTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(280, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 278
        Me.Label13.Text = "Tipo 2"
        '
        'PercentTextBox_01
        '
        Me.PercentTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_01.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_01.DoubleValue = 0.0R
        Me.PercentTextBox_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_01.Location = New System.Drawing.Point(263, 97)
        Me.PercentTextBox_01.MaxValue = 100.0R
        Me.PercentTextBox_01.MinValue = -100.0R
        Me.PercentTextBox_01.Name = "PercentTextBox_01"
        Me.PercentTextBox_01.NullString = "0,00 %"
        Me.PercentTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_01.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_01.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_01.TabIndex = 267
        Me.PercentTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(219, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 277
        Me.Label12.Text = "Tipo 1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(40, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 13)
        Me.Label11.TabIndex = 276
        Me.Label11.Text = "Impuesto Valor Añadido"
        '
        'PercentTextBox_00
        '
        Me.PercentTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_00.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_00.DoubleValue = 0.0R
        Me.PercentTextBox_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_00.Location = New System.Drawing.Point(202, 97)
        Me.PercentTextBox_00.MaxValue = 100.0R
        Me.PercentTextBox_00.MinValue = -100.0R
        Me.PercentTextBox_00.Name = "PercentTextBox_00"
        Me.PercentTextBox_00.NullString = "0,00 %"
        Me.PercentTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.PercentTextBox_00.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentTextBox_00.Size = New System.Drawing.Size(54, 20)
        Me.PercentTextBox_00.TabIndex = 266
        Me.PercentTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(41, 194)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(225, 1)
        Me.Label33.TabIndex = 289
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Image = CType(resources.GetObject("Label34.Image"), System.Drawing.Image)
        Me.Label34.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label34.Location = New System.Drawing.Point(12, 172)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 24)
        Me.Label34.TabIndex = 290
        Me.Label34.Text = "Numeradores"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IntegerTextBox_01
        '
        Me.IntegerTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_01.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_01.Location = New System.Drawing.Point(417, 231)
        Me.IntegerTextBox_01.Name = "IntegerTextBox_01"
        Me.IntegerTextBox_01.NullString = "0"
        Me.IntegerTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_01.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_01.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_01.TabIndex = 284
        Me.IntegerTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(295, 238)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(93, 13)
        Me.Label32.TabIndex = 288
        Me.Label32.Text = "Número de cliente"
        '
        'IntegerTextBox_02
        '
        Me.IntegerTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_02.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_02.Location = New System.Drawing.Point(417, 205)
        Me.IntegerTextBox_02.Name = "IntegerTextBox_02"
        Me.IntegerTextBox_02.NullString = "0"
        Me.IntegerTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_02.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_02.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_02.TabIndex = 285
        Me.IntegerTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(295, 212)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(110, 13)
        Me.Label21.TabIndex = 287
        Me.Label21.Text = "Número de proveedor"
        '
        'btnDir
        '
        Me.btnDir.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnDir.Image = CType(resources.GetObject("btnDir.Image"), System.Drawing.Image)
        Me.btnDir.Location = New System.Drawing.Point(12, 493)
        Me.btnDir.Name = "btnDir"
        Me.btnDir.Size = New System.Drawing.Size(24, 20)
        Me.btnDir.TabIndex = 297
        Me.btnDir.Tag = "Cli"
        Me.btnDir.Visible = False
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(-1, 529)
        Me.TextBoxExt_00.MaxLength = 150
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxExt_00.TabIndex = 293
        Me.TextBoxExt_00.Visible = False
        '
        'TextBoxExt_01
        '
        Me.TextBoxExt_01.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_01.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_01.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_01.Location = New System.Drawing.Point(608, 68)
        Me.TextBoxExt_01.MaxLength = 36
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_01.TabIndex = 305
        Me.TextBoxExt_01.Text = "Nombre de la tienda"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(311, 463)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(225, 1)
        Me.Label3.TabIndex = 306
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label4.Location = New System.Drawing.Point(308, 441)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 307
        Me.Label4.Text = "Logo"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBorrarLogoTicket
        '
        Me.btnBorrarLogoTicket.BackColor = System.Drawing.SystemColors.Control
        Me.btnBorrarLogoTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarLogoTicket.ForeColor = System.Drawing.Color.Red
        Me.btnBorrarLogoTicket.Location = New System.Drawing.Point(509, 439)
        Me.btnBorrarLogoTicket.Name = "btnBorrarLogoTicket"
        Me.btnBorrarLogoTicket.Size = New System.Drawing.Size(27, 25)
        Me.btnBorrarLogoTicket.TabIndex = 310
        Me.btnBorrarLogoTicket.Text = "-"
        '
        'btnLogoTicket
        '
        Me.btnLogoTicket.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogoTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogoTicket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLogoTicket.Location = New System.Drawing.Point(482, 439)
        Me.btnLogoTicket.Name = "btnLogoTicket"
        Me.btnLogoTicket.Size = New System.Drawing.Size(27, 25)
        Me.btnLogoTicket.TabIndex = 309
        Me.btnLogoTicket.Text = "+"
        '
        'logoTicket
        '
        Me.logoTicket.InitialImage = CType(resources.GetObject("logoTicket.InitialImage"), System.Drawing.Image)
        Me.logoTicket.Location = New System.Drawing.Point(311, 467)
        Me.logoTicket.Name = "logoTicket"
        Me.logoTicket.Size = New System.Drawing.Size(243, 115)
        Me.logoTicket.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.logoTicket.TabIndex = 308
        Me.logoTicket.TabStop = False
        '
        'TextBoxExt_02
        '
        Me.TextBoxExt_02.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_02.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_02.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_02.Location = New System.Drawing.Point(608, 94)
        Me.TextBoxExt_02.MaxLength = 36
        Me.TextBoxExt_02.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_02.Name = "TextBoxExt_02"
        Me.TextBoxExt_02.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_02.TabIndex = 311
        Me.TextBoxExt_02.Text = "Nombre Fiscal"
        '
        'TextBoxExt_03
        '
        Me.TextBoxExt_03.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_03.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_03.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_03.Location = New System.Drawing.Point(608, 120)
        Me.TextBoxExt_03.MaxLength = 36
        Me.TextBoxExt_03.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_03.Name = "TextBoxExt_03"
        Me.TextBoxExt_03.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_03.TabIndex = 312
        Me.TextBoxExt_03.Text = "Dirección"
        '
        'TextBoxExt_04
        '
        Me.TextBoxExt_04.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_04.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_04.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_04.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_04.Location = New System.Drawing.Point(608, 146)
        Me.TextBoxExt_04.MaxLength = 36
        Me.TextBoxExt_04.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_04.Name = "TextBoxExt_04"
        Me.TextBoxExt_04.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_04.TabIndex = 313
        Me.TextBoxExt_04.Text = "NIF / CIF"
        '
        'TextBoxExt_05
        '
        Me.TextBoxExt_05.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_05.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_05.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_05.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_05.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_05.Location = New System.Drawing.Point(608, 172)
        Me.TextBoxExt_05.MaxLength = 36
        Me.TextBoxExt_05.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_05.Name = "TextBoxExt_05"
        Me.TextBoxExt_05.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_05.TabIndex = 314
        Me.TextBoxExt_05.Text = "Contacto"
        '
        'TextBoxExt_06
        '
        Me.TextBoxExt_06.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_06.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_06.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_06.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_06.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_06.Location = New System.Drawing.Point(608, 238)
        Me.TextBoxExt_06.MaxLength = 36
        Me.TextBoxExt_06.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_06.Name = "TextBoxExt_06"
        Me.TextBoxExt_06.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_06.TabIndex = 315
        Me.TextBoxExt_06.Text = "El ticket es imprescindible para"
        '
        'TextBoxExt_07
        '
        Me.TextBoxExt_07.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_07.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_07.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_07.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_07.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_07.Location = New System.Drawing.Point(608, 264)
        Me.TextBoxExt_07.MaxLength = 36
        Me.TextBoxExt_07.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_07.Name = "TextBoxExt_07"
        Me.TextBoxExt_07.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_07.TabIndex = 316
        Me.TextBoxExt_07.Text = "cambios o devoluciones en un plazo"
        '
        'TextBoxExt_08
        '
        Me.TextBoxExt_08.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_08.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_08.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_08.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_08.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_08.Location = New System.Drawing.Point(608, 290)
        Me.TextBoxExt_08.MaxLength = 36
        Me.TextBoxExt_08.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_08.Name = "TextBoxExt_08"
        Me.TextBoxExt_08.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_08.TabIndex = 317
        Me.TextBoxExt_08.Text = "máximo de 30 días"
        '
        'TextBoxExt_09
        '
        Me.TextBoxExt_09.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_09.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_09.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_09.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_09.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_09.Location = New System.Drawing.Point(608, 316)
        Me.TextBoxExt_09.MaxLength = 36
        Me.TextBoxExt_09.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_09.Name = "TextBoxExt_09"
        Me.TextBoxExt_09.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_09.TabIndex = 318
        '
        'TextBoxExt_10
        '
        Me.TextBoxExt_10.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_10.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_10.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_10.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_10.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_10.Location = New System.Drawing.Point(608, 342)
        Me.TextBoxExt_10.MaxLength = 36
        Me.TextBoxExt_10.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_10.Name = "TextBoxExt_10"
        Me.TextBoxExt_10.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_10.TabIndex = 319
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(605, 229)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(282, 1)
        Me.Label5.TabIndex = 320
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Image = CType(resources.GetObject("Label6.Image"), System.Drawing.Image)
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label6.Location = New System.Drawing.Point(576, 207)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 24)
        Me.Label6.TabIndex = 321
        Me.Label6.Text = "Pie de ticket"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxExt_11
        '
        Me.TextBoxExt_11.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_11.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_11.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_11.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_11.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_11.Location = New System.Drawing.Point(608, 368)
        Me.TextBoxExt_11.MaxLength = 36
        Me.TextBoxExt_11.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_11.Name = "TextBoxExt_11"
        Me.TextBoxExt_11.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_11.TabIndex = 322
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'IntegerTextBox_00
        '
        Me.IntegerTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_00.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_00.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_00.Location = New System.Drawing.Point(162, 205)
        Me.IntegerTextBox_00.Name = "IntegerTextBox_00"
        Me.IntegerTextBox_00.NullString = "0"
        Me.IntegerTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_00.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_00.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_00.TabIndex = 323
        Me.IntegerTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(40, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 324
        Me.Label7.Text = "Número de ticket"
        '
        'IntegerTextBox_03
        '
        Me.IntegerTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_03.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_03.Location = New System.Drawing.Point(162, 231)
        Me.IntegerTextBox_03.Name = "IntegerTextBox_03"
        Me.IntegerTextBox_03.NullString = "0"
        Me.IntegerTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_03.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_03.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_03.TabIndex = 325
        Me.IntegerTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IntegerTextBox_03.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(40, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Número de caja"
        Me.Label1.Visible = False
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
        Me.TextBoxExt_12.Location = New System.Drawing.Point(-1, 503)
        Me.TextBoxExt_12.MaxLength = 50
        Me.TextBoxExt_12.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_12.Name = "TextBoxExt_12"
        Me.TextBoxExt_12.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxExt_12.TabIndex = 327
        Me.TextBoxExt_12.Visible = False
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
        Me.TextBoxExt_13.Location = New System.Drawing.Point(-1, 555)
        Me.TextBoxExt_13.MaxLength = 5
        Me.TextBoxExt_13.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_13.Name = "TextBoxExt_13"
        Me.TextBoxExt_13.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxExt_13.TabIndex = 331
        Me.TextBoxExt_13.Visible = False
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
        Me.TextBoxExt_14.Location = New System.Drawing.Point(-1, 581)
        Me.TextBoxExt_14.MaxLength = 50
        Me.TextBoxExt_14.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_14.Name = "TextBoxExt_14"
        Me.TextBoxExt_14.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxExt_14.TabIndex = 333
        Me.TextBoxExt_14.Visible = False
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
        Me.TextBoxExt_15.Location = New System.Drawing.Point(-1, 607)
        Me.TextBoxExt_15.MaxLength = 50
        Me.TextBoxExt_15.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_15.Name = "TextBoxExt_15"
        Me.TextBoxExt_15.PasswordChar = ChrW(42)
        Me.TextBoxExt_15.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxExt_15.TabIndex = 335
        Me.TextBoxExt_15.Visible = False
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
        Me.TextBoxExt_16.Location = New System.Drawing.Point(0, 633)
        Me.TextBoxExt_16.MaxLength = 50
        Me.TextBoxExt_16.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_16.Name = "TextBoxExt_16"
        Me.TextBoxExt_16.PasswordChar = ChrW(42)
        Me.TextBoxExt_16.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxExt_16.TabIndex = 337
        Me.TextBoxExt_16.Visible = False
        '
        'cbImpresoras
        '
        Me.cbImpresoras.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbImpresoras.Location = New System.Drawing.Point(290, 627)
        Me.cbImpresoras.Name = "cbImpresoras"
        Me.cbImpresoras.Size = New System.Drawing.Size(264, 21)
        Me.cbImpresoras.Sorted = True
        Me.cbImpresoras.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbImpresoras.TabIndex = 339
        Me.cbImpresoras.Text = ">>> Seleccione impresora de tickets"
        '
        'IntegerTextBox_04
        '
        Me.IntegerTextBox_04.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_04.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_04.Location = New System.Drawing.Point(202, 373)
        Me.IntegerTextBox_04.Name = "IntegerTextBox_04"
        Me.IntegerTextBox_04.NullString = "0"
        Me.IntegerTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_04.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_04.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_04.TabIndex = 340
        Me.IntegerTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(40, 380)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 13)
        Me.Label22.TabIndex = 341
        Me.Label22.Text = "Impresiones de vale"
        '
        'IntegerTextBox_05
        '
        Me.IntegerTextBox_05.BackColor = System.Drawing.SystemColors.Control
        Me.IntegerTextBox_05.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.IntegerTextBox_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntegerTextBox_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntegerTextBox_05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_05.IntegerValue = CType(1, Long)
        Me.IntegerTextBox_05.Location = New System.Drawing.Point(202, 399)
        Me.IntegerTextBox_05.Name = "IntegerTextBox_05"
        Me.IntegerTextBox_05.NullString = "0"
        Me.IntegerTextBox_05.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.IntegerTextBox_05.PositiveColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IntegerTextBox_05.Size = New System.Drawing.Size(80, 20)
        Me.IntegerTextBox_05.TabIndex = 342
        Me.IntegerTextBox_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(40, 406)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(143, 13)
        Me.Label23.TabIndex = 343
        Me.Label23.Text = "Impresiones pago con tarjeta"
        '
        'TextBoxExt_18
        '
        Me.TextBoxExt_18.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_18.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_18.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_18.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_18.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_18.Location = New System.Drawing.Point(608, 420)
        Me.TextBoxExt_18.MaxLength = 36
        Me.TextBoxExt_18.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_18.Name = "TextBoxExt_18"
        Me.TextBoxExt_18.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_18.TabIndex = 345
        '
        'TextBoxExt_17
        '
        Me.TextBoxExt_17.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_17.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_17.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_17.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_17.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_17.Location = New System.Drawing.Point(608, 394)
        Me.TextBoxExt_17.MaxLength = 36
        Me.TextBoxExt_17.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_17.Name = "TextBoxExt_17"
        Me.TextBoxExt_17.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_17.TabIndex = 344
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
        Me.CurrencyTextBox_00.Location = New System.Drawing.Point(162, 275)
        Me.CurrencyTextBox_00.Name = "CurrencyTextBox_00"
        Me.CurrencyTextBox_00.NullString = ""
        Me.CurrencyTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Continue
        Me.CurrencyTextBox_00.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_00.TabIndex = 346
        Me.CurrencyTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(40, 280)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 347
        Me.Label2.Text = "Cada punto vale"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(296, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(198, 86)
        Me.Label8.TabIndex = 348
        Me.Label8.Text = "Para usuarios de Prestashop, se aconseja utilizar los número de cliente a partir " & _
    "del 900.000, para evitar conflictos con los clientes creados directamente en la " & _
    "tienda online."
        '
        'ckAlquiler
        '
        Me.ckAlquiler.Location = New System.Drawing.Point(43, 484)
        Me.ckAlquiler.Name = "ckAlquiler"
        Me.ckAlquiler.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckAlquiler.Size = New System.Drawing.Size(221, 19)
        Me.ckAlquiler.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckAlquiler.TabIndex = 349
        Me.ckAlquiler.Text = "Ocultar alquiler y venta en ""Ventas"""
        Me.ckAlquiler.ThemesEnabled = False
        '
        'ckRefEnVentas
        '
        Me.ckRefEnVentas.Location = New System.Drawing.Point(43, 509)
        Me.ckRefEnVentas.Name = "ckRefEnVentas"
        Me.ckRefEnVentas.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckRefEnVentas.Size = New System.Drawing.Size(221, 19)
        Me.ckRefEnVentas.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckRefEnVentas.TabIndex = 350
        Me.ckRefEnVentas.Text = "Mostrar la referencia en ""Ventas"""
        Me.ckRefEnVentas.ThemesEnabled = False
        '
        'ckDobleTicket
        '
        Me.ckDobleTicket.Location = New System.Drawing.Point(43, 458)
        Me.ckDobleTicket.Name = "ckDobleTicket"
        Me.ckDobleTicket.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckDobleTicket.Size = New System.Drawing.Size(221, 19)
        Me.ckDobleTicket.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckDobleTicket.TabIndex = 351
        Me.ckDobleTicket.Text = "Imprimir siempre doble ticket"
        Me.ckDobleTicket.ThemesEnabled = False
        '
        'TextBoxExt_19
        '
        Me.TextBoxExt_19.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_19.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_19.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_19.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_19.Location = New System.Drawing.Point(140, 328)
        Me.TextBoxExt_19.MaxLength = 6
        Me.TextBoxExt_19.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_19.Name = "TextBoxExt_19"
        Me.TextBoxExt_19.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxExt_19.TabIndex = 352
        Me.TextBoxExt_19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(41, 331)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 353
        Me.Label9.Text = "Temporada actual"
        '
        'cbIdioma
        '
        Me.cbIdioma.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbIdioma.Items.AddRange(New Object() {"DEUTSCHLAND", "ESPAÑOL"})
        Me.cbIdioma.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbIdioma, "DEUTSCHLAND"))
        Me.cbIdioma.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbIdioma, "ESPAÑOL"))
        Me.cbIdioma.Location = New System.Drawing.Point(43, 627)
        Me.cbIdioma.Name = "cbIdioma"
        Me.cbIdioma.Size = New System.Drawing.Size(199, 21)
        Me.cbIdioma.Sorted = True
        Me.cbIdioma.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbIdioma.TabIndex = 354
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(41, 610)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 355
        Me.Label10.Text = "Idioma para ticket"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(605, 62)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(282, 1)
        Me.Label18.TabIndex = 357
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Image = CType(resources.GetObject("Label19.Image"), System.Drawing.Image)
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label19.Location = New System.Drawing.Point(576, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(168, 24)
        Me.Label19.TabIndex = 358
        Me.Label19.Text = " Cabecera de ticket"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxExt_24
        '
        Me.TextBoxExt_24.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_24.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_24.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_24.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_24.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_24.Location = New System.Drawing.Point(608, 550)
        Me.TextBoxExt_24.MaxLength = 36
        Me.TextBoxExt_24.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_24.Name = "TextBoxExt_24"
        Me.TextBoxExt_24.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_24.TabIndex = 363
        '
        'TextBoxExt_23
        '
        Me.TextBoxExt_23.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_23.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_23.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_23.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_23.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_23.Location = New System.Drawing.Point(608, 524)
        Me.TextBoxExt_23.MaxLength = 36
        Me.TextBoxExt_23.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_23.Name = "TextBoxExt_23"
        Me.TextBoxExt_23.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_23.TabIndex = 362
        '
        'TextBoxExt_22
        '
        Me.TextBoxExt_22.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_22.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_22.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_22.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_22.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_22.Location = New System.Drawing.Point(608, 498)
        Me.TextBoxExt_22.MaxLength = 36
        Me.TextBoxExt_22.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_22.Name = "TextBoxExt_22"
        Me.TextBoxExt_22.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_22.TabIndex = 361
        '
        'TextBoxExt_21
        '
        Me.TextBoxExt_21.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_21.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_21.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_21.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_21.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_21.Location = New System.Drawing.Point(608, 472)
        Me.TextBoxExt_21.MaxLength = 36
        Me.TextBoxExt_21.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_21.Name = "TextBoxExt_21"
        Me.TextBoxExt_21.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_21.TabIndex = 360
        '
        'TextBoxExt_20
        '
        Me.TextBoxExt_20.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_20.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_20.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_20.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_20.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_20.Location = New System.Drawing.Point(608, 446)
        Me.TextBoxExt_20.MaxLength = 36
        Me.TextBoxExt_20.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_20.Name = "TextBoxExt_20"
        Me.TextBoxExt_20.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_20.TabIndex = 359
        '
        'TextBoxExt_27
        '
        Me.TextBoxExt_27.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_27.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_27.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_27.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_27.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_27.Location = New System.Drawing.Point(608, 628)
        Me.TextBoxExt_27.MaxLength = 36
        Me.TextBoxExt_27.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_27.Name = "TextBoxExt_27"
        Me.TextBoxExt_27.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_27.TabIndex = 366
        '
        'TextBoxExt_26
        '
        Me.TextBoxExt_26.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_26.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_26.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_26.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_26.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_26.Location = New System.Drawing.Point(608, 602)
        Me.TextBoxExt_26.MaxLength = 36
        Me.TextBoxExt_26.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_26.Name = "TextBoxExt_26"
        Me.TextBoxExt_26.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_26.TabIndex = 365
        '
        'TextBoxExt_25
        '
        Me.TextBoxExt_25.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_25.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_25.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_25.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_25.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExt_25.Location = New System.Drawing.Point(608, 576)
        Me.TextBoxExt_25.MaxLength = 36
        Me.TextBoxExt_25.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_25.Name = "TextBoxExt_25"
        Me.TextBoxExt_25.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxExt_25.TabIndex = 364
        '
        'ckMarcas
        '
        Me.ckMarcas.Location = New System.Drawing.Point(44, 534)
        Me.ckMarcas.Name = "ckMarcas"
        Me.ckMarcas.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckMarcas.Size = New System.Drawing.Size(284, 19)
        Me.ckMarcas.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckMarcas.TabIndex = 367
        Me.ckMarcas.Text = "Cargar marcas en lugar de categorías en ""Ventas"""
        Me.ckMarcas.ThemesEnabled = False
        '
        'ckRedondearDTOs
        '
        Me.ckRedondearDTOs.Location = New System.Drawing.Point(44, 559)
        Me.ckRedondearDTOs.Name = "ckRedondearDTOs"
        Me.ckRedondearDTOs.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckRedondearDTOs.Size = New System.Drawing.Size(261, 19)
        Me.ckRedondearDTOs.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2010
        Me.ckRedondearDTOs.TabIndex = 368
        Me.ckRedondearDTOs.Text = "Redondear descuentos a xx,99"
        Me.ckRedondearDTOs.ThemesEnabled = False
        '
        'Parametros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(918, 667)
        Me.Controls.Add(Me.ckRedondearDTOs)
        Me.Controls.Add(Me.ckMarcas)
        Me.Controls.Add(Me.TextBoxExt_27)
        Me.Controls.Add(Me.TextBoxExt_26)
        Me.Controls.Add(Me.TextBoxExt_25)
        Me.Controls.Add(Me.TextBoxExt_24)
        Me.Controls.Add(Me.TextBoxExt_23)
        Me.Controls.Add(Me.TextBoxExt_22)
        Me.Controls.Add(Me.TextBoxExt_21)
        Me.Controls.Add(Me.TextBoxExt_20)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cbIdioma)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxExt_19)
        Me.Controls.Add(Me.ckDobleTicket)
        Me.Controls.Add(Me.ckRefEnVentas)
        Me.Controls.Add(Me.ckAlquiler)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CurrencyTextBox_00)
        Me.Controls.Add(Me.TextBoxExt_18)
        Me.Controls.Add(Me.TextBoxExt_17)
        Me.Controls.Add(Me.IntegerTextBox_05)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.IntegerTextBox_04)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.cbImpresoras)
        Me.Controls.Add(Me.TextBoxExt_16)
        Me.Controls.Add(Me.TextBoxExt_15)
        Me.Controls.Add(Me.TextBoxExt_14)
        Me.Controls.Add(Me.TextBoxExt_13)
        Me.Controls.Add(Me.TextBoxExt_12)
        Me.Controls.Add(Me.IntegerTextBox_03)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.IntegerTextBox_00)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxExt_11)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxExt_10)
        Me.Controls.Add(Me.TextBoxExt_09)
        Me.Controls.Add(Me.TextBoxExt_08)
        Me.Controls.Add(Me.TextBoxExt_07)
        Me.Controls.Add(Me.TextBoxExt_06)
        Me.Controls.Add(Me.TextBoxExt_05)
        Me.Controls.Add(Me.TextBoxExt_04)
        Me.Controls.Add(Me.TextBoxExt_03)
        Me.Controls.Add(Me.TextBoxExt_02)
        Me.Controls.Add(Me.btnBorrarLogoTicket)
        Me.Controls.Add(Me.btnLogoTicket)
        Me.Controls.Add(Me.logoTicket)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxExt_01)
        Me.Controls.Add(Me.btnDir)
        Me.Controls.Add(Me.TextBoxExt_00)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.IntegerTextBox_01)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.IntegerTextBox_02)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.PercentTextBox_05)
        Me.Controls.Add(Me.PercentTextBox_06)
        Me.Controls.Add(Me.PercentTextBox_07)
        Me.Controls.Add(Me.PercentTextBox_08)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PercentTextBox_09)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PercentTextBox_04)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PercentTextBox_03)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.PercentTextBox_02)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.PercentTextBox_01)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.PercentTextBox_00)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.ToolStripEx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Parametros"
        Me.Text = "Parámetros generales"
        Me.ToolStripEx.ResumeLayout(False)
        Me.ToolStripEx.PerformLayout()
        CType(Me.PercentTextBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoTicket, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbImpresoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckAlquiler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckRefEnVentas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDobleTicket, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbIdioma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMarcas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckRedondearDTOs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
