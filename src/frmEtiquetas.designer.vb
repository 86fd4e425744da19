Partial Class frmEtiquetas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEtiquetas))
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtReferencia = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbCategorias = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.btnVerCategoria = New Syncfusion.Windows.Forms.ButtonAdv
        Me.Label14 = New System.Windows.Forms.Label
        Me.FuenteCodBarras = New Syncfusion.Windows.Forms.Tools.IntegerTextBox
        Me.btnTodos = New Syncfusion.Windows.Forms.ButtonAdv
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.rdTipo1 = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbAlbaranes = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.btnVerAlbaran = New Syncfusion.Windows.Forms.ButtonAdv
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.Label10 = New System.Windows.Forms.Label
        Me.FuenteTamanyo = New Syncfusion.Windows.Forms.Tools.IntegerTextBox
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnEliminar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me._Ref = New System.Windows.Forms.ColumnHeader
        Me.ancho = New System.Windows.Forms.ColumnHeader
        Me.alto = New System.Windows.Forms.ColumnHeader
        Me.filas = New System.Windows.Forms.ColumnHeader
        Me.columnas = New System.Windows.Forms.ColumnHeader
        Me.m_sup = New System.Windows.Forms.ColumnHeader
        Me.m_izq = New System.Windows.Forms.ColumnHeader
        Me.m_inf = New System.Windows.Forms.ColumnHeader
        Me.m_et_alto = New System.Windows.Forms.ColumnHeader
        Me.m_et_ancho = New System.Windows.Forms.ColumnHeader
        Me._fuente = New System.Windows.Forms.ColumnHeader
        Me._fuentebarras = New System.Windows.Forms.ColumnHeader
        Me.Label9 = New System.Windows.Forms.Label
        Me.m_Eti_Ancho = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.m_Eti_Alto = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.m_inferior = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.alto_etiqueta = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ancho_etiqueta = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.m_izquierdo = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.m_superior = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.NColumnas = New Syncfusion.Windows.Forms.Tools.IntegerTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.NFilas = New Syncfusion.Windows.Forms.Tools.IntegerTextBox
        Me.btnAceptar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.ListView2 = New System.Windows.Forms.ListView
        Me._barras = New System.Windows.Forms.ColumnHeader
        Me._Descripcion = New System.Windows.Forms.ColumnHeader
        Me._attr = New System.Windows.Forms.ColumnHeader
        Me._precio = New System.Windows.Forms.ColumnHeader
        Me._refe = New System.Windows.Forms.ColumnHeader
        Me.pvpdto = New System.Windows.Forms.ColumnHeader
        Me.btnRebajados = New Syncfusion.Windows.Forms.ButtonAdv
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        CType(Me.txtReferencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategorias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FuenteCodBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FuenteTamanyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_Eti_Ancho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_Eti_Alto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_inferior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alto_etiqueta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ancho_etiqueta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_izquierdo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_superior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NColumnas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NFilas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientInactiveCaption, System.Drawing.SystemColors.Window)
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GradientPanel1.Controls.Add(Me.PictureBox4)
        Me.GradientPanel1.Controls.Add(Me.btnRebajados)
        Me.GradientPanel1.Controls.Add(Me.RadioButton3)
        Me.GradientPanel1.Controls.Add(Me.Label15)
        Me.GradientPanel1.Controls.Add(Me.txtReferencia)
        Me.GradientPanel1.Controls.Add(Me.lblInfo)
        Me.GradientPanel1.Controls.Add(Me.Label13)
        Me.GradientPanel1.Controls.Add(Me.cbCategorias)
        Me.GradientPanel1.Controls.Add(Me.btnVerCategoria)
        Me.GradientPanel1.Controls.Add(Me.Label14)
        Me.GradientPanel1.Controls.Add(Me.FuenteCodBarras)
        Me.GradientPanel1.Controls.Add(Me.btnTodos)
        Me.GradientPanel1.Controls.Add(Me.PictureBox3)
        Me.GradientPanel1.Controls.Add(Me.RadioButton2)
        Me.GradientPanel1.Controls.Add(Me.PictureBox2)
        Me.GradientPanel1.Controls.Add(Me.RadioButton1)
        Me.GradientPanel1.Controls.Add(Me.rdTipo1)
        Me.GradientPanel1.Controls.Add(Me.PictureBox1)
        Me.GradientPanel1.Controls.Add(Me.Label12)
        Me.GradientPanel1.Controls.Add(Me.cbAlbaranes)
        Me.GradientPanel1.Controls.Add(Me.btnVerAlbaran)
        Me.GradientPanel1.Controls.Add(Me.Label11)
        Me.GradientPanel1.Controls.Add(Me.txtBarras)
        Me.GradientPanel1.Controls.Add(Me.Label10)
        Me.GradientPanel1.Controls.Add(Me.FuenteTamanyo)
        Me.GradientPanel1.Controls.Add(Me.btnGuardar)
        Me.GradientPanel1.Controls.Add(Me.btnEliminar)
        Me.GradientPanel1.Controls.Add(Me.ListView1)
        Me.GradientPanel1.Controls.Add(Me.Label9)
        Me.GradientPanel1.Controls.Add(Me.m_Eti_Ancho)
        Me.GradientPanel1.Controls.Add(Me.Label8)
        Me.GradientPanel1.Controls.Add(Me.m_Eti_Alto)
        Me.GradientPanel1.Controls.Add(Me.Label7)
        Me.GradientPanel1.Controls.Add(Me.m_inferior)
        Me.GradientPanel1.Controls.Add(Me.Label6)
        Me.GradientPanel1.Controls.Add(Me.alto_etiqueta)
        Me.GradientPanel1.Controls.Add(Me.Label5)
        Me.GradientPanel1.Controls.Add(Me.ancho_etiqueta)
        Me.GradientPanel1.Controls.Add(Me.Label4)
        Me.GradientPanel1.Controls.Add(Me.m_izquierdo)
        Me.GradientPanel1.Controls.Add(Me.Label3)
        Me.GradientPanel1.Controls.Add(Me.m_superior)
        Me.GradientPanel1.Controls.Add(Me.Label1)
        Me.GradientPanel1.Controls.Add(Me.NColumnas)
        Me.GradientPanel1.Controls.Add(Me.Label2)
        Me.GradientPanel1.Controls.Add(Me.NFilas)
        Me.GradientPanel1.Controls.Add(Me.btnAceptar)
        Me.GradientPanel1.Controls.Add(Me.ShapeContainer1)
        Me.GradientPanel1.Location = New System.Drawing.Point(-2, -3)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(1016, 622)
        Me.GradientPanel1.TabIndex = 1
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton3.Location = New System.Drawing.Point(803, 439)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(172, 17)
        Me.RadioButton3.TabIndex = 399
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "REBAJAS 65 etiquetas (13 x 5)"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(405, 336)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 13)
        Me.Label15.TabIndex = 279
        Me.Label15.Text = "Referencia:"
        '
        'txtReferencia
        '
        Me.txtReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.txtReferencia.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtReferencia.BorderColor = System.Drawing.Color.Navy
        Me.txtReferencia.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtReferencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferencia.ForeColor = System.Drawing.Color.Navy
        Me.txtReferencia.Location = New System.Drawing.Point(485, 334)
        Me.txtReferencia.MaxLength = 50
        Me.txtReferencia.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(155, 20)
        Me.txtReferencia.TabIndex = 278
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(803, 582)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(193, 20)
        Me.lblInfo.TabIndex = 398
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(410, 277)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 392
        Me.Label13.Text = "Categoría:"
        '
        'cbCategorias
        '
        CType(Me.cbCategorias, Syncfusion.Windows.Forms.Tools.ComboDropDown).BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCategorias.Location = New System.Drawing.Point(484, 274)
        Me.cbCategorias.Name = "cbCategorias"
        Me.cbCategorias.Size = New System.Drawing.Size(253, 21)
        CType(Me.cbCategorias, Syncfusion.Windows.Forms.Tools.ComboBoxBaseDataBound).Sorted = True
        CType(Me.cbCategorias, Syncfusion.Windows.Forms.Tools.ComboDropDown).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbCategorias.TabIndex = 394
        '
        'btnVerCategoria
        '
        Me.btnVerCategoria.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Image
        Me.btnVerCategoria.Image = CType(resources.GetObject("btnVerCategoria.Image"), System.Drawing.Image)
        Me.btnVerCategoria.Location = New System.Drawing.Point(738, 274)
        Me.btnVerCategoria.Name = "btnVerCategoria"
        Me.btnVerCategoria.Size = New System.Drawing.Size(24, 21)
        Me.btnVerCategoria.TabIndex = 393
        Me.btnVerCategoria.Tag = "Cli"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(83, 416)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(137, 13)
        Me.Label14.TabIndex = 280
        Me.Label14.Text = "Fuente (código barras)"
        '
        'FuenteCodBarras
        '
        Me.FuenteCodBarras.BackColor = System.Drawing.SystemColors.Control
        Me.FuenteCodBarras.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.FuenteCodBarras.BorderColor = System.Drawing.Color.Navy
        Me.FuenteCodBarras.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.FuenteCodBarras.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FuenteCodBarras.IntegerValue = 0
        Me.FuenteCodBarras.Location = New System.Drawing.Point(227, 414)
        Me.FuenteCodBarras.Name = "FuenteCodBarras"
        Me.FuenteCodBarras.NullString = "0"
        Me.FuenteCodBarras.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.FuenteCodBarras.Size = New System.Drawing.Size(44, 20)
        Me.FuenteCodBarras.TabIndex = 10
        Me.FuenteCodBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTodos
        '
        Me.btnTodos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office12
        Me.btnTodos.Location = New System.Drawing.Point(485, 370)
        Me.btnTodos.Name = "btnTodos"
        Me.btnTodos.Size = New System.Drawing.Size(277, 20)
        Me.btnTodos.TabIndex = 278
        Me.btnTodos.Text = "Cargar todos"
        Me.btnTodos.UseVisualStyle = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(828, 326)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(136, 82)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 397
        Me.PictureBox3.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.Location = New System.Drawing.Point(803, 296)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton2.TabIndex = 396
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "65 etiquetas (13 x 5)"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(828, 185)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(136, 82)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 395
        Me.PictureBox2.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton1.Location = New System.Drawing.Point(803, 155)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(115, 17)
        Me.RadioButton1.TabIndex = 394
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "24 etiquetas (8 x 3)"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'rdTipo1
        '
        Me.rdTipo1.AutoSize = True
        Me.rdTipo1.BackColor = System.Drawing.Color.Transparent
        Me.rdTipo1.Location = New System.Drawing.Point(803, 24)
        Me.rdTipo1.Name = "rdTipo1"
        Me.rdTipo1.Size = New System.Drawing.Size(121, 17)
        Me.rdTipo1.TabIndex = 393
        Me.rdTipo1.TabStop = True
        Me.rdTipo1.Text = "65 etiquetas (13 x 5)"
        Me.rdTipo1.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(828, 51)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(136, 82)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 392
        Me.PictureBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(422, 250)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 278
        Me.Label12.Text = "Albarán:"
        '
        'cbAlbaranes
        '
        CType(Me.cbAlbaranes, Syncfusion.Windows.Forms.Tools.ComboDropDown).BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAlbaranes.Location = New System.Drawing.Point(484, 247)
        Me.cbAlbaranes.Name = "cbAlbaranes"
        Me.cbAlbaranes.Size = New System.Drawing.Size(253, 21)
        CType(Me.cbAlbaranes, Syncfusion.Windows.Forms.Tools.ComboBoxBaseDataBound).Sorted = True
        CType(Me.cbAlbaranes, Syncfusion.Windows.Forms.Tools.ComboDropDown).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbAlbaranes.TabIndex = 391
        '
        'btnVerAlbaran
        '
        Me.btnVerAlbaran.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Image
        Me.btnVerAlbaran.Image = CType(resources.GetObject("btnVerAlbaran.Image"), System.Drawing.Image)
        Me.btnVerAlbaran.Location = New System.Drawing.Point(738, 247)
        Me.btnVerAlbaran.Name = "btnVerAlbaran"
        Me.btnVerAlbaran.Size = New System.Drawing.Size(24, 21)
        Me.btnVerAlbaran.TabIndex = 390
        Me.btnVerAlbaran.Tag = "Cli"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(367, 311)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 13)
        Me.Label11.TabIndex = 236
        Me.Label11.Text = "Código de barras:"
        '
        'txtBarras
        '
        Me.txtBarras.BackColor = System.Drawing.SystemColors.Control
        Me.txtBarras.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtBarras.BorderColor = System.Drawing.Color.Navy
        Me.txtBarras.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtBarras.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarras.ForeColor = System.Drawing.Color.Navy
        Me.txtBarras.Location = New System.Drawing.Point(485, 308)
        Me.txtBarras.MaxLength = 50
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(155, 20)
        Me.txtBarras.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(83, 390)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 13)
        Me.Label10.TabIndex = 247
        Me.Label10.Text = "Fuente (tamaño letra)"
        '
        'FuenteTamanyo
        '
        Me.FuenteTamanyo.BackColor = System.Drawing.SystemColors.Control
        Me.FuenteTamanyo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.FuenteTamanyo.BorderColor = System.Drawing.Color.Navy
        Me.FuenteTamanyo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.FuenteTamanyo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FuenteTamanyo.IntegerValue = 0
        Me.FuenteTamanyo.Location = New System.Drawing.Point(227, 388)
        Me.FuenteTamanyo.Name = "FuenteTamanyo"
        Me.FuenteTamanyo.NullString = "0"
        Me.FuenteTamanyo.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.FuenteTamanyo.Size = New System.Drawing.Size(44, 20)
        Me.FuenteTamanyo.TabIndex = 9
        Me.FuenteTamanyo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office12
        Me.btnGuardar.Location = New System.Drawing.Point(26, 519)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(281, 30)
        Me.btnGuardar.TabIndex = 278
        Me.btnGuardar.Text = "Guardar configuración"
        Me.btnGuardar.UseVisualStyle = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office12
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Location = New System.Drawing.Point(26, 555)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(281, 30)
        Me.btnEliminar.TabIndex = 277
        Me.btnEliminar.Text = "Eliminar configuración"
        Me.btnEliminar.UseVisualStyle = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Ref, Me.ancho, Me.alto, Me.filas, Me.columnas, Me.m_sup, Me.m_izq, Me.m_inf, Me.m_et_alto, Me.m_et_ancho, Me._fuente, Me._fuentebarras})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(349, 24)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(433, 164)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 276
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_Ref
        '
        Me._Ref.Text = "Referencia"
        Me._Ref.Width = 410
        '
        'ancho
        '
        Me.ancho.Width = 0
        '
        'alto
        '
        Me.alto.Width = 0
        '
        'filas
        '
        Me.filas.Width = 0
        '
        'columnas
        '
        Me.columnas.Width = 0
        '
        'm_sup
        '
        Me.m_sup.Width = 0
        '
        'm_izq
        '
        Me.m_izq.Width = 0
        '
        'm_inf
        '
        Me.m_inf.Width = 0
        '
        'm_et_alto
        '
        Me.m_et_alto.Width = 0
        '
        'm_et_ancho
        '
        Me.m_et_ancho.Width = 0
        '
        '_fuente
        '
        Me._fuente.Width = 0
        '
        '_fuentebarras
        '
        Me._fuentebarras.Width = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(23, 340)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(187, 13)
        Me.Label9.TabIndex = 237
        Me.Label9.Text = "Margen entre etiquetas (ancho)"
        '
        'm_Eti_Ancho
        '
        Me.m_Eti_Ancho.BackColor = System.Drawing.SystemColors.Control
        Me.m_Eti_Ancho.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.m_Eti_Ancho.BorderColor = System.Drawing.Color.Navy
        Me.m_Eti_Ancho.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.m_Eti_Ancho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_Eti_Ancho.CurrencyDecimalDigits = 1
        Me.m_Eti_Ancho.CurrencySymbol = "mm"
        Me.m_Eti_Ancho.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.m_Eti_Ancho.Location = New System.Drawing.Point(227, 335)
        Me.m_Eti_Ancho.Name = "m_Eti_Ancho"
        Me.m_Eti_Ancho.NullString = ""
        Me.m_Eti_Ancho.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.m_Eti_Ancho.Size = New System.Drawing.Size(80, 20)
        Me.m_Eti_Ancho.TabIndex = 8
        Me.m_Eti_Ancho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(36, 313)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(174, 13)
        Me.Label8.TabIndex = 235
        Me.Label8.Text = "Margen entre etiquetas (alto)"
        '
        'm_Eti_Alto
        '
        Me.m_Eti_Alto.BackColor = System.Drawing.SystemColors.Control
        Me.m_Eti_Alto.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.m_Eti_Alto.BorderColor = System.Drawing.Color.Navy
        Me.m_Eti_Alto.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.m_Eti_Alto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_Eti_Alto.CurrencyDecimalDigits = 1
        Me.m_Eti_Alto.CurrencySymbol = "mm"
        Me.m_Eti_Alto.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.m_Eti_Alto.Location = New System.Drawing.Point(227, 309)
        Me.m_Eti_Alto.Name = "m_Eti_Alto"
        Me.m_Eti_Alto.NullString = ""
        Me.m_Eti_Alto.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.m_Eti_Alto.Size = New System.Drawing.Size(80, 20)
        Me.m_Eti_Alto.TabIndex = 7
        Me.m_Eti_Alto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(115, 257)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 237
        Me.Label7.Text = "Margen inferior"
        Me.Label7.Visible = False
        '
        'm_inferior
        '
        Me.m_inferior.BackColor = System.Drawing.SystemColors.Control
        Me.m_inferior.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.m_inferior.BorderColor = System.Drawing.Color.Navy
        Me.m_inferior.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.m_inferior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_inferior.CurrencyDecimalDigits = 1
        Me.m_inferior.CurrencySymbol = "mm"
        Me.m_inferior.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.m_inferior.Location = New System.Drawing.Point(227, 254)
        Me.m_inferior.Name = "m_inferior"
        Me.m_inferior.NullString = ""
        Me.m_inferior.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.m_inferior.Size = New System.Drawing.Size(80, 20)
        Me.m_inferior.TabIndex = 6
        Me.m_inferior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.m_inferior.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(117, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Alto etiqueta"
        '
        'alto_etiqueta
        '
        Me.alto_etiqueta.BackColor = System.Drawing.SystemColors.Control
        Me.alto_etiqueta.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.alto_etiqueta.BorderColor = System.Drawing.Color.Navy
        Me.alto_etiqueta.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.alto_etiqueta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.alto_etiqueta.CurrencyDecimalDigits = 1
        Me.alto_etiqueta.CurrencySymbol = "mm"
        Me.alto_etiqueta.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.alto_etiqueta.Location = New System.Drawing.Point(227, 77)
        Me.alto_etiqueta.Name = "alto_etiqueta"
        Me.alto_etiqueta.NullString = ""
        Me.alto_etiqueta.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.alto_etiqueta.Size = New System.Drawing.Size(80, 20)
        Me.alto_etiqueta.TabIndex = 1
        Me.alto_etiqueta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(104, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 237
        Me.Label5.Text = "Ancho etiqueta"
        '
        'ancho_etiqueta
        '
        Me.ancho_etiqueta.BackColor = System.Drawing.SystemColors.Control
        Me.ancho_etiqueta.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.ancho_etiqueta.BorderColor = System.Drawing.Color.Navy
        Me.ancho_etiqueta.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.ancho_etiqueta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ancho_etiqueta.CurrencyDecimalDigits = 1
        Me.ancho_etiqueta.CurrencySymbol = "mm"
        Me.ancho_etiqueta.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.ancho_etiqueta.Location = New System.Drawing.Point(227, 51)
        Me.ancho_etiqueta.Name = "ancho_etiqueta"
        Me.ancho_etiqueta.NullString = ""
        Me.ancho_etiqueta.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.ancho_etiqueta.Size = New System.Drawing.Size(80, 20)
        Me.ancho_etiqueta.TabIndex = 0
        Me.ancho_etiqueta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(104, 231)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 235
        Me.Label4.Text = "Margen izquierdo"
        '
        'm_izquierdo
        '
        Me.m_izquierdo.BackColor = System.Drawing.SystemColors.Control
        Me.m_izquierdo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.m_izquierdo.BorderColor = System.Drawing.Color.Navy
        Me.m_izquierdo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.m_izquierdo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_izquierdo.CurrencyDecimalDigits = 1
        Me.m_izquierdo.CurrencySymbol = "mm"
        Me.m_izquierdo.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.m_izquierdo.Location = New System.Drawing.Point(227, 228)
        Me.m_izquierdo.Name = "m_izquierdo"
        Me.m_izquierdo.NullString = ""
        Me.m_izquierdo.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.m_izquierdo.Size = New System.Drawing.Size(80, 20)
        Me.m_izquierdo.TabIndex = 5
        Me.m_izquierdo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(109, 205)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 198
        Me.Label3.Text = "Margen superior"
        '
        'm_superior
        '
        Me.m_superior.BackColor = System.Drawing.SystemColors.Control
        Me.m_superior.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.m_superior.BorderColor = System.Drawing.Color.Navy
        Me.m_superior.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.m_superior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_superior.CurrencyDecimalDigits = 1
        Me.m_superior.CurrencySymbol = "mm"
        Me.m_superior.DecimalValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.m_superior.Location = New System.Drawing.Point(227, 202)
        Me.m_superior.Name = "m_superior"
        Me.m_superior.NullString = ""
        Me.m_superior.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.m_superior.Size = New System.Drawing.Size(80, 20)
        Me.m_superior.TabIndex = 4
        Me.m_superior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(151, 155)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 247
        Me.Label1.Text = "Columnas"
        '
        'NColumnas
        '
        Me.NColumnas.BackColor = System.Drawing.SystemColors.Control
        Me.NColumnas.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.NColumnas.BorderColor = System.Drawing.Color.Navy
        Me.NColumnas.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.NColumnas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NColumnas.IntegerValue = 0
        Me.NColumnas.Location = New System.Drawing.Point(227, 152)
        Me.NColumnas.Name = "NColumnas"
        Me.NColumnas.NullString = "0"
        Me.NColumnas.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.NColumnas.Size = New System.Drawing.Size(44, 20)
        Me.NColumnas.TabIndex = 3
        Me.NColumnas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(183, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 197
        Me.Label2.Text = "Filas"
        '
        'NFilas
        '
        Me.NFilas.BackColor = System.Drawing.SystemColors.Control
        Me.NFilas.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.NFilas.BorderColor = System.Drawing.Color.Navy
        Me.NFilas.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.NFilas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NFilas.IntegerValue = 0
        Me.NFilas.Location = New System.Drawing.Point(227, 126)
        Me.NFilas.Name = "NFilas"
        Me.NFilas.NullString = "0"
        Me.NFilas.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RevertToNullString
        Me.NFilas.Size = New System.Drawing.Size(44, 20)
        Me.NFilas.TabIndex = 2
        Me.NFilas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAceptar
        '
        Me.btnAceptar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office12
        Me.btnAceptar.Location = New System.Drawing.Point(26, 448)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(281, 30)
        Me.btnAceptar.TabIndex = 11
        Me.btnAceptar.Text = "Previsualización"
        Me.btnAceptar.UseVisualStyle = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1012, 618)
        Me.ShapeContainer1.TabIndex = 5
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Location = New System.Drawing.Point(349, 226)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(432, 375)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Location = New System.Drawing.Point(11, 24)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(317, 577)
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._barras, Me._Descripcion, Me._attr, Me._precio, Me._refe, Me.pvpdto})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(365, 425)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(397, 159)
        Me.ListView2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView2.TabIndex = 277
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        '_barras
        '
        Me._barras.Text = "EAN13"
        Me._barras.Width = 120
        '
        '_Descripcion
        '
        Me._Descripcion.Text = "Descripción"
        Me._Descripcion.Width = 260
        '
        '_attr
        '
        Me._attr.Text = "Atributos"
        Me._attr.Width = 0
        '
        '_precio
        '
        Me._precio.Text = "Precio"
        Me._precio.Width = 0
        '
        '_refe
        '
        Me._refe.Width = 0
        '
        'pvpdto
        '
        Me.pvpdto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pvpdto.Width = 0
        '
        'btnRebajados
        '
        Me.btnRebajados.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office12
        Me.btnRebajados.Location = New System.Drawing.Point(485, 396)
        Me.btnRebajados.Name = "btnRebajados"
        Me.btnRebajados.Size = New System.Drawing.Size(277, 20)
        Me.btnRebajados.TabIndex = 400
        Me.btnRebajados.Text = "Cargar REBAJADOS"
        Me.btnRebajados.UseVisualStyle = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(828, 467)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(136, 82)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 401
        Me.PictureBox4.TabStop = False
        '
        'frmEtiquetas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 610)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.GradientPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEtiquetas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Etiquetas"
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.GradientPanel1.PerformLayout()
        CType(Me.txtReferencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategorias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FuenteCodBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FuenteTamanyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_Eti_Ancho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_Eti_Alto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_inferior, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alto_etiqueta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ancho_etiqueta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_izquierdo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_superior, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NColumnas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NFilas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
