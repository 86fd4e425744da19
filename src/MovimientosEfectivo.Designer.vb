<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovimientosEfectivo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MovimientosEfectivo))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cImporte = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.txtMotivo = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fHasta = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.fDesde = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.lblNumerador = New System.Windows.Forms.Label()
        Me.btnEntrada = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvMovimientos = New System.Windows.Forms.ListView()
        Me.ffecha = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.hhora = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mmotivo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ccantidad = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSalida = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cImporte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.btnExcel)
        Me.PanelLineas.Controls.Add(Me.lblTotal)
        Me.PanelLineas.Controls.Add(Me.cImporte)
        Me.PanelLineas.Controls.Add(Me.txtMotivo)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.fHasta)
        Me.PanelLineas.Controls.Add(Me.fDesde)
        Me.PanelLineas.Controls.Add(Me.lblNumerador)
        Me.PanelLineas.Controls.Add(Me.btnEntrada)
        Me.PanelLineas.Controls.Add(Me.btnVerTienda)
        Me.PanelLineas.Controls.Add(Me.lvMovimientos)
        Me.PanelLineas.Controls.Add(Me.btnSalida)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(12, 12)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(624, 655)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Status
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.Black
        Me.btnBorrar.Location = New System.Drawing.Point(432, 612)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(115, 27)
        Me.btnBorrar.TabIndex = 406
        Me.btnBorrar.Text = "Borrar movimiento"
        Me.btnBorrar.UseVisualStyle = True
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Status
        Me.btnExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Red
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(553, 612)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(36, 27)
        Me.btnExcel.TabIndex = 405
        Me.btnExcel.UseVisualStyle = True
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblTotal.Location = New System.Drawing.Point(468, 113)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(121, 20)
        Me.lblTotal.TabIndex = 404
        Me.lblTotal.Text = "0,00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cImporte
        '
        Me.cImporte.BackColor = System.Drawing.SystemColors.Control
        Me.cImporte.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cImporte.BorderColor = System.Drawing.Color.Navy
        Me.cImporte.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cImporte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cImporte.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cImporte.Location = New System.Drawing.Point(350, 113)
        Me.cImporte.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cImporte.Name = "cImporte"
        Me.cImporte.NullString = ""
        Me.cImporte.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.SetToMinValue
        Me.cImporte.Size = New System.Drawing.Size(80, 20)
        Me.cImporte.TabIndex = 1
        Me.cImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMotivo
        '
        Me.txtMotivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtMotivo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtMotivo.BorderColor = System.Drawing.Color.Navy
        Me.txtMotivo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtMotivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivo.ForeColor = System.Drawing.Color.Navy
        Me.txtMotivo.Location = New System.Drawing.Point(31, 113)
        Me.txtMotivo.MaxLength = 150
        Me.txtMotivo.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(313, 20)
        Me.txtMotivo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(347, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 403
        Me.Label2.Text = "importe"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(465, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 401
        Me.Label1.Text = "Hasta"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(462, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 400
        Me.Label3.Text = "Desde"
        '
        'fHasta
        '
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
        Me.fHasta.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.fHasta.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fHasta.Calendar.HeaderHeight = 20
        Me.fHasta.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.Name = "monthCalendar"
        Me.fHasta.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fHasta.Calendar.SelectedDates = New Date(-1) {}
        Me.fHasta.Calendar.Size = New System.Drawing.Size(130, 174)
        Me.fHasta.Calendar.SizeToFit = True
        Me.fHasta.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.fHasta.Calendar.TabIndex = 0
        Me.fHasta.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fHasta.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        '
        '
        '
        Me.fHasta.Calendar.NoneButton.Location = New System.Drawing.Point(58, 0)
        Me.fHasta.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.fHasta.Calendar.NoneButton.Text = "None"
        Me.fHasta.Calendar.NoneButton.UseVisualStyle = False
        '
        '
        '
        Me.fHasta.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.TodayButton.Size = New System.Drawing.Size(58, 20)
        Me.fHasta.Calendar.TodayButton.Text = "Today"
        Me.fHasta.Calendar.TodayButton.UseVisualStyle = False
        Me.fHasta.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fHasta.DigitYear = 2000
        Me.fHasta.DropDownImage = Nothing
        Me.fHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fHasta.Location = New System.Drawing.Point(503, 58)
        Me.fHasta.MinValue = New Date(CType(0, Long))
        Me.fHasta.Name = "fHasta"
        Me.fHasta.ShowCheckBox = False
        Me.fHasta.Size = New System.Drawing.Size(86, 18)
        Me.fHasta.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.fHasta.TabIndex = 399
        Me.fHasta.ThemesEnabled = True
        Me.fHasta.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'fDesde
        '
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
        Me.fDesde.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.fDesde.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fDesde.Calendar.HeaderHeight = 20
        Me.fDesde.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.Name = "monthCalendar"
        Me.fDesde.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fDesde.Calendar.SelectedDates = New Date(-1) {}
        Me.fDesde.Calendar.Size = New System.Drawing.Size(130, 174)
        Me.fDesde.Calendar.SizeToFit = True
        Me.fDesde.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.fDesde.Calendar.TabIndex = 0
        Me.fDesde.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fDesde.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        '
        '
        '
        Me.fDesde.Calendar.NoneButton.Location = New System.Drawing.Point(58, 0)
        Me.fDesde.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.fDesde.Calendar.NoneButton.Text = "None"
        Me.fDesde.Calendar.NoneButton.UseVisualStyle = False
        '
        '
        '
        Me.fDesde.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.TodayButton.Size = New System.Drawing.Size(58, 20)
        Me.fDesde.Calendar.TodayButton.Text = "Today"
        Me.fDesde.Calendar.TodayButton.UseVisualStyle = False
        Me.fDesde.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fDesde.DigitYear = 2000
        Me.fDesde.DropDownImage = Nothing
        Me.fDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fDesde.Location = New System.Drawing.Point(503, 31)
        Me.fDesde.MinValue = New Date(CType(0, Long))
        Me.fDesde.Name = "fDesde"
        Me.fDesde.ShowCheckBox = False
        Me.fDesde.Size = New System.Drawing.Size(86, 18)
        Me.fDesde.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.fDesde.TabIndex = 398
        Me.fDesde.ThemesEnabled = True
        Me.fDesde.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'lblNumerador
        '
        Me.lblNumerador.BackColor = System.Drawing.Color.Transparent
        Me.lblNumerador.Location = New System.Drawing.Point(450, 37)
        Me.lblNumerador.Name = "lblNumerador"
        Me.lblNumerador.Size = New System.Drawing.Size(296, 21)
        Me.lblNumerador.TabIndex = 394
        Me.lblNumerador.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnEntrada
        '
        Me.btnEntrada.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Status
        Me.btnEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntrada.ForeColor = System.Drawing.Color.Green
        Me.btnEntrada.Location = New System.Drawing.Point(32, 612)
        Me.btnEntrada.Name = "btnEntrada"
        Me.btnEntrada.Size = New System.Drawing.Size(177, 27)
        Me.btnEntrada.TabIndex = 2
        Me.btnEntrada.Text = "ENTRADA EFECTIVO"
        Me.btnEntrada.UseVisualStyle = True
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.MetroButton
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(350, 31)
        Me.btnVerTienda.Name = "btnVerTienda"
        Me.btnVerTienda.Size = New System.Drawing.Size(24, 21)
        Me.btnVerTienda.TabIndex = 391
        Me.btnVerTienda.Tag = "Cli"
        '
        'lvMovimientos
        '
        Me.lvMovimientos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvMovimientos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ffecha, Me.hhora, Me.mmotivo, Me.ccantidad})
        Me.lvMovimientos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMovimientos.FullRowSelect = True
        Me.lvMovimientos.GridLines = True
        Me.lvMovimientos.HideSelection = False
        Me.lvMovimientos.Location = New System.Drawing.Point(31, 149)
        Me.lvMovimientos.Name = "lvMovimientos"
        Me.lvMovimientos.Size = New System.Drawing.Size(558, 448)
        Me.lvMovimientos.TabIndex = 390
        Me.lvMovimientos.UseCompatibleStateImageBehavior = False
        Me.lvMovimientos.View = System.Windows.Forms.View.Details
        '
        'ffecha
        '
        Me.ffecha.Text = "Fecha"
        Me.ffecha.Width = 100
        '
        'hhora
        '
        Me.hhora.Text = "Hora"
        Me.hhora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mmotivo
        '
        Me.mmotivo.Text = "Motivo"
        Me.mmotivo.Width = 300
        '
        'ccantidad
        '
        Me.ccantidad.Text = "Cantidad"
        Me.ccantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ccantidad.Width = 75
        '
        'btnSalida
        '
        Me.btnSalida.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Status
        Me.btnSalida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalida.ForeColor = System.Drawing.Color.Red
        Me.btnSalida.Location = New System.Drawing.Point(215, 612)
        Me.btnSalida.Name = "btnSalida"
        Me.btnSalida.Size = New System.Drawing.Size(177, 27)
        Me.btnSalida.TabIndex = 3
        Me.btnSalida.Text = "SALIDA EFECTIVO"
        Me.btnSalida.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(31, 31)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbTiendas.TabIndex = 385
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(29, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 378
        Me.Label8.Text = "motivo"
        '
        'MovimientosEfectivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(648, 678)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MovimientosEfectivo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movimientos de efectivo"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cImporte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMotivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnSalida As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents txtMotivo As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lvMovimientos As System.Windows.Forms.ListView
    Friend WithEvents btnVerTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblNumerador As System.Windows.Forms.Label
    Friend WithEvents btnEntrada As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ffecha As System.Windows.Forms.ColumnHeader
    Friend WithEvents hhora As System.Windows.Forms.ColumnHeader
    Friend WithEvents mmotivo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ccantidad As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fHasta As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents fDesde As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cImporte As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
End Class
