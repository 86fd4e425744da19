<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportarDatos
    Inherits System.Windows.Forms.Form

    'Form internamente reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportarDatos))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PanelDto = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.PanelCSV = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.rdPersonalizada = New System.Windows.Forms.RadioButton()
        Me.ckFotosPS = New System.Windows.Forms.CheckBox()
        Me.cbAlbaranes = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.rdAlbaran = New System.Windows.Forms.RadioButton()
        Me.rdCategoria = New System.Windows.Forms.RadioButton()
        Me.rdTodos = New System.Windows.Forms.RadioButton()
        Me.cbCategorias = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnCSV = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblAlbaran = New System.Windows.Forms.Label()
        Me.btnGenerarCSV = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnMayoral = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.PanelTPVNet = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.logoTPVNet = New System.Windows.Forms.PictureBox()
        Me.btnImportarTPVNet = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblRutaTPVNet = New System.Windows.Forms.Label()
        Me.btnTPVNet = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblProgreso = New System.Windows.Forms.Label()
        Me.lblRutaProductos = New System.Windows.Forms.Label()
        Me.btnProductos = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblRutaPrecios = New System.Windows.Forms.Label()
        Me.btnPrecios = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnCrearCSV = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbCategoria = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        CType(Me.PanelDto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDto.SuspendLayout()
        CType(Me.PanelCSV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCSV.SuspendLayout()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategorias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTPVNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTPVNet.SuspendLayout()
        CType(Me.logoTPVNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "Archivo"
        '
        'PanelDto
        '
        Me.PanelDto.BackColor = System.Drawing.Color.White
        Me.PanelDto.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.SystemColors.GradientActiveCaption)
        Me.PanelDto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelDto.Controls.Add(Me.PanelCSV)
        Me.PanelDto.Controls.Add(Me.lblAlbaran)
        Me.PanelDto.Controls.Add(Me.btnGenerarCSV)
        Me.PanelDto.Controls.Add(Me.btnMayoral)
        Me.PanelDto.Controls.Add(Me.PanelTPVNet)
        Me.PanelDto.Controls.Add(Me.lblProgreso)
        Me.PanelDto.Controls.Add(Me.lblRutaProductos)
        Me.PanelDto.Controls.Add(Me.btnProductos)
        Me.PanelDto.Controls.Add(Me.lblRutaPrecios)
        Me.PanelDto.Controls.Add(Me.btnPrecios)
        Me.PanelDto.IgnoreThemeBackground = True
        Me.PanelDto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelDto.Location = New System.Drawing.Point(-1, -2)
        Me.PanelDto.Name = "PanelDto"
        Me.PanelDto.Size = New System.Drawing.Size(785, 331)
        Me.PanelDto.TabIndex = 354
        Me.PanelDto.ThemesEnabled = True
        '
        'PanelCSV
        '
        Me.PanelCSV.BackColor = System.Drawing.Color.White
        Me.PanelCSV.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.SystemColors.GradientActiveCaption)
        Me.PanelCSV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelCSV.Controls.Add(Me.rdPersonalizada)
        Me.PanelCSV.Controls.Add(Me.ckFotosPS)
        Me.PanelCSV.Controls.Add(Me.cbAlbaranes)
        Me.PanelCSV.Controls.Add(Me.rdAlbaran)
        Me.PanelCSV.Controls.Add(Me.rdCategoria)
        Me.PanelCSV.Controls.Add(Me.rdTodos)
        Me.PanelCSV.Controls.Add(Me.cbCategorias)
        Me.PanelCSV.Controls.Add(Me.btnCSV)
        Me.PanelCSV.IgnoreThemeBackground = True
        Me.PanelCSV.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelCSV.Location = New System.Drawing.Point(180, 13)
        Me.PanelCSV.Name = "PanelCSV"
        Me.PanelCSV.Size = New System.Drawing.Size(508, 180)
        Me.PanelCSV.TabIndex = 368
        Me.PanelCSV.ThemesEnabled = True
        Me.PanelCSV.Visible = False
        '
        'rdPersonalizada
        '
        Me.rdPersonalizada.AutoSize = True
        Me.rdPersonalizada.BackColor = System.Drawing.Color.Transparent
        Me.rdPersonalizada.Checked = True
        Me.rdPersonalizada.Location = New System.Drawing.Point(17, 132)
        Me.rdPersonalizada.Name = "rdPersonalizada"
        Me.rdPersonalizada.Size = New System.Drawing.Size(140, 17)
        Me.rdPersonalizada.TabIndex = 399
        Me.rdPersonalizada.TabStop = True
        Me.rdPersonalizada.Text = "Selección personalizada"
        Me.rdPersonalizada.UseVisualStyleBackColor = False
        '
        'ckFotosPS
        '
        Me.ckFotosPS.AutoSize = True
        Me.ckFotosPS.BackColor = System.Drawing.Color.Transparent
        Me.ckFotosPS.Location = New System.Drawing.Point(392, 42)
        Me.ckFotosPS.Name = "ckFotosPS"
        Me.ckFotosPS.Size = New System.Drawing.Size(95, 17)
        Me.ckFotosPS.TabIndex = 398
        Me.ckFotosPS.Text = "Fotos por URL"
        Me.ckFotosPS.UseVisualStyleBackColor = False
        '
        'cbAlbaranes
        '
        Me.cbAlbaranes.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAlbaranes.Location = New System.Drawing.Point(154, 94)
        Me.cbAlbaranes.Name = "cbAlbaranes"
        Me.cbAlbaranes.Size = New System.Drawing.Size(325, 21)
        Me.cbAlbaranes.Sorted = True
        Me.cbAlbaranes.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbAlbaranes.TabIndex = 397
        '
        'rdAlbaran
        '
        Me.rdAlbaran.AutoSize = True
        Me.rdAlbaran.BackColor = System.Drawing.Color.Transparent
        Me.rdAlbaran.Location = New System.Drawing.Point(17, 98)
        Me.rdAlbaran.Name = "rdAlbaran"
        Me.rdAlbaran.Size = New System.Drawing.Size(131, 17)
        Me.rdAlbaran.TabIndex = 396
        Me.rdAlbaran.Text = "Productos del albarán:"
        Me.rdAlbaran.UseVisualStyleBackColor = False
        '
        'rdCategoria
        '
        Me.rdCategoria.AutoSize = True
        Me.rdCategoria.BackColor = System.Drawing.Color.Transparent
        Me.rdCategoria.Location = New System.Drawing.Point(25, 47)
        Me.rdCategoria.Name = "rdCategoria"
        Me.rdCategoria.Size = New System.Drawing.Size(109, 17)
        Me.rdCategoria.TabIndex = 395
        Me.rdCategoria.Text = "Sólo la categoría:"
        Me.rdCategoria.UseVisualStyleBackColor = False
        Me.rdCategoria.Visible = False
        '
        'rdTodos
        '
        Me.rdTodos.AutoSize = True
        Me.rdTodos.BackColor = System.Drawing.Color.Transparent
        Me.rdTodos.Location = New System.Drawing.Point(17, 17)
        Me.rdTodos.Name = "rdTodos"
        Me.rdTodos.Size = New System.Drawing.Size(272, 17)
        Me.rdTodos.TabIndex = 394
        Me.rdTodos.Text = "Todos los productos seleccionados para Prestashop"
        Me.rdTodos.UseVisualStyleBackColor = False
        '
        'cbCategorias
        '
        Me.cbCategorias.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCategorias.Location = New System.Drawing.Point(140, 45)
        Me.cbCategorias.Name = "cbCategorias"
        Me.cbCategorias.Size = New System.Drawing.Size(347, 21)
        Me.cbCategorias.Sorted = True
        Me.cbCategorias.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbCategorias.TabIndex = 393
        Me.cbCategorias.Visible = False
        '
        'btnCSV
        '
        Me.btnCSV.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCSV.ForeColor = System.Drawing.Color.Black
        Me.btnCSV.Location = New System.Drawing.Point(392, 10)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(87, 26)
        Me.btnCSV.TabIndex = 367
        Me.btnCSV.Text = "Crear CSV"
        Me.btnCSV.UseVisualStyle = True
        '
        'lblAlbaran
        '
        Me.lblAlbaran.AutoSize = True
        Me.lblAlbaran.ForeColor = System.Drawing.Color.DarkGray
        Me.lblAlbaran.Location = New System.Drawing.Point(22, 10)
        Me.lblAlbaran.Name = "lblAlbaran"
        Me.lblAlbaran.Size = New System.Drawing.Size(55, 13)
        Me.lblAlbaran.TabIndex = 366
        Me.lblAlbaran.Text = "n. Albarán"
        Me.lblAlbaran.Visible = False
        '
        'btnGenerarCSV
        '
        Me.btnGenerarCSV.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnGenerarCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerarCSV.ForeColor = System.Drawing.Color.Black
        Me.btnGenerarCSV.Location = New System.Drawing.Point(15, 239)
        Me.btnGenerarCSV.Name = "btnGenerarCSV"
        Me.btnGenerarCSV.Size = New System.Drawing.Size(231, 25)
        Me.btnGenerarCSV.TabIndex = 355
        Me.btnGenerarCSV.Text = "Generar CSV"
        Me.btnGenerarCSV.UseVisualStyle = True
        Me.btnGenerarCSV.Visible = False
        '
        'btnMayoral
        '
        Me.btnMayoral.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnMayoral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMayoral.ForeColor = System.Drawing.Color.Black
        Me.btnMayoral.Location = New System.Drawing.Point(568, 222)
        Me.btnMayoral.Name = "btnMayoral"
        Me.btnMayoral.Size = New System.Drawing.Size(184, 25)
        Me.btnMayoral.TabIndex = 354
        Me.btnMayoral.Text = "Importar albarán Mayoral"
        Me.btnMayoral.UseVisualStyle = True
        Me.btnMayoral.Visible = False
        '
        'PanelTPVNet
        '
        Me.PanelTPVNet.BackColor = System.Drawing.Color.White
        Me.PanelTPVNet.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.SystemColors.GradientActiveCaption)
        Me.PanelTPVNet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelTPVNet.Controls.Add(Me.btnDetener)
        Me.PanelTPVNet.Controls.Add(Me.logoTPVNet)
        Me.PanelTPVNet.Controls.Add(Me.btnImportarTPVNet)
        Me.PanelTPVNet.Controls.Add(Me.lblRutaTPVNet)
        Me.PanelTPVNet.Controls.Add(Me.btnTPVNet)
        Me.PanelTPVNet.IgnoreThemeBackground = True
        Me.PanelTPVNet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelTPVNet.Location = New System.Drawing.Point(29, 199)
        Me.PanelTPVNet.Name = "PanelTPVNet"
        Me.PanelTPVNet.Size = New System.Drawing.Size(727, 104)
        Me.PanelTPVNet.TabIndex = 365
        Me.PanelTPVNet.ThemesEnabled = True
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(425, 70)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(164, 26)
        Me.btnDetener.TabIndex = 369
        Me.btnDetener.Text = "Detener importación"
        Me.btnDetener.UseVisualStyle = True
        '
        'logoTPVNet
        '
        Me.logoTPVNet.Image = CType(resources.GetObject("logoTPVNet.Image"), System.Drawing.Image)
        Me.logoTPVNet.InitialImage = CType(resources.GetObject("logoTPVNet.InitialImage"), System.Drawing.Image)
        Me.logoTPVNet.Location = New System.Drawing.Point(595, 10)
        Me.logoTPVNet.Name = "logoTPVNet"
        Me.logoTPVNet.Size = New System.Drawing.Size(114, 86)
        Me.logoTPVNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoTPVNet.TabIndex = 368
        Me.logoTPVNet.TabStop = False
        '
        'btnImportarTPVNet
        '
        Me.btnImportarTPVNet.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnImportarTPVNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportarTPVNet.ForeColor = System.Drawing.Color.Black
        Me.btnImportarTPVNet.Location = New System.Drawing.Point(425, 41)
        Me.btnImportarTPVNet.Name = "btnImportarTPVNet"
        Me.btnImportarTPVNet.Size = New System.Drawing.Size(164, 26)
        Me.btnImportarTPVNet.TabIndex = 367
        Me.btnImportarTPVNet.Text = "Importar desde TPVNet"
        Me.btnImportarTPVNet.UseVisualStyle = True
        '
        'lblRutaTPVNet
        '
        Me.lblRutaTPVNet.BackColor = System.Drawing.Color.Transparent
        Me.lblRutaTPVNet.Location = New System.Drawing.Point(13, 11)
        Me.lblRutaTPVNet.Name = "lblRutaTPVNet"
        Me.lblRutaTPVNet.Size = New System.Drawing.Size(540, 24)
        Me.lblRutaTPVNet.TabIndex = 366
        Me.lblRutaTPVNet.Text = "Seleccione base de datos"
        Me.lblRutaTPVNet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTPVNet
        '
        Me.btnTPVNet.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnTPVNet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTPVNet.ForeColor = System.Drawing.Color.Black
        Me.btnTPVNet.Location = New System.Drawing.Point(559, 10)
        Me.btnTPVNet.Name = "btnTPVNet"
        Me.btnTPVNet.Size = New System.Drawing.Size(30, 25)
        Me.btnTPVNet.TabIndex = 365
        Me.btnTPVNet.Text = "..."
        Me.btnTPVNet.UseVisualStyle = True
        '
        'lblProgreso
        '
        Me.lblProgreso.BackColor = System.Drawing.Color.Transparent
        Me.lblProgreso.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgreso.ForeColor = System.Drawing.Color.Gray
        Me.lblProgreso.Location = New System.Drawing.Point(18, 100)
        Me.lblProgreso.Name = "lblProgreso"
        Me.lblProgreso.Size = New System.Drawing.Size(738, 25)
        Me.lblProgreso.TabIndex = 360
        Me.lblProgreso.Text = "..."
        Me.lblProgreso.Visible = False
        '
        'lblRutaProductos
        '
        Me.lblRutaProductos.BackColor = System.Drawing.Color.Transparent
        Me.lblRutaProductos.Location = New System.Drawing.Point(15, 56)
        Me.lblRutaProductos.Name = "lblRutaProductos"
        Me.lblRutaProductos.Size = New System.Drawing.Size(673, 24)
        Me.lblRutaProductos.TabIndex = 359
        Me.lblRutaProductos.Text = "Seleccione archivo de Productos"
        Me.lblRutaProductos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRutaProductos.Visible = False
        '
        'btnProductos
        '
        Me.btnProductos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductos.ForeColor = System.Drawing.Color.Black
        Me.btnProductos.Location = New System.Drawing.Point(694, 55)
        Me.btnProductos.Name = "btnProductos"
        Me.btnProductos.Size = New System.Drawing.Size(30, 25)
        Me.btnProductos.TabIndex = 358
        Me.btnProductos.Text = "..."
        Me.btnProductos.UseVisualStyle = True
        Me.btnProductos.Visible = False
        '
        'lblRutaPrecios
        '
        Me.lblRutaPrecios.BackColor = System.Drawing.Color.Transparent
        Me.lblRutaPrecios.Location = New System.Drawing.Point(12, 25)
        Me.lblRutaPrecios.Name = "lblRutaPrecios"
        Me.lblRutaPrecios.Size = New System.Drawing.Size(676, 24)
        Me.lblRutaPrecios.TabIndex = 357
        Me.lblRutaPrecios.Text = "Seleccione archivo de Precios"
        Me.lblRutaPrecios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRutaPrecios.Visible = False
        '
        'btnPrecios
        '
        Me.btnPrecios.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrecios.ForeColor = System.Drawing.Color.Black
        Me.btnPrecios.Location = New System.Drawing.Point(694, 24)
        Me.btnPrecios.Name = "btnPrecios"
        Me.btnPrecios.Size = New System.Drawing.Size(30, 25)
        Me.btnPrecios.TabIndex = 356
        Me.btnPrecios.Text = "..."
        Me.btnPrecios.UseVisualStyle = True
        Me.btnPrecios.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'btnCrearCSV
        '
        Me.btnCrearCSV.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCrearCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCrearCSV.ForeColor = System.Drawing.Color.Black
        Me.btnCrearCSV.Location = New System.Drawing.Point(392, 10)
        Me.btnCrearCSV.Name = "btnCrearCSV"
        Me.btnCrearCSV.Size = New System.Drawing.Size(87, 26)
        Me.btnCrearCSV.TabIndex = 367
        Me.btnCrearCSV.Text = "Crear CSV"
        Me.btnCrearCSV.UseVisualStyle = True
        '
        'cbCategoria
        '
        Me.cbCategoria.BackColor = System.Drawing.SystemColors.Control
        Me.cbCategoria.Location = New System.Drawing.Point(0, 0)
        Me.cbCategoria.Name = "cbCategoria"
        Me.cbCategoria.Size = New System.Drawing.Size(121, 21)
        Me.cbCategoria.TabIndex = 0
        '
        'ImportarDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 314)
        Me.Controls.Add(Me.PanelDto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportarDatos"
        Me.Text = "Importación / Exportación de datos"
        CType(Me.PanelDto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDto.ResumeLayout(False)
        Me.PanelDto.PerformLayout()
        CType(Me.PanelCSV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCSV.ResumeLayout(False)
        Me.PanelCSV.PerformLayout()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategorias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTPVNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTPVNet.ResumeLayout(False)
        CType(Me.logoTPVNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PanelDto As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents lblProgreso As System.Windows.Forms.Label
    Friend WithEvents lblRutaProductos As System.Windows.Forms.Label
    Friend WithEvents btnProductos As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblRutaPrecios As System.Windows.Forms.Label
    Friend WithEvents btnPrecios As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnGenerarCSV As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnMayoral As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelTPVNet As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents logoTPVNet As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportarTPVNet As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblRutaTPVNet As System.Windows.Forms.Label
    Friend WithEvents btnTPVNet As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblAlbaran As System.Windows.Forms.Label
    Friend WithEvents btnCrearCSV As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbCategoria As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents PanelCSV As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents rdCategoria As RadioButton
    Friend WithEvents rdTodos As RadioButton
    Friend WithEvents cbCategorias As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnCSV As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbAlbaranes As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents rdAlbaran As RadioButton
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ckFotosPS As CheckBox
    Friend WithEvents rdPersonalizada As RadioButton
End Class
