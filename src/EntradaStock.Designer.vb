<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntradaStock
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntradaStock))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.IdProveedor = New System.Windows.Forms.ColumnHeader()
        Me.Proveedor = New System.Windows.Forms.ColumnHeader()
        Me.Albarán = New System.Windows.Forms.ColumnHeader()
        Me.FechaEntrada = New System.Windows.Forms.ColumnHeader()
        Me.ImporteAlbaran = New System.Windows.Forms.ColumnHeader()
        Me.IVAalbaran = New System.Windows.Forms.ColumnHeader()
        Me.TotalAlbaran = New System.Windows.Forms.ColumnHeader()
        Me.CodBarras = New System.Windows.Forms.ColumnHeader()
        Me.Producto = New System.Windows.Forms.ColumnHeader()
        Me.Coste = New System.Windows.Forms.ColumnHeader()
        Me.Cantidad = New System.Windows.Forms.ColumnHeader()
        Me.PVP = New System.Windows.Forms.ColumnHeader()
        Me.Tienda = New System.Windows.Forms.ColumnHeader()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolStripEx = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.btnProveedores = New System.Windows.Forms.ToolStripButton()
        Me.btnArticulos = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.BtnSalir = New System.Windows.Forms.ToolStripButton()
        Me.btnNueva = New System.Windows.Forms.ToolStripButton()
        Me.lblNombreProveedor = New System.Windows.Forms.Label()
        Me.TextBoxExt_02 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Fecha = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_06 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxExt_01 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.CurrencyTextBox_12 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.BorderLayout1 = New Syncfusion.Windows.Forms.Tools.BorderLayout(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.PercentTextBox_03 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_09 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_00 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_01 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_02 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.btnAnyadirLinea = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_03 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_08 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PercentTextBox_01 = New Syncfusion.Windows.Forms.Tools.PercentTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_04 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_05 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_11 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CurrencyTextBox_10 = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ckEntradaDirecta = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripEx.SuspendLayout()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrencyTextBox_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckEntradaDirecta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IdProveedor, Me.Proveedor, Me.Albarán, Me.FechaEntrada, Me.ImporteAlbaran, Me.IVAalbaran, Me.TotalAlbaran, Me.CodBarras, Me.Producto, Me.Coste, Me.Cantidad, Me.PVP, Me.Tienda})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(5, 257)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1009, 288)
        Me.ListView1.TabIndex = 270
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'IdProveedor
        '
        Me.IdProveedor.Text = "IdProveedor"
        Me.IdProveedor.Width = 0
        '
        'Proveedor
        '
        Me.Proveedor.Text = "Proveedor"
        Me.Proveedor.Width = 200
        '
        'Albarán
        '
        Me.Albarán.Text = "Albarán"
        Me.Albarán.Width = 80
        '
        'FechaEntrada
        '
        Me.FechaEntrada.Text = "Fecha"
        Me.FechaEntrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FechaEntrada.Width = 80
        '
        'ImporteAlbaran
        '
        Me.ImporteAlbaran.Text = "ImporteAlbaran"
        Me.ImporteAlbaran.Width = 0
        '
        'IVAalbaran
        '
        Me.IVAalbaran.Text = "IVAalbaran"
        Me.IVAalbaran.Width = 0
        '
        'TotalAlbaran
        '
        Me.TotalAlbaran.Text = "TotalAlbaran"
        Me.TotalAlbaran.Width = 0
        '
        'CodBarras
        '
        Me.CodBarras.Text = "Código Barras"
        Me.CodBarras.Width = 125
        '
        'Producto
        '
        Me.Producto.Text = "Producto"
        Me.Producto.Width = 200
        '
        'Coste
        '
        Me.Coste.Text = "P. Coste"
        Me.Coste.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Coste.Width = 80
        '
        'Cantidad
        '
        Me.Cantidad.Text = "Cantidad"
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cantidad.Width = 80
        '
        'PVP
        '
        Me.PVP.Text = "PVP"
        Me.PVP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PVP.Width = 80
        '
        'Tienda
        '
        Me.Tienda.Text = "Tienda"
        Me.Tienda.Width = 160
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(84, 48)
        Me.TextBoxExt_00.MaxLength = 12
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxExt_00.TabIndex = 268
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 269
        Me.Label11.Text = "Proveedor"
        '
        'ToolStripEx
        '
        Me.ToolStripEx.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx.Image = Nothing
        Me.ToolStripEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnProveedores, Me.btnArticulos, Me.btnEliminar, Me.btnImprimir, Me.BtnSalir, Me.btnNueva})
        Me.ToolStripEx.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.Office12
        Me.ToolStripEx.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx.Name = "ToolStripEx"
        Me.ToolStripEx.Size = New System.Drawing.Size(1018, 40)
        Me.ToolStripEx.TabIndex = 265
        '
        'btnProveedores
        '
        Me.btnProveedores.Image = CType(resources.GetObject("btnProveedores.Image"), System.Drawing.Image)
        Me.btnProveedores.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProveedores.Name = "btnProveedores"
        Me.btnProveedores.Size = New System.Drawing.Size(92, 22)
        Me.btnProveedores.Text = "Proveedores"
        '
        'btnArticulos
        '
        Me.btnArticulos.Image = CType(resources.GetObject("btnArticulos.Image"), System.Drawing.Image)
        Me.btnArticulos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnArticulos.Name = "btnArticulos"
        Me.btnArticulos.Size = New System.Drawing.Size(81, 22)
        Me.btnArticulos.Text = "Productos"
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(70, 22)
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.ToolTipText = "Anular los datos"
        Me.btnEliminar.Visible = False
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
        'btnNueva
        '
        Me.btnNueva.Image = CType(resources.GetObject("btnNueva.Image"), System.Drawing.Image)
        Me.btnNueva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Size = New System.Drawing.Size(62, 22)
        Me.btnNueva.Text = "Nuevo"
        Me.btnNueva.Visible = False
        '
        'lblNombreProveedor
        '
        Me.lblNombreProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreProveedor.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreProveedor.Location = New System.Drawing.Point(155, 51)
        Me.lblNombreProveedor.Name = "lblNombreProveedor"
        Me.lblNombreProveedor.Size = New System.Drawing.Size(239, 15)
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
        Me.TextBoxExt_02.Location = New System.Drawing.Point(31, 165)
        Me.TextBoxExt_02.MaxLength = 13
        Me.TextBoxExt_02.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_02.Name = "TextBoxExt_02"
        Me.TextBoxExt_02.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxExt_02.TabIndex = 312
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(28, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 313
        Me.Label1.Text = "Producto"
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(139, 168)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(202, 15)
        Me.lblNombreArticulo.TabIndex = 314
        Me.lblNombreArticulo.Text = "..."
        '
        'Fecha
        '
        Me.Fecha.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.Fecha.BorderColor = System.Drawing.Color.Empty
        Me.Fecha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
        Me.Fecha.Calendar.Size = New System.Drawing.Size(128, 174)
        Me.Fecha.Calendar.SizeToFit = True
        Me.Fecha.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.Fecha.Calendar.TabIndex = 0
        Me.Fecha.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Fecha.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.Fecha.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.Fecha.Calendar.NoneButton.Location = New System.Drawing.Point(56, 0)
        Me.Fecha.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Fecha.Calendar.NoneButton.Text = "None"
        Me.Fecha.Calendar.NoneButton.UseVisualStyle = True
        Me.Fecha.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.Fecha.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.TodayButton.Size = New System.Drawing.Size(56, 20)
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
        Me.Fecha.Location = New System.Drawing.Point(520, 48)
        Me.Fecha.MinValue = New Date(CType(0, Long))
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ShowCheckBox = False
        Me.Fecha.Size = New System.Drawing.Size(93, 20)
        Me.Fecha.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.Fecha.TabIndex = 315
        Me.Fecha.Value = New Date(2012, 8, 21, 9, 51, 28, 94)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(426, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 317
        Me.Label2.Text = "Fecha entrada"
        '
        'CurrencyTextBox_06
        '
        Me.CurrencyTextBox_06.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_06.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_06.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_06.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_06.CurrencyDecimalDigits = 0
        Me.CurrencyTextBox_06.CurrencySymbol = ""
        Me.CurrencyTextBox_06.DecimalValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CurrencyTextBox_06.Location = New System.Drawing.Point(472, 165)
        Me.CurrencyTextBox_06.Name = "CurrencyTextBox_06"
        Me.CurrencyTextBox_06.NullString = ""
        Me.CurrencyTextBox_06.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_06.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_06.TabIndex = 319
        Me.CurrencyTextBox_06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(507, 149)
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
        Me.TextBoxExt_01.Location = New System.Drawing.Point(279, 48)
        Me.TextBoxExt_01.MaxLength = 15
        Me.TextBoxExt_01.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_01.Name = "TextBoxExt_01"
        Me.TextBoxExt_01.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxExt_01.TabIndex = 321
        '
        'CurrencyTextBox_12
        '
        Me.CurrencyTextBox_12.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_12.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_12.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_12.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_12.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_12.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_12.Location = New System.Drawing.Point(917, 216)
        Me.CurrencyTextBox_12.Name = "CurrencyTextBox_12"
        Me.CurrencyTextBox_12.NullString = ""
        Me.CurrencyTextBox_12.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_12.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_12.TabIndex = 324
        Me.CurrencyTextBox_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1018, 550)
        Me.ShapeContainer1.TabIndex = 332
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 774
        Me.LineShape3.X2 = 774
        Me.LineShape3.Y1 = 129
        Me.LineShape3.Y2 = 258
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 461
        Me.LineShape2.X2 = 461
        Me.LineShape2.Y1 = 129
        Me.LineShape2.Y2 = 258
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = -7
        Me.LineShape1.X2 = 1124
        Me.LineShape1.Y1 = 129
        Me.LineShape1.Y2 = 129
        '
        'PercentTextBox_03
        '
        Me.PercentTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.PercentTextBox_03.BorderColor = System.Drawing.Color.Navy
        Me.PercentTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_03.DoubleValue = 0.0R
        Me.PercentTextBox_03.Location = New System.Drawing.Point(691, 216)
        Me.PercentTextBox_03.MaxValue = 9999.0R
        Me.PercentTextBox_03.MinValue = -100.0R
        Me.PercentTextBox_03.Name = "PercentTextBox_03"
        Me.PercentTextBox_03.NullString = ""
        Me.PercentTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.PercentTextBox_03.PercentDecimalDigits = 0
        Me.PercentTextBox_03.Size = New System.Drawing.Size(73, 20)
        Me.PercentTextBox_03.TabIndex = 333
        Me.PercentTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(715, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 334
        Me.Label5.Text = "Margen"
        '
        'CurrencyTextBox_09
        '
        Me.CurrencyTextBox_09.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_09.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_09.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_09.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_09.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_09.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_09.Location = New System.Drawing.Point(580, 216)
        Me.CurrencyTextBox_09.Name = "CurrencyTextBox_09"
        Me.CurrencyTextBox_09.NullString = ""
        Me.CurrencyTextBox_09.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_09.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_09.TabIndex = 335
        Me.CurrencyTextBox_09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(645, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 336
        Me.Label6.Text = "IVA"
        '
        'CurrencyTextBox_00
        '
        Me.CurrencyTextBox_00.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_00.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_00.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_00.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_00.Location = New System.Drawing.Point(279, 90)
        Me.CurrencyTextBox_00.Name = "CurrencyTextBox_00"
        Me.CurrencyTextBox_00.NullString = ""
        Me.CurrencyTextBox_00.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_00.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_00.Size = New System.Drawing.Size(150, 22)
        Me.CurrencyTextBox_00.TabIndex = 341
        Me.CurrencyTextBox_00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_00.ZeroColor = System.Drawing.Color.Navy
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(181, 91)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 342
        Me.Label9.Text = "Importe bruto"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(482, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 344
        Me.Label10.Text = "IVA"
        '
        'CurrencyTextBox_01
        '
        Me.CurrencyTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_01.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_01.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_01.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_01.Location = New System.Drawing.Point(521, 90)
        Me.CurrencyTextBox_01.Name = "CurrencyTextBox_01"
        Me.CurrencyTextBox_01.NullString = ""
        Me.CurrencyTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_01.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_01.Size = New System.Drawing.Size(150, 22)
        Me.CurrencyTextBox_01.TabIndex = 343
        Me.CurrencyTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_01.ZeroColor = System.Drawing.Color.Navy
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(730, 91)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 346
        Me.Label12.Text = "Total"
        '
        'CurrencyTextBox_02
        '
        Me.CurrencyTextBox_02.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_02.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_02.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_02.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.Location = New System.Drawing.Point(776, 90)
        Me.CurrencyTextBox_02.Name = "CurrencyTextBox_02"
        Me.CurrencyTextBox_02.NullString = ""
        Me.CurrencyTextBox_02.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_02.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_02.Size = New System.Drawing.Size(150, 22)
        Me.CurrencyTextBox_02.TabIndex = 345
        Me.CurrencyTextBox_02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_02.ZeroColor = System.Drawing.Color.Navy
        '
        'btnAnyadirLinea
        '
        Me.btnAnyadirLinea.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnAnyadirLinea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnyadirLinea.ForeColor = System.Drawing.Color.Navy
        Me.btnAnyadirLinea.Location = New System.Drawing.Point(919, 160)
        Me.btnAnyadirLinea.Name = "btnAnyadirLinea"
        Me.btnAnyadirLinea.Size = New System.Drawing.Size(91, 25)
        Me.btnAnyadirLinea.TabIndex = 347
        Me.btnAnyadirLinea.Text = "Aceptar línea"
        Me.btnAnyadirLinea.UseVisualStyle = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(311, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 349
        Me.Label13.Text = "Stock"
        '
        'CurrencyTextBox_03
        '
        Me.CurrencyTextBox_03.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_03.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_03.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_03.CurrencyDecimalDigits = 0
        Me.CurrencyTextBox_03.CurrencySymbol = ""
        Me.CurrencyTextBox_03.DecimalValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CurrencyTextBox_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_03.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.Location = New System.Drawing.Point(270, 165)
        Me.CurrencyTextBox_03.Name = "CurrencyTextBox_03"
        Me.CurrencyTextBox_03.NullString = ""
        Me.CurrencyTextBox_03.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_03.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_03.ReadOnly = True
        Me.CurrencyTextBox_03.Size = New System.Drawing.Size(80, 20)
        Me.CurrencyTextBox_03.TabIndex = 348
        Me.CurrencyTextBox_03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_03.ZeroColor = System.Drawing.Color.Navy
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(471, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 13)
        Me.Label14.TabIndex = 351
        Me.Label14.Text = "Precio de coste"
        '
        'CurrencyTextBox_08
        '
        Me.CurrencyTextBox_08.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_08.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_08.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_08.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_08.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_08.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_08.Location = New System.Drawing.Point(472, 216)
        Me.CurrencyTextBox_08.Name = "CurrencyTextBox_08"
        Me.CurrencyTextBox_08.NullString = ""
        Me.CurrencyTextBox_08.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_08.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_08.TabIndex = 350
        Me.CurrencyTextBox_08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(301, 200)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 353
        Me.Label15.Text = "Margen"
        '
        'PercentTextBox_01
        '
        Me.PercentTextBox_01.BackColor = System.Drawing.SystemColors.Control
        Me.PercentTextBox_01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.PercentTextBox_01.BorderColor = System.Drawing.Color.Navy
        Me.PercentTextBox_01.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.PercentTextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PercentTextBox_01.DoubleValue = 0.0R
        Me.PercentTextBox_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentTextBox_01.ForeColor = System.Drawing.Color.Navy
        Me.PercentTextBox_01.Location = New System.Drawing.Point(270, 216)
        Me.PercentTextBox_01.MaxValue = 100.0R
        Me.PercentTextBox_01.MinValue = -100.0R
        Me.PercentTextBox_01.Name = "PercentTextBox_01"
        Me.PercentTextBox_01.NullString = ""
        Me.PercentTextBox_01.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.PercentTextBox_01.PercentDecimalDigits = 0
        Me.PercentTextBox_01.PositiveColor = System.Drawing.Color.Navy
        Me.PercentTextBox_01.ReadOnly = True
        Me.PercentTextBox_01.Size = New System.Drawing.Size(80, 20)
        Me.PercentTextBox_01.TabIndex = 352
        Me.PercentTextBox_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PercentTextBox_01.ZeroColor = System.Drawing.Color.Navy
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(409, 149)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 355
        Me.Label16.Text = "Coste"
        '
        'CurrencyTextBox_04
        '
        Me.CurrencyTextBox_04.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_04.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_04.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_04.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_04.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_04.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.Location = New System.Drawing.Point(356, 165)
        Me.CurrencyTextBox_04.Name = "CurrencyTextBox_04"
        Me.CurrencyTextBox_04.NullString = ""
        Me.CurrencyTextBox_04.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_04.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_04.ReadOnly = True
        Me.CurrencyTextBox_04.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_04.TabIndex = 354
        Me.CurrencyTextBox_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_04.ZeroColor = System.Drawing.Color.Navy
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(420, 200)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 357
        Me.Label17.Text = "PVP"
        '
        'CurrencyTextBox_05
        '
        Me.CurrencyTextBox_05.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_05.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_05.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_05.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_05.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_05.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_05.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_05.Location = New System.Drawing.Point(356, 216)
        Me.CurrencyTextBox_05.Name = "CurrencyTextBox_05"
        Me.CurrencyTextBox_05.NullString = ""
        Me.CurrencyTextBox_05.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_05.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_05.ReadOnly = True
        Me.CurrencyTextBox_05.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_05.TabIndex = 356
        Me.CurrencyTextBox_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_05.ZeroColor = System.Drawing.Color.Navy
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(853, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 361
        Me.Label18.Text = "IVA"
        '
        'CurrencyTextBox_11
        '
        Me.CurrencyTextBox_11.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_11.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_11.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_11.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_11.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.CurrencyTextBox_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_11.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_11.Location = New System.Drawing.Point(788, 216)
        Me.CurrencyTextBox_11.Name = "CurrencyTextBox_11"
        Me.CurrencyTextBox_11.NullString = ""
        Me.CurrencyTextBox_11.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_11.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_11.ReadOnly = True
        Me.CurrencyTextBox_11.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_11.TabIndex = 360
        Me.CurrencyTextBox_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_11.ZeroColor = System.Drawing.Color.Navy
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(818, 149)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 359
        Me.Label19.Text = "PVP bruto"
        '
        'CurrencyTextBox_10
        '
        Me.CurrencyTextBox_10.BackColor = System.Drawing.SystemColors.Control
        Me.CurrencyTextBox_10.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.CurrencyTextBox_10.BorderColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_10.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.CurrencyTextBox_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrencyTextBox_10.CurrencyDecimalDigits = 3
        Me.CurrencyTextBox_10.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.CurrencyTextBox_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrencyTextBox_10.ForeColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_10.Location = New System.Drawing.Point(788, 165)
        Me.CurrencyTextBox_10.Name = "CurrencyTextBox_10"
        Me.CurrencyTextBox_10.NullString = ""
        Me.CurrencyTextBox_10.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.Text
        Me.CurrencyTextBox_10.PositiveColor = System.Drawing.Color.Navy
        Me.CurrencyTextBox_10.Size = New System.Drawing.Size(93, 20)
        Me.CurrencyTextBox_10.TabIndex = 358
        Me.CurrencyTextBox_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrencyTextBox_10.ZeroColor = System.Drawing.Color.Navy
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(222, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 362
        Me.Label3.Text = "Albarán"
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(667, 48)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTiendas.TabIndex = 363
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(986, 48)
        Me.btnVerTienda.Name = "btnVerTienda"
        Me.btnVerTienda.Size = New System.Drawing.Size(24, 21)
        Me.btnVerTienda.TabIndex = 364
        Me.btnVerTienda.Tag = "Cli"
        '
        'ckEntradaDirecta
        '
        Me.ckEntradaDirecta.Location = New System.Drawing.Point(31, 191)
        Me.ckEntradaDirecta.Name = "ckEntradaDirecta"
        Me.ckEntradaDirecta.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckEntradaDirecta.Size = New System.Drawing.Size(118, 19)
        Me.ckEntradaDirecta.TabIndex = 365
        Me.ckEntradaDirecta.Text = "Entrada directa"
        Me.ckEntradaDirecta.ThemesEnabled = False
        '
        'EntradaStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 550)
        Me.Controls.Add(Me.ckEntradaDirecta)
        Me.Controls.Add(Me.btnVerTienda)
        Me.Controls.Add(Me.cbTiendas)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.CurrencyTextBox_11)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CurrencyTextBox_10)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.CurrencyTextBox_05)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CurrencyTextBox_04)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PercentTextBox_01)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CurrencyTextBox_08)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CurrencyTextBox_03)
        Me.Controls.Add(Me.btnAnyadirLinea)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.CurrencyTextBox_02)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CurrencyTextBox_01)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CurrencyTextBox_00)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CurrencyTextBox_09)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PercentTextBox_03)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.CurrencyTextBox_12)
        Me.Controls.Add(Me.ToolStripEx)
        Me.Controls.Add(Me.TextBoxExt_01)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CurrencyTextBox_06)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Fecha)
        Me.Controls.Add(Me.lblNombreArticulo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxExt_02)
        Me.Controls.Add(Me.lblNombreProveedor)
        Me.Controls.Add(Me.TextBoxExt_00)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EntradaStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrada de stock"
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripEx.ResumeLayout(False)
        Me.ToolStripEx.PerformLayout()
        CType(Me.TextBoxExt_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxExt_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PercentTextBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrencyTextBox_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckEntradaDirecta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStripEx As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents btnNueva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProveedores As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblNombreProveedor As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_02 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnArticulos As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Fecha As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_06 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_01 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents CurrencyTextBox_12 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Private WithEvents Proveedor As System.Windows.Forms.ColumnHeader
    Private WithEvents Albarán As System.Windows.Forms.ColumnHeader
    Private WithEvents FechaEntrada As System.Windows.Forms.ColumnHeader
    Private WithEvents CodBarras As System.Windows.Forms.ColumnHeader
    Private WithEvents Producto As System.Windows.Forms.ColumnHeader
    Private WithEvents Coste As System.Windows.Forms.ColumnHeader
    Private WithEvents Cantidad As System.Windows.Forms.ColumnHeader
    Private WithEvents PVP As System.Windows.Forms.ColumnHeader
    Friend WithEvents BorderLayout1 As Syncfusion.Windows.Forms.Tools.BorderLayout
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents PercentTextBox_03 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_09 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_00 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_01 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_02 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents btnAnyadirLinea As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_03 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_08 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PercentTextBox_01 As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_04 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_05 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_11 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_10 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnVerTienda As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents IdProveedor As System.Windows.Forms.ColumnHeader
    Private WithEvents ImporteAlbaran As System.Windows.Forms.ColumnHeader
    Private WithEvents IVAalbaran As System.Windows.Forms.ColumnHeader
    Private WithEvents TotalAlbaran As System.Windows.Forms.ColumnHeader
    Private WithEvents Tienda As System.Windows.Forms.ColumnHeader
    Friend WithEvents ckEntradaDirecta As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
End Class
