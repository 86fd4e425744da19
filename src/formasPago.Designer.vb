<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormasPago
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormasPago))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Código = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Descripción = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.IntegerTextBox_11 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_11 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_10 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_10 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_09 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_09 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_08 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_08 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_07 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_07 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_06 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_06 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_05 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_05 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_04 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_04 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_03 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_03 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_02 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_02 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_01 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_01 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.IntegerTextBox_00 = New Syncfusion.Windows.Forms.Tools.IntegerTextBox()
        Me.PercentTextBox_00 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.GradientLabel2 = New Syncfusion.Windows.Forms.Tools.GradientLabel()
        Me.GradientLabel1 = New Syncfusion.Windows.Forms.Tools.GradientLabel()
        Me.ToolStripEx = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.btnNueva = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.BtnSalir = New System.Windows.Forms.ToolStripButton()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.IntegerTextBox_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripEx.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Código, Me.Descripción})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 64)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(325, 446)
        Me.ListView1.TabIndex = 4
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Código
        '
        Me.Código.Text = "Código"
        Me.Código.Width = 52
        '
        'Descripción
        '
        Me.Descripción.Text = "Descripción"
        Me.Descripción.Width = 250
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(415, 62)
        Me.TextBoxExt_00.MaxLength = 3
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxExt_00.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(331, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "Código"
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
        Me.TextBoxExt_01.Location = New System.Drawing.Point(415, 89)
        Me.TextBoxExt_01.MaxLength = 50
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(350, 20)
        Me.TextBoxExt_01.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(331, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 132
        Me.Label1.Text = "Descripción"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_11)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_11)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_10)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_10)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_09)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_09)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_08)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_08)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_07)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_07)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_06)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_06)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_05)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_05)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_04)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_04)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_03)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_03)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_02)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_02)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_01)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_01)
        Me.GroupBox1.Controls.Add(Me.IntegerTextBox_00)
        Me.GroupBox1.Controls.Add(Me.PercentTextBox_00)
        Me.GroupBox1.Controls.Add(Me.GradientLabel2)
        Me.GroupBox1.Controls.Add(Me.GradientLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(337, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(428, 395)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vencimientos"
        '
        'IntegerTextBox_11
        '
        Me.IntegerTextBox_11.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_11.Location = New System.Drawing.Point(277, 348)
        Me.IntegerTextBox_11.Name = "IntegerTextBox_11"
        Me.IntegerTextBox_11.NullString = "0"
        Me.IntegerTextBox_11.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_11.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_11.TabIndex = 25
        Me.IntegerTextBox_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_11
        '
        Me.PercentTextBox_11.DoubleValue = 0.0R
        Me.PercentTextBox_11.Location = New System.Drawing.Point(145, 348)
        Me.PercentTextBox_11.MaxValue = 100.0R
        Me.PercentTextBox_11.MinValue = -100.0R
        Me.PercentTextBox_11.Name = "PercentTextBox_11"
        Me.PercentTextBox_11.NullString = "0,00 %"
        Me.PercentTextBox_11.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_11.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_11.TabIndex = 24
        Me.PercentTextBox_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_10
        '
        Me.IntegerTextBox_10.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_10.Location = New System.Drawing.Point(277, 322)
        Me.IntegerTextBox_10.Name = "IntegerTextBox_10"
        Me.IntegerTextBox_10.NullString = "0"
        Me.IntegerTextBox_10.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_10.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_10.TabIndex = 23
        Me.IntegerTextBox_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_10
        '
        Me.PercentTextBox_10.DoubleValue = 0.0R
        Me.PercentTextBox_10.Location = New System.Drawing.Point(145, 322)
        Me.PercentTextBox_10.MaxValue = 100.0R
        Me.PercentTextBox_10.MinValue = -100.0R
        Me.PercentTextBox_10.Name = "PercentTextBox_10"
        Me.PercentTextBox_10.NullString = "0,00 %"
        Me.PercentTextBox_10.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_10.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_10.TabIndex = 22
        Me.PercentTextBox_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_09
        '
        Me.IntegerTextBox_09.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_09.Location = New System.Drawing.Point(277, 296)
        Me.IntegerTextBox_09.Name = "IntegerTextBox_09"
        Me.IntegerTextBox_09.NullString = "0"
        Me.IntegerTextBox_09.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_09.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_09.TabIndex = 21
        Me.IntegerTextBox_09.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_09
        '
        Me.PercentTextBox_09.DoubleValue = 0.0R
        Me.PercentTextBox_09.Location = New System.Drawing.Point(145, 296)
        Me.PercentTextBox_09.MaxValue = 100.0R
        Me.PercentTextBox_09.MinValue = -100.0R
        Me.PercentTextBox_09.Name = "PercentTextBox_09"
        Me.PercentTextBox_09.NullString = "0,00 %"
        Me.PercentTextBox_09.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_09.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_09.TabIndex = 20
        Me.PercentTextBox_09.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_08
        '
        Me.IntegerTextBox_08.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_08.Location = New System.Drawing.Point(277, 270)
        Me.IntegerTextBox_08.Name = "IntegerTextBox_08"
        Me.IntegerTextBox_08.NullString = "0"
        Me.IntegerTextBox_08.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_08.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_08.TabIndex = 19
        Me.IntegerTextBox_08.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_08
        '
        Me.PercentTextBox_08.DoubleValue = 0.0R
        Me.PercentTextBox_08.Location = New System.Drawing.Point(145, 270)
        Me.PercentTextBox_08.MaxValue = 100.0R
        Me.PercentTextBox_08.MinValue = -100.0R
        Me.PercentTextBox_08.Name = "PercentTextBox_08"
        Me.PercentTextBox_08.NullString = "0,00 %"
        Me.PercentTextBox_08.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_08.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_08.TabIndex = 18
        Me.PercentTextBox_08.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_07
        '
        Me.IntegerTextBox_07.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_07.Location = New System.Drawing.Point(277, 244)
        Me.IntegerTextBox_07.Name = "IntegerTextBox_07"
        Me.IntegerTextBox_07.NullString = "0"
        Me.IntegerTextBox_07.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_07.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_07.TabIndex = 17
        Me.IntegerTextBox_07.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_07
        '
        Me.PercentTextBox_07.DoubleValue = 0.0R
        Me.PercentTextBox_07.Location = New System.Drawing.Point(145, 244)
        Me.PercentTextBox_07.MaxValue = 100.0R
        Me.PercentTextBox_07.MinValue = -100.0R
        Me.PercentTextBox_07.Name = "PercentTextBox_07"
        Me.PercentTextBox_07.NullString = "0,00 %"
        Me.PercentTextBox_07.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_07.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_07.TabIndex = 16
        Me.PercentTextBox_07.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_06
        '
        Me.IntegerTextBox_06.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_06.Location = New System.Drawing.Point(277, 218)
        Me.IntegerTextBox_06.Name = "IntegerTextBox_06"
        Me.IntegerTextBox_06.NullString = "0"
        Me.IntegerTextBox_06.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_06.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_06.TabIndex = 15
        Me.IntegerTextBox_06.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_06
        '
        Me.PercentTextBox_06.DoubleValue = 0.0R
        Me.PercentTextBox_06.Location = New System.Drawing.Point(145, 218)
        Me.PercentTextBox_06.MaxValue = 100.0R
        Me.PercentTextBox_06.MinValue = -100.0R
        Me.PercentTextBox_06.Name = "PercentTextBox_06"
        Me.PercentTextBox_06.NullString = "0,00 %"
        Me.PercentTextBox_06.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_06.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_06.TabIndex = 14
        Me.PercentTextBox_06.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_05
        '
        Me.IntegerTextBox_05.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_05.Location = New System.Drawing.Point(277, 192)
        Me.IntegerTextBox_05.Name = "IntegerTextBox_05"
        Me.IntegerTextBox_05.NullString = "0"
        Me.IntegerTextBox_05.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_05.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_05.TabIndex = 13
        Me.IntegerTextBox_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_05
        '
        Me.PercentTextBox_05.DoubleValue = 0.0R
        Me.PercentTextBox_05.Location = New System.Drawing.Point(145, 192)
        Me.PercentTextBox_05.MaxValue = 100.0R
        Me.PercentTextBox_05.MinValue = -100.0R
        Me.PercentTextBox_05.Name = "PercentTextBox_05"
        Me.PercentTextBox_05.NullString = "0,00 %"
        Me.PercentTextBox_05.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_05.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_05.TabIndex = 12
        Me.PercentTextBox_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_04
        '
        Me.IntegerTextBox_04.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_04.Location = New System.Drawing.Point(277, 166)
        Me.IntegerTextBox_04.Name = "IntegerTextBox_04"
        Me.IntegerTextBox_04.NullString = "0"
        Me.IntegerTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_04.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_04.TabIndex = 11
        Me.IntegerTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_04
        '
        Me.PercentTextBox_04.DoubleValue = 0.0R
        Me.PercentTextBox_04.Location = New System.Drawing.Point(145, 166)
        Me.PercentTextBox_04.MaxValue = 100.0R
        Me.PercentTextBox_04.MinValue = -100.0R
        Me.PercentTextBox_04.Name = "PercentTextBox_04"
        Me.PercentTextBox_04.NullString = "0,00 %"
        Me.PercentTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_04.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_04.TabIndex = 10
        Me.PercentTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_03
        '
        Me.IntegerTextBox_03.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_03.Location = New System.Drawing.Point(277, 140)
        Me.IntegerTextBox_03.Name = "IntegerTextBox_03"
        Me.IntegerTextBox_03.NullString = "0"
        Me.IntegerTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_03.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_03.TabIndex = 9
        Me.IntegerTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_03
        '
        Me.PercentTextBox_03.DoubleValue = 0.0R
        Me.PercentTextBox_03.Location = New System.Drawing.Point(145, 140)
        Me.PercentTextBox_03.MaxValue = 100.0R
        Me.PercentTextBox_03.MinValue = -100.0R
        Me.PercentTextBox_03.Name = "PercentTextBox_03"
        Me.PercentTextBox_03.NullString = "0,00 %"
        Me.PercentTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_03.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_03.TabIndex = 8
        Me.PercentTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_02
        '
        Me.IntegerTextBox_02.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_02.Location = New System.Drawing.Point(277, 114)
        Me.IntegerTextBox_02.Name = "IntegerTextBox_02"
        Me.IntegerTextBox_02.NullString = "0"
        Me.IntegerTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_02.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_02.TabIndex = 7
        Me.IntegerTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_02
        '
        Me.PercentTextBox_02.DoubleValue = 0.0R
        Me.PercentTextBox_02.Location = New System.Drawing.Point(145, 114)
        Me.PercentTextBox_02.MaxValue = 100.0R
        Me.PercentTextBox_02.MinValue = -100.0R
        Me.PercentTextBox_02.Name = "PercentTextBox_02"
        Me.PercentTextBox_02.NullString = "0,00 %"
        Me.PercentTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_02.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_02.TabIndex = 6
        Me.PercentTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_01
        '
        Me.IntegerTextBox_01.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_01.Location = New System.Drawing.Point(277, 88)
        Me.IntegerTextBox_01.Name = "IntegerTextBox_01"
        Me.IntegerTextBox_01.NullString = "0"
        Me.IntegerTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_01.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_01.TabIndex = 5
        Me.IntegerTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_01
        '
        Me.PercentTextBox_01.DoubleValue = 0.0R
        Me.PercentTextBox_01.Location = New System.Drawing.Point(145, 88)
        Me.PercentTextBox_01.MaxValue = 100.0R
        Me.PercentTextBox_01.MinValue = -100.0R
        Me.PercentTextBox_01.Name = "PercentTextBox_01"
        Me.PercentTextBox_01.NullString = "0,00 %"
        Me.PercentTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_01.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_01.TabIndex = 4
        Me.PercentTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IntegerTextBox_00
        '
        Me.IntegerTextBox_00.IntegerValue = CType(0, Long)
        Me.IntegerTextBox_00.Location = New System.Drawing.Point(277, 62)
        Me.IntegerTextBox_00.Name = "IntegerTextBox_00"
        Me.IntegerTextBox_00.NullString = "0"
        Me.IntegerTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.IntegerTextBox_00.Size = New System.Drawing.Size(103, 20)
        Me.IntegerTextBox_00.TabIndex = 3
        Me.IntegerTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PercentTextBox_00
        '
        Me.PercentTextBox_00.DoubleValue = 0.0R
        Me.PercentTextBox_00.Location = New System.Drawing.Point(145, 62)
        Me.PercentTextBox_00.MaxValue = 100.0R
        Me.PercentTextBox_00.MinValue = -100.0R
        Me.PercentTextBox_00.Name = "PercentTextBox_00"
        Me.PercentTextBox_00.NullString = "0,00 %"
        Me.PercentTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.CauseValidation
        Me.PercentTextBox_00.Size = New System.Drawing.Size(103, 20)
        Me.PercentTextBox_00.TabIndex = 2
        Me.PercentTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GradientLabel2
        '
        Me.GradientLabel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(247, Byte), Integer)), System.Drawing.Color.LightCyan)
        Me.GradientLabel2.BorderSides = CType((((System.Windows.Forms.Border3DSide.Left Or System.Windows.Forms.Border3DSide.Top) _
            Or System.Windows.Forms.Border3DSide.Right) _
            Or System.Windows.Forms.Border3DSide.Bottom), System.Windows.Forms.Border3DSide)
        Me.GradientLabel2.Location = New System.Drawing.Point(277, 26)
        Me.GradientLabel2.Name = "GradientLabel2"
        Me.GradientLabel2.Size = New System.Drawing.Size(103, 19)
        Me.GradientLabel2.TabIndex = 1
        Me.GradientLabel2.Text = "Días"
        Me.GradientLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GradientLabel1
        '
        Me.GradientLabel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(247, Byte), Integer)), System.Drawing.Color.LightCyan)
        Me.GradientLabel1.BorderSides = CType((((System.Windows.Forms.Border3DSide.Left Or System.Windows.Forms.Border3DSide.Top) _
            Or System.Windows.Forms.Border3DSide.Right) _
            Or System.Windows.Forms.Border3DSide.Bottom), System.Windows.Forms.Border3DSide)
        Me.GradientLabel1.Location = New System.Drawing.Point(145, 26)
        Me.GradientLabel1.Name = "GradientLabel1"
        Me.GradientLabel1.Size = New System.Drawing.Size(103, 19)
        Me.GradientLabel1.TabIndex = 0
        Me.GradientLabel1.Text = "Porcentaje"
        Me.GradientLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStripEx
        '
        Me.ToolStripEx.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx.Image = Nothing
        Me.ToolStripEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNueva, Me.btnGuardar, Me.btnEliminar, Me.btnImprimir, Me.BtnSalir})
        Me.ToolStripEx.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.Office12
        Me.ToolStripEx.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx.Name = "ToolStripEx"
        Me.ToolStripEx.Size = New System.Drawing.Size(775, 40)
        Me.ToolStripEx.TabIndex = 3
        '
        'btnNueva
        '
        Me.btnNueva.Image = CType(resources.GetObject("btnNueva.Image"), System.Drawing.Image)
        Me.btnNueva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Size = New System.Drawing.Size(61, 22)
        Me.btnNueva.Text = "Nueva"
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
        'BtnSalir
        '
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(49, 22)
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.ToolTipText = "Cerrar formulario"
        '
        'FormasPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 514)
        Me.Controls.Add(Me.ToolStripEx)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBoxExt_00)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBoxExt_01)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormasPago"
        Me.Text = "Formas de pago"
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.IntegerTextBox_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripEx.ResumeLayout(False)
        Me.ToolStripEx.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_01 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents IntegerTextBox_11 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_11 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_10 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_10 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_09 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_09 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_08 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_08 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_07 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_07 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_06 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_06 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_05 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_05 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_04 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_04 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_03 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_03 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_02 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_02 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_01 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_01 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents IntegerTextBox_00 As Syncfusion.Windows.Forms.Tools.IntegerTextBox
    Friend WithEvents PercentTextBox_00 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents GradientLabel2 As Syncfusion.Windows.Forms.Tools.GradientLabel
    Friend WithEvents GradientLabel1 As Syncfusion.Windows.Forms.Tools.GradientLabel
    Friend WithEvents ToolStripEx As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents btnNueva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSalir As System.Windows.Forms.ToolStripButton
    Private WithEvents Código As System.Windows.Forms.ColumnHeader
    Private WithEvents Descripción As System.Windows.Forms.ColumnHeader
End Class
