<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEstadisticas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEstadisticas))
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.rdEntradasSalidas = New System.Windows.Forms.RadioButton
        Me.rdInformeComisiones = New System.Windows.Forms.RadioButton
        Me.rdInformeDiario = New System.Windows.Forms.RadioButton
        Me.rdInformeCompraVenta = New System.Windows.Forms.RadioButton
        Me.rdResumenCajaResumido = New System.Windows.Forms.RadioButton
        Me.rdListadoClientes = New System.Windows.Forms.RadioButton
        Me.rdRankingAttr = New System.Windows.Forms.RadioButton
        Me.rdHoras = New System.Windows.Forms.RadioButton
        Me.rdListadoReposiciones = New System.Windows.Forms.RadioButton
        Me.rdRankingProv = New System.Windows.Forms.RadioButton
        Me.rdRankingRef = New System.Windows.Forms.RadioButton
        Me.rdAperturasCajon = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fHasta = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.fDesde = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.rdListadoVentas = New System.Windows.Forms.RadioButton
        Me.rdListadoProductos = New System.Windows.Forms.RadioButton
        Me.Fecha = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.rdResumenCaja = New System.Windows.Forms.RadioButton
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.rdUsoPuntos = New System.Windows.Forms.RadioButton
        Me.rdAtributos = New System.Windows.Forms.RadioButton
        Me.rdFamilia = New System.Windows.Forms.RadioButton
        Me.rdProducto = New System.Windows.Forms.RadioButton
        Me.rdInventario = New System.Windows.Forms.RadioButton
        Me.rdProveedor = New System.Windows.Forms.RadioButton
        Me.rdCliente = New System.Windows.Forms.RadioButton
        Me.rdVendedor = New System.Windows.Forms.RadioButton
        Me.rdArqueo = New System.Windows.Forms.RadioButton
        Me.btnAceptar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        Me.GradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientPanel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.GradientInactiveCaption, System.Drawing.SystemColors.Window)
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GradientPanel1.Controls.Add(Me.rdEntradasSalidas)
        Me.GradientPanel1.Controls.Add(Me.rdInformeComisiones)
        Me.GradientPanel1.Controls.Add(Me.rdInformeDiario)
        Me.GradientPanel1.Controls.Add(Me.rdInformeCompraVenta)
        Me.GradientPanel1.Controls.Add(Me.rdResumenCajaResumido)
        Me.GradientPanel1.Controls.Add(Me.rdListadoClientes)
        Me.GradientPanel1.Controls.Add(Me.rdRankingAttr)
        Me.GradientPanel1.Controls.Add(Me.rdHoras)
        Me.GradientPanel1.Controls.Add(Me.rdListadoReposiciones)
        Me.GradientPanel1.Controls.Add(Me.rdRankingProv)
        Me.GradientPanel1.Controls.Add(Me.rdRankingRef)
        Me.GradientPanel1.Controls.Add(Me.rdAperturasCajon)
        Me.GradientPanel1.Controls.Add(Me.Label2)
        Me.GradientPanel1.Controls.Add(Me.Label1)
        Me.GradientPanel1.Controls.Add(Me.fHasta)
        Me.GradientPanel1.Controls.Add(Me.fDesde)
        Me.GradientPanel1.Controls.Add(Me.rdListadoVentas)
        Me.GradientPanel1.Controls.Add(Me.rdListadoProductos)
        Me.GradientPanel1.Controls.Add(Me.Fecha)
        Me.GradientPanel1.Controls.Add(Me.rdResumenCaja)
        Me.GradientPanel1.Controls.Add(Me.cbTiendas)
        Me.GradientPanel1.Controls.Add(Me.rdUsoPuntos)
        Me.GradientPanel1.Controls.Add(Me.rdAtributos)
        Me.GradientPanel1.Controls.Add(Me.rdFamilia)
        Me.GradientPanel1.Controls.Add(Me.rdProducto)
        Me.GradientPanel1.Controls.Add(Me.rdInventario)
        Me.GradientPanel1.Controls.Add(Me.rdProveedor)
        Me.GradientPanel1.Controls.Add(Me.rdCliente)
        Me.GradientPanel1.Controls.Add(Me.rdVendedor)
        Me.GradientPanel1.Controls.Add(Me.rdArqueo)
        Me.GradientPanel1.Controls.Add(Me.btnAceptar)
        Me.GradientPanel1.Controls.Add(Me.ShapeContainer1)
        Me.GradientPanel1.Location = New System.Drawing.Point(-2, -3)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(832, 431)
        Me.GradientPanel1.TabIndex = 1
        '
        'rdEntradasSalidas
        '
        Me.rdEntradasSalidas.AutoSize = True
        Me.rdEntradasSalidas.BackColor = System.Drawing.Color.Transparent
        Me.rdEntradasSalidas.Location = New System.Drawing.Point(328, 293)
        Me.rdEntradasSalidas.Name = "rdEntradasSalidas"
        Me.rdEntradasSalidas.Size = New System.Drawing.Size(151, 17)
        Me.rdEntradasSalidas.TabIndex = 379
        Me.rdEntradasSalidas.TabStop = True
        Me.rdEntradasSalidas.Text = "Registro entradas / salidas"
        Me.rdEntradasSalidas.UseVisualStyleBackColor = False
        '
        'rdInformeComisiones
        '
        Me.rdInformeComisiones.AutoSize = True
        Me.rdInformeComisiones.BackColor = System.Drawing.Color.Transparent
        Me.rdInformeComisiones.Location = New System.Drawing.Point(600, 199)
        Me.rdInformeComisiones.Name = "rdInformeComisiones"
        Me.rdInformeComisiones.Size = New System.Drawing.Size(115, 17)
        Me.rdInformeComisiones.TabIndex = 378
        Me.rdInformeComisiones.TabStop = True
        Me.rdInformeComisiones.Text = "Informe comisiones"
        Me.rdInformeComisiones.UseVisualStyleBackColor = False
        '
        'rdInformeDiario
        '
        Me.rdInformeDiario.AutoSize = True
        Me.rdInformeDiario.BackColor = System.Drawing.Color.Transparent
        Me.rdInformeDiario.Location = New System.Drawing.Point(194, 387)
        Me.rdInformeDiario.Name = "rdInformeDiario"
        Me.rdInformeDiario.Size = New System.Drawing.Size(88, 17)
        Me.rdInformeDiario.TabIndex = 377
        Me.rdInformeDiario.TabStop = True
        Me.rdInformeDiario.Text = "Informe diario"
        Me.rdInformeDiario.UseVisualStyleBackColor = False
        '
        'rdInformeCompraVenta
        '
        Me.rdInformeCompraVenta.AutoSize = True
        Me.rdInformeCompraVenta.BackColor = System.Drawing.Color.Transparent
        Me.rdInformeCompraVenta.Location = New System.Drawing.Point(600, 176)
        Me.rdInformeCompraVenta.Name = "rdInformeCompraVenta"
        Me.rdInformeCompraVenta.Size = New System.Drawing.Size(136, 17)
        Me.rdInformeCompraVenta.TabIndex = 375
        Me.rdInformeCompraVenta.TabStop = True
        Me.rdInformeCompraVenta.Text = "Informe compra / venta"
        Me.rdInformeCompraVenta.UseVisualStyleBackColor = False
        '
        'rdResumenCajaResumido
        '
        Me.rdResumenCajaResumido.AutoSize = True
        Me.rdResumenCajaResumido.BackColor = System.Drawing.Color.Transparent
        Me.rdResumenCajaResumido.Location = New System.Drawing.Point(49, 355)
        Me.rdResumenCajaResumido.Name = "rdResumenCajaResumido"
        Me.rdResumenCajaResumido.Size = New System.Drawing.Size(127, 17)
        Me.rdResumenCajaResumido.TabIndex = 376
        Me.rdResumenCajaResumido.TabStop = True
        Me.rdResumenCajaResumido.Text = "Arqueo caja resumido"
        Me.rdResumenCajaResumido.UseVisualStyleBackColor = False
        '
        'rdListadoClientes
        '
        Me.rdListadoClientes.AutoSize = True
        Me.rdListadoClientes.BackColor = System.Drawing.Color.Transparent
        Me.rdListadoClientes.Location = New System.Drawing.Point(49, 130)
        Me.rdListadoClientes.Name = "rdListadoClientes"
        Me.rdListadoClientes.Size = New System.Drawing.Size(113, 17)
        Me.rdListadoClientes.TabIndex = 368
        Me.rdListadoClientes.TabStop = True
        Me.rdListadoClientes.Text = "Listado de clientes"
        Me.rdListadoClientes.UseVisualStyleBackColor = False
        '
        'rdRankingAttr
        '
        Me.rdRankingAttr.AutoSize = True
        Me.rdRankingAttr.BackColor = System.Drawing.Color.Transparent
        Me.rdRankingAttr.Location = New System.Drawing.Point(600, 130)
        Me.rdRankingAttr.Name = "rdRankingAttr"
        Me.rdRankingAttr.Size = New System.Drawing.Size(176, 17)
        Me.rdRankingAttr.TabIndex = 374
        Me.rdRankingAttr.TabStop = True
        Me.rdRankingAttr.Text = "Ranking de ventas por atributos"
        Me.rdRankingAttr.UseVisualStyleBackColor = False
        '
        'rdHoras
        '
        Me.rdHoras.AutoSize = True
        Me.rdHoras.BackColor = System.Drawing.Color.Transparent
        Me.rdHoras.Location = New System.Drawing.Point(328, 222)
        Me.rdHoras.Name = "rdHoras"
        Me.rdHoras.Size = New System.Drawing.Size(175, 17)
        Me.rdHoras.TabIndex = 9
        Me.rdHoras.TabStop = True
        Me.rdHoras.Text = "Estadísticas de venta por horas"
        Me.rdHoras.UseVisualStyleBackColor = False
        '
        'rdListadoReposiciones
        '
        Me.rdListadoReposiciones.AutoSize = True
        Me.rdListadoReposiciones.BackColor = System.Drawing.Color.Transparent
        Me.rdListadoReposiciones.Location = New System.Drawing.Point(49, 107)
        Me.rdListadoReposiciones.Name = "rdListadoReposiciones"
        Me.rdListadoReposiciones.Size = New System.Drawing.Size(145, 17)
        Me.rdListadoReposiciones.TabIndex = 375
        Me.rdListadoReposiciones.TabStop = True
        Me.rdListadoReposiciones.Text = "Listado para reposiciones"
        Me.rdListadoReposiciones.UseVisualStyleBackColor = False
        '
        'rdRankingProv
        '
        Me.rdRankingProv.AutoSize = True
        Me.rdRankingProv.BackColor = System.Drawing.Color.Transparent
        Me.rdRankingProv.Location = New System.Drawing.Point(600, 107)
        Me.rdRankingProv.Name = "rdRankingProv"
        Me.rdRankingProv.Size = New System.Drawing.Size(184, 17)
        Me.rdRankingProv.TabIndex = 374
        Me.rdRankingProv.TabStop = True
        Me.rdRankingProv.Text = "Ranking de ventas por proveedor"
        Me.rdRankingProv.UseVisualStyleBackColor = False
        '
        'rdRankingRef
        '
        Me.rdRankingRef.AutoSize = True
        Me.rdRankingRef.BackColor = System.Drawing.Color.Transparent
        Me.rdRankingRef.Location = New System.Drawing.Point(600, 84)
        Me.rdRankingRef.Name = "rdRankingRef"
        Me.rdRankingRef.Size = New System.Drawing.Size(183, 17)
        Me.rdRankingRef.TabIndex = 373
        Me.rdRankingRef.TabStop = True
        Me.rdRankingRef.Text = "Ranking de ventas por referencia"
        Me.rdRankingRef.UseVisualStyleBackColor = False
        '
        'rdAperturasCajon
        '
        Me.rdAperturasCajon.AutoSize = True
        Me.rdAperturasCajon.BackColor = System.Drawing.Color.Transparent
        Me.rdAperturasCajon.Location = New System.Drawing.Point(49, 245)
        Me.rdAperturasCajon.Name = "rdAperturasCajon"
        Me.rdAperturasCajon.Size = New System.Drawing.Size(168, 17)
        Me.rdAperturasCajon.TabIndex = 12
        Me.rdAperturasCajon.TabStop = True
        Me.rdAperturasCajon.Text = "Aperturas de cajón voluntarias"
        Me.rdAperturasCajon.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(620, 296)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 372
        Me.Label2.Text = "Hasta"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(620, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 371
        Me.Label1.Text = "Desde"
        '
        'fHasta
        '
        Me.fHasta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fHasta.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.fHasta.BorderColor = System.Drawing.Color.Empty
        Me.fHasta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.fHasta.Calendar.AllowMultipleSelection = False
        Me.fHasta.Calendar.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fHasta.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fHasta.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fHasta.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fHasta.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fHasta.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatSolid
        Me.fHasta.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fHasta.Calendar.HeaderHeight = 20
        Me.fHasta.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.Name = "monthCalendar"
        Me.fHasta.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fHasta.Calendar.SelectedDates = New Date(-1) {}
        Me.fHasta.Calendar.Size = New System.Drawing.Size(0, 174)
        Me.fHasta.Calendar.SizeToFit = True
        Me.fHasta.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fHasta.Calendar.TabIndex = 0
        Me.fHasta.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fHasta.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.fHasta.Calendar.NoneButton.Location = New System.Drawing.Point(-76, 0)
        Me.fHasta.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        CType(Me.fHasta.Calendar.NoneButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "None"
        Me.fHasta.Calendar.NoneButton.UseVisualStyle = False
        Me.fHasta.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.TodayButton.Size = New System.Drawing.Size(0, 20)
        CType(Me.fHasta.Calendar.TodayButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "Today"
        Me.fHasta.Calendar.TodayButton.UseVisualStyle = False
        Me.fHasta.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fHasta.DigitYear = 2000
        Me.fHasta.DropDownImage = Nothing
        Me.fHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fHasta.Location = New System.Drawing.Point(669, 294)
        Me.fHasta.MinValue = New Date(CType(0, Long))
        Me.fHasta.Name = "fHasta"
        Me.fHasta.ShowCheckBox = False
        Me.fHasta.Size = New System.Drawing.Size(114, 18)
        Me.fHasta.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fHasta.TabIndex = 370
        Me.fHasta.ThemesEnabled = True
        Me.fHasta.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'fDesde
        '
        Me.fDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fDesde.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.fDesde.BorderColor = System.Drawing.Color.Empty
        Me.fDesde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.fDesde.Calendar.AllowMultipleSelection = False
        Me.fDesde.Calendar.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fDesde.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fDesde.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fDesde.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fDesde.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fDesde.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatSolid
        Me.fDesde.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fDesde.Calendar.HeaderHeight = 20
        Me.fDesde.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.Name = "monthCalendar"
        Me.fDesde.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fDesde.Calendar.SelectedDates = New Date(-1) {}
        Me.fDesde.Calendar.Size = New System.Drawing.Size(0, 174)
        Me.fDesde.Calendar.SizeToFit = True
        Me.fDesde.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fDesde.Calendar.TabIndex = 0
        Me.fDesde.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fDesde.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.fDesde.Calendar.NoneButton.Location = New System.Drawing.Point(-76, 0)
        Me.fDesde.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        CType(Me.fDesde.Calendar.NoneButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "None"
        Me.fDesde.Calendar.NoneButton.UseVisualStyle = False
        Me.fDesde.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.TodayButton.Size = New System.Drawing.Size(0, 20)
        CType(Me.fDesde.Calendar.TodayButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "Today"
        Me.fDesde.Calendar.TodayButton.UseVisualStyle = False
        Me.fDesde.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fDesde.DigitYear = 2000
        Me.fDesde.DropDownImage = Nothing
        Me.fDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fDesde.Location = New System.Drawing.Point(669, 270)
        Me.fDesde.MinValue = New Date(CType(0, Long))
        Me.fDesde.Name = "fDesde"
        Me.fDesde.ShowCheckBox = False
        Me.fDesde.Size = New System.Drawing.Size(114, 18)
        Me.fDesde.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fDesde.TabIndex = 369
        Me.fDesde.ThemesEnabled = True
        Me.fDesde.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'rdListadoVentas
        '
        Me.rdListadoVentas.AutoSize = True
        Me.rdListadoVentas.BackColor = System.Drawing.Color.Transparent
        Me.rdListadoVentas.Location = New System.Drawing.Point(49, 84)
        Me.rdListadoVentas.Name = "rdListadoVentas"
        Me.rdListadoVentas.Size = New System.Drawing.Size(109, 17)
        Me.rdListadoVentas.TabIndex = 368
        Me.rdListadoVentas.TabStop = True
        Me.rdListadoVentas.Text = "Listado de ventas"
        Me.rdListadoVentas.UseVisualStyleBackColor = False
        '
        'rdListadoProductos
        '
        Me.rdListadoProductos.AutoSize = True
        Me.rdListadoProductos.BackColor = System.Drawing.Color.Transparent
        Me.rdListadoProductos.Location = New System.Drawing.Point(49, 153)
        Me.rdListadoProductos.Name = "rdListadoProductos"
        Me.rdListadoProductos.Size = New System.Drawing.Size(124, 17)
        Me.rdListadoProductos.TabIndex = 367
        Me.rdListadoProductos.TabStop = True
        Me.rdListadoProductos.Text = "Listado de productos"
        Me.rdListadoProductos.UseVisualStyleBackColor = False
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
        Me.Fecha.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatSolid
        Me.Fecha.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Fecha.Calendar.HeaderHeight = 20
        Me.Fecha.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.Fecha.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.Name = "monthCalendar"
        Me.Fecha.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.Fecha.Calendar.SelectedDates = New Date(-1) {}
        Me.Fecha.Calendar.Size = New System.Drawing.Size(0, 174)
        Me.Fecha.Calendar.SizeToFit = True
        Me.Fecha.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.Fecha.Calendar.TabIndex = 0
        Me.Fecha.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Fecha.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.Fecha.Calendar.NoneButton.Location = New System.Drawing.Point(-76, 0)
        Me.Fecha.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        CType(Me.Fecha.Calendar.NoneButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "None"
        Me.Fecha.Calendar.NoneButton.UseVisualStyle = False
        Me.Fecha.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.TodayButton.Size = New System.Drawing.Size(0, 20)
        CType(Me.Fecha.Calendar.TodayButton, Syncfusion.Windows.Forms.ButtonAdv).Text = "Today"
        Me.Fecha.Calendar.TodayButton.UseVisualStyle = False
        Me.Fecha.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.Fecha.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.Fecha.DigitYear = 2000
        Me.Fecha.DropDownImage = Nothing
        Me.Fecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Fecha.Location = New System.Drawing.Point(196, 366)
        Me.Fecha.MinValue = New Date(CType(0, Long))
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ShowCheckBox = False
        Me.Fecha.Size = New System.Drawing.Size(86, 18)
        Me.Fecha.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.Fecha.TabIndex = 366
        Me.Fecha.ThemesEnabled = True
        Me.Fecha.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'rdResumenCaja
        '
        Me.rdResumenCaja.AutoSize = True
        Me.rdResumenCaja.BackColor = System.Drawing.Color.Transparent
        Me.rdResumenCaja.Location = New System.Drawing.Point(49, 378)
        Me.rdResumenCaja.Name = "rdResumenCaja"
        Me.rdResumenCaja.Size = New System.Drawing.Size(82, 17)
        Me.rdResumenCaja.TabIndex = 365
        Me.rdResumenCaja.TabStop = True
        Me.rdResumenCaja.Text = "Arqueo caja"
        Me.rdResumenCaja.UseVisualStyleBackColor = False
        '
        'cbTiendas
        '
        Me.cbTiendas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(463, 20)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(347, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Black
        Me.cbTiendas.TabIndex = 364
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'rdUsoPuntos
        '
        Me.rdUsoPuntos.AutoSize = True
        Me.rdUsoPuntos.BackColor = System.Drawing.Color.Transparent
        Me.rdUsoPuntos.Location = New System.Drawing.Point(49, 222)
        Me.rdUsoPuntos.Name = "rdUsoPuntos"
        Me.rdUsoPuntos.Size = New System.Drawing.Size(159, 17)
        Me.rdUsoPuntos.TabIndex = 11
        Me.rdUsoPuntos.TabStop = True
        Me.rdUsoPuntos.Text = "Uso de puntos de productos"
        Me.rdUsoPuntos.UseVisualStyleBackColor = False
        '
        'rdAtributos
        '
        Me.rdAtributos.AutoSize = True
        Me.rdAtributos.BackColor = System.Drawing.Color.Transparent
        Me.rdAtributos.Location = New System.Drawing.Point(328, 130)
        Me.rdAtributos.Name = "rdAtributos"
        Me.rdAtributos.Size = New System.Drawing.Size(189, 17)
        Me.rdAtributos.TabIndex = 10
        Me.rdAtributos.TabStop = True
        Me.rdAtributos.Text = "Estadísticas de venta por atributos"
        Me.rdAtributos.UseVisualStyleBackColor = False
        '
        'rdFamilia
        '
        Me.rdFamilia.AutoSize = True
        Me.rdFamilia.BackColor = System.Drawing.Color.Transparent
        Me.rdFamilia.Location = New System.Drawing.Point(328, 107)
        Me.rdFamilia.Name = "rdFamilia"
        Me.rdFamilia.Size = New System.Drawing.Size(178, 17)
        Me.rdFamilia.TabIndex = 8
        Me.rdFamilia.TabStop = True
        Me.rdFamilia.Text = "Estadísticas de venta por familia"
        Me.rdFamilia.UseVisualStyleBackColor = False
        '
        'rdProducto
        '
        Me.rdProducto.AutoSize = True
        Me.rdProducto.BackColor = System.Drawing.Color.Transparent
        Me.rdProducto.Location = New System.Drawing.Point(328, 84)
        Me.rdProducto.Name = "rdProducto"
        Me.rdProducto.Size = New System.Drawing.Size(191, 17)
        Me.rdProducto.TabIndex = 8
        Me.rdProducto.TabStop = True
        Me.rdProducto.Text = "Estadísticas de venta por producto"
        Me.rdProducto.UseVisualStyleBackColor = False
        '
        'rdInventario
        '
        Me.rdInventario.AutoSize = True
        Me.rdInventario.BackColor = System.Drawing.Color.Transparent
        Me.rdInventario.Location = New System.Drawing.Point(49, 176)
        Me.rdInventario.Name = "rdInventario"
        Me.rdInventario.Size = New System.Drawing.Size(72, 17)
        Me.rdInventario.TabIndex = 7
        Me.rdInventario.TabStop = True
        Me.rdInventario.Text = "Inventario"
        Me.rdInventario.UseVisualStyleBackColor = False
        '
        'rdProveedor
        '
        Me.rdProveedor.AutoSize = True
        Me.rdProveedor.BackColor = System.Drawing.Color.Transparent
        Me.rdProveedor.Location = New System.Drawing.Point(328, 199)
        Me.rdProveedor.Name = "rdProveedor"
        Me.rdProveedor.Size = New System.Drawing.Size(197, 17)
        Me.rdProveedor.TabIndex = 9
        Me.rdProveedor.TabStop = True
        Me.rdProveedor.Text = "Estadísticas de venta por proveedor"
        Me.rdProveedor.UseVisualStyleBackColor = False
        '
        'rdCliente
        '
        Me.rdCliente.AutoSize = True
        Me.rdCliente.BackColor = System.Drawing.Color.Transparent
        Me.rdCliente.Location = New System.Drawing.Point(328, 176)
        Me.rdCliente.Name = "rdCliente"
        Me.rdCliente.Size = New System.Drawing.Size(180, 17)
        Me.rdCliente.TabIndex = 8
        Me.rdCliente.TabStop = True
        Me.rdCliente.Text = "Estadísticas de venta por cliente"
        Me.rdCliente.UseVisualStyleBackColor = False
        '
        'rdVendedor
        '
        Me.rdVendedor.AutoSize = True
        Me.rdVendedor.BackColor = System.Drawing.Color.Transparent
        Me.rdVendedor.Location = New System.Drawing.Point(328, 153)
        Me.rdVendedor.Name = "rdVendedor"
        Me.rdVendedor.Size = New System.Drawing.Size(194, 17)
        Me.rdVendedor.TabIndex = 7
        Me.rdVendedor.TabStop = True
        Me.rdVendedor.Text = "Estadísticas de venta por vendedor"
        Me.rdVendedor.UseVisualStyleBackColor = False
        '
        'rdArqueo
        '
        Me.rdArqueo.AutoSize = True
        Me.rdArqueo.BackColor = System.Drawing.Color.Transparent
        Me.rdArqueo.Location = New System.Drawing.Point(49, 293)
        Me.rdArqueo.Name = "rdArqueo"
        Me.rdArqueo.Size = New System.Drawing.Size(233, 17)
        Me.rdArqueo.TabIndex = 6
        Me.rdArqueo.TabStop = True
        Me.rdArqueo.Text = "Arqueo caja desglosado por formas de pago"
        Me.rdArqueo.UseVisualStyleBackColor = False
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAceptar.Location = New System.Drawing.Point(619, 378)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(191, 30)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyle = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(828, 427)
        Me.ShapeContainer1.TabIndex = 5
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Location = New System.Drawing.Point(11, 338)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(302, 69)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.Location = New System.Drawing.Point(11, 54)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(798, 270)
        '
        'frmEstadisticas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(827, 420)
        Me.Controls.Add(Me.GradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEstadisticas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Control Estadístico"
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.GradientPanel1.PerformLayout()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnAceptar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents rdProveedor As System.Windows.Forms.RadioButton
    Friend WithEvents rdCliente As System.Windows.Forms.RadioButton
    Friend WithEvents rdVendedor As System.Windows.Forms.RadioButton
    Friend WithEvents rdArqueo As System.Windows.Forms.RadioButton
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents rdAtributos As System.Windows.Forms.RadioButton
    Friend WithEvents rdFamilia As System.Windows.Forms.RadioButton
    Friend WithEvents rdProducto As System.Windows.Forms.RadioButton
    Friend WithEvents rdInventario As System.Windows.Forms.RadioButton
    Friend WithEvents rdUsoPuntos As System.Windows.Forms.RadioButton
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents rdResumenCaja As System.Windows.Forms.RadioButton
    Friend WithEvents Fecha As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents rdListadoProductos As System.Windows.Forms.RadioButton
    Friend WithEvents rdListadoVentas As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fHasta As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents fDesde As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents rdAperturasCajon As System.Windows.Forms.RadioButton
    Friend WithEvents rdRankingRef As System.Windows.Forms.RadioButton
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents rdRankingProv As System.Windows.Forms.RadioButton
    Friend WithEvents rdListadoReposiciones As System.Windows.Forms.RadioButton
    Friend WithEvents rdHoras As System.Windows.Forms.RadioButton
    Friend WithEvents rdRankingAttr As System.Windows.Forms.RadioButton
    Friend WithEvents rdListadoClientes As System.Windows.Forms.RadioButton
    Friend WithEvents rdResumenCajaResumido As System.Windows.Forms.RadioButton
    Friend WithEvents rdInformeCompraVenta As System.Windows.Forms.RadioButton
    Friend WithEvents rdInformeDiario As System.Windows.Forms.RadioButton
    Friend WithEvents rdInformeComisiones As System.Windows.Forms.RadioButton
    Friend WithEvents rdEntradasSalidas As System.Windows.Forms.RadioButton
End Class
