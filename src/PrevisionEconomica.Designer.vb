<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrevisionEconomica
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrevisionEconomica))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.cDiciembre = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cNoviembre = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cOctubre = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cSeptiembre = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cAgosto = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cJulio = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cJunio = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cMayo = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cAbril = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cMarzo = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cFebrero = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cEnero = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.cVariable = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cDiciembre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cNoviembre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cOctubre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSeptiembre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAgosto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cJulio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cJunio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMayo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAbril, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMarzo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cFebrero, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cEnero, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.cDiciembre)
        Me.PanelLineas.Controls.Add(Me.Label10)
        Me.PanelLineas.Controls.Add(Me.cNoviembre)
        Me.PanelLineas.Controls.Add(Me.Label11)
        Me.PanelLineas.Controls.Add(Me.cOctubre)
        Me.PanelLineas.Controls.Add(Me.Label12)
        Me.PanelLineas.Controls.Add(Me.cSeptiembre)
        Me.PanelLineas.Controls.Add(Me.Label13)
        Me.PanelLineas.Controls.Add(Me.cAgosto)
        Me.PanelLineas.Controls.Add(Me.Label6)
        Me.PanelLineas.Controls.Add(Me.cJulio)
        Me.PanelLineas.Controls.Add(Me.Label7)
        Me.PanelLineas.Controls.Add(Me.cJunio)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.Controls.Add(Me.cMayo)
        Me.PanelLineas.Controls.Add(Me.Label9)
        Me.PanelLineas.Controls.Add(Me.cAbril)
        Me.PanelLineas.Controls.Add(Me.Label4)
        Me.PanelLineas.Controls.Add(Me.cMarzo)
        Me.PanelLineas.Controls.Add(Me.Label5)
        Me.PanelLineas.Controls.Add(Me.cFebrero)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.cEnero)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.Label33)
        Me.PanelLineas.Controls.Add(Me.Label34)
        Me.PanelLineas.Controls.Add(Me.cVariable)
        Me.PanelLineas.Controls.Add(Me.btnGuardar)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-2, -2)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(299, 516)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'cDiciembre
        '
        Me.cDiciembre.BackColor = System.Drawing.SystemColors.Control
        Me.cDiciembre.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cDiciembre.BorderColor = System.Drawing.Color.Navy
        Me.cDiciembre.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cDiciembre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cDiciembre.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cDiciembre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cDiciembre.Location = New System.Drawing.Point(131, 416)
        Me.cDiciembre.Name = "cDiciembre"
        Me.cDiciembre.NullString = ""
        Me.cDiciembre.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cDiciembre.Size = New System.Drawing.Size(80, 20)
        Me.cDiciembre.TabIndex = 415
        Me.cDiciembre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(47, 419)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 414
        Me.Label10.Text = "DICIEMBRE"
        '
        'cNoviembre
        '
        Me.cNoviembre.BackColor = System.Drawing.SystemColors.Control
        Me.cNoviembre.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cNoviembre.BorderColor = System.Drawing.Color.Navy
        Me.cNoviembre.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cNoviembre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cNoviembre.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cNoviembre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cNoviembre.Location = New System.Drawing.Point(131, 390)
        Me.cNoviembre.Name = "cNoviembre"
        Me.cNoviembre.NullString = ""
        Me.cNoviembre.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cNoviembre.Size = New System.Drawing.Size(80, 20)
        Me.cNoviembre.TabIndex = 413
        Me.cNoviembre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(45, 393)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 412
        Me.Label11.Text = "NOVIEMBRE"
        '
        'cOctubre
        '
        Me.cOctubre.BackColor = System.Drawing.SystemColors.Control
        Me.cOctubre.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cOctubre.BorderColor = System.Drawing.Color.Navy
        Me.cOctubre.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cOctubre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cOctubre.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cOctubre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cOctubre.Location = New System.Drawing.Point(131, 364)
        Me.cOctubre.Name = "cOctubre"
        Me.cOctubre.NullString = ""
        Me.cOctubre.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cOctubre.Size = New System.Drawing.Size(80, 20)
        Me.cOctubre.TabIndex = 411
        Me.cOctubre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(58, 367)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 410
        Me.Label12.Text = "OCTUBRE"
        '
        'cSeptiembre
        '
        Me.cSeptiembre.BackColor = System.Drawing.SystemColors.Control
        Me.cSeptiembre.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cSeptiembre.BorderColor = System.Drawing.Color.Navy
        Me.cSeptiembre.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cSeptiembre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cSeptiembre.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cSeptiembre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSeptiembre.Location = New System.Drawing.Point(131, 338)
        Me.cSeptiembre.Name = "cSeptiembre"
        Me.cSeptiembre.NullString = ""
        Me.cSeptiembre.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cSeptiembre.Size = New System.Drawing.Size(80, 20)
        Me.cSeptiembre.TabIndex = 409
        Me.cSeptiembre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(39, 341)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 408
        Me.Label13.Text = "SEPTIEMBRE"
        '
        'cAgosto
        '
        Me.cAgosto.BackColor = System.Drawing.SystemColors.Control
        Me.cAgosto.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cAgosto.BorderColor = System.Drawing.Color.Navy
        Me.cAgosto.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cAgosto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cAgosto.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cAgosto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cAgosto.Location = New System.Drawing.Point(131, 312)
        Me.cAgosto.Name = "cAgosto"
        Me.cAgosto.NullString = ""
        Me.cAgosto.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cAgosto.Size = New System.Drawing.Size(80, 20)
        Me.cAgosto.TabIndex = 407
        Me.cAgosto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(64, 315)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 406
        Me.Label6.Text = "AGOSTO"
        '
        'cJulio
        '
        Me.cJulio.BackColor = System.Drawing.SystemColors.Control
        Me.cJulio.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cJulio.BorderColor = System.Drawing.Color.Navy
        Me.cJulio.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cJulio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cJulio.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cJulio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cJulio.Location = New System.Drawing.Point(131, 286)
        Me.cJulio.Name = "cJulio"
        Me.cJulio.NullString = ""
        Me.cJulio.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cJulio.Size = New System.Drawing.Size(80, 20)
        Me.cJulio.TabIndex = 405
        Me.cJulio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(81, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 404
        Me.Label7.Text = "JULIO"
        '
        'cJunio
        '
        Me.cJunio.BackColor = System.Drawing.SystemColors.Control
        Me.cJunio.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cJunio.BorderColor = System.Drawing.Color.Navy
        Me.cJunio.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cJunio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cJunio.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cJunio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cJunio.Location = New System.Drawing.Point(131, 260)
        Me.cJunio.Name = "cJunio"
        Me.cJunio.NullString = ""
        Me.cJunio.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cJunio.Size = New System.Drawing.Size(80, 20)
        Me.cJunio.TabIndex = 403
        Me.cJunio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(79, 263)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 402
        Me.Label8.Text = "JUNIO"
        '
        'cMayo
        '
        Me.cMayo.BackColor = System.Drawing.SystemColors.Control
        Me.cMayo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cMayo.BorderColor = System.Drawing.Color.Navy
        Me.cMayo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cMayo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cMayo.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cMayo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMayo.Location = New System.Drawing.Point(131, 234)
        Me.cMayo.Name = "cMayo"
        Me.cMayo.NullString = ""
        Me.cMayo.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cMayo.Size = New System.Drawing.Size(80, 20)
        Me.cMayo.TabIndex = 401
        Me.cMayo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(81, 237)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 400
        Me.Label9.Text = "MAYO"
        '
        'cAbril
        '
        Me.cAbril.BackColor = System.Drawing.SystemColors.Control
        Me.cAbril.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cAbril.BorderColor = System.Drawing.Color.Navy
        Me.cAbril.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cAbril.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cAbril.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cAbril.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cAbril.Location = New System.Drawing.Point(131, 208)
        Me.cAbril.Name = "cAbril"
        Me.cAbril.NullString = ""
        Me.cAbril.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cAbril.Size = New System.Drawing.Size(80, 20)
        Me.cAbril.TabIndex = 399
        Me.cAbril.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(79, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 398
        Me.Label4.Text = "ABRIL"
        '
        'cMarzo
        '
        Me.cMarzo.BackColor = System.Drawing.SystemColors.Control
        Me.cMarzo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cMarzo.BorderColor = System.Drawing.Color.Navy
        Me.cMarzo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cMarzo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cMarzo.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cMarzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMarzo.Location = New System.Drawing.Point(131, 182)
        Me.cMarzo.Name = "cMarzo"
        Me.cMarzo.NullString = ""
        Me.cMarzo.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cMarzo.Size = New System.Drawing.Size(80, 20)
        Me.cMarzo.TabIndex = 397
        Me.cMarzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(72, 185)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 396
        Me.Label5.Text = "MARZO"
        '
        'cFebrero
        '
        Me.cFebrero.BackColor = System.Drawing.SystemColors.Control
        Me.cFebrero.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cFebrero.BorderColor = System.Drawing.Color.Navy
        Me.cFebrero.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cFebrero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cFebrero.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cFebrero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cFebrero.Location = New System.Drawing.Point(131, 156)
        Me.cFebrero.Name = "cFebrero"
        Me.cFebrero.NullString = ""
        Me.cFebrero.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cFebrero.Size = New System.Drawing.Size(80, 20)
        Me.cFebrero.TabIndex = 395
        Me.cFebrero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(61, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 394
        Me.Label3.Text = "FEBRERO"
        '
        'cEnero
        '
        Me.cEnero.BackColor = System.Drawing.SystemColors.Control
        Me.cEnero.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cEnero.BorderColor = System.Drawing.Color.Navy
        Me.cEnero.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cEnero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cEnero.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cEnero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cEnero.Location = New System.Drawing.Point(131, 130)
        Me.cEnero.Name = "cEnero"
        Me.cEnero.NullString = ""
        Me.cEnero.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cEnero.Size = New System.Drawing.Size(80, 20)
        Me.cEnero.TabIndex = 393
        Me.cEnero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(75, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 392
        Me.Label2.Text = "ENERO"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(44, 111)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(193, 1)
        Me.Label33.TabIndex = 390
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Image = CType(resources.GetObject("Label34.Image"), System.Drawing.Image)
        Me.Label34.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label34.Location = New System.Drawing.Point(23, 89)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 24)
        Me.Label34.TabIndex = 391
        Me.Label34.Text = "Previsión mesual"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cVariable
        '
        Me.cVariable.BackColor = System.Drawing.SystemColors.Control
        Me.cVariable.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cVariable.BorderColor = System.Drawing.Color.Navy
        Me.cVariable.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cVariable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cVariable.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cVariable.Location = New System.Drawing.Point(131, 43)
        Me.cVariable.Name = "cVariable"
        Me.cVariable.NullString = ""
        Me.cVariable.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Block
        Me.cVariable.Size = New System.Drawing.Size(80, 20)
        Me.cVariable.TabIndex = 389
        Me.cVariable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.Navy
        Me.btnGuardar.Location = New System.Drawing.Point(131, 461)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(80, 21)
        Me.btnGuardar.TabIndex = 388
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.UseVisualStyle = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(44, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "Variable fijo"
        '
        'PrevisionEconomica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(254, 502)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrevisionEconomica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrevisionEconomica"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cDiciembre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cNoviembre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cOctubre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSeptiembre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAgosto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cJulio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cJunio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMayo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAbril, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMarzo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cFebrero, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cEnero, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnGuardar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cVariable As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents cDiciembre As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cNoviembre As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cOctubre As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cSeptiembre As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cAgosto As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cJulio As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cJunio As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cMayo As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cAbril As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cMarzo As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cFebrero As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cEnero As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents Label34 As System.Windows.Forms.Label
End Class
