<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Taras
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Taras))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnInsertar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMotivo = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Cantidad = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.btnBorrarTaras = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvTaras = New System.Windows.Forms.ListView()
        Me.i_id = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_ean13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_descripcion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_cantidad = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_motivo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_ref = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnBorrarProducto = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Fecha = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.cbTaras = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtMotivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTaras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.cbTaras)
        Me.PanelLineas.Controls.Add(Me.Fecha)
        Me.PanelLineas.Controls.Add(Me.btnVerTienda)
        Me.PanelLineas.Controls.Add(Me.btnInsertar)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.Controls.Add(Me.txtMotivo)
        Me.PanelLineas.Controls.Add(Me.btnExcel)
        Me.PanelLineas.Controls.Add(Me.Cantidad)
        Me.PanelLineas.Controls.Add(Me.btnBorrarTaras)
        Me.PanelLineas.Controls.Add(Me.lvTaras)
        Me.PanelLineas.Controls.Add(Me.btnBorrarProducto)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.Label9)
        Me.PanelLineas.Controls.Add(Me.txtBarras)
        Me.PanelLineas.Controls.Add(Me.lblNombreArticulo)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(12, 12)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(779, 655)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(535, 31)
        Me.btnVerTienda.Name = "btnVerTienda"
        Me.btnVerTienda.Size = New System.Drawing.Size(24, 21)
        Me.btnVerTienda.TabIndex = 393
        Me.btnVerTienda.Tag = "Cli"
        '
        'btnInsertar
        '
        Me.btnInsertar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnInsertar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertar.ForeColor = System.Drawing.Color.Navy
        Me.btnInsertar.Location = New System.Drawing.Point(621, 118)
        Me.btnInsertar.Name = "btnInsertar"
        Me.btnInsertar.Size = New System.Drawing.Size(123, 27)
        Me.btnInsertar.TabIndex = 392
        Me.btnInsertar.Text = "Insertar"
        Me.btnInsertar.UseVisualStyle = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(81, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 391
        Me.Label1.Text = "Motivo:"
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
        Me.txtMotivo.Location = New System.Drawing.Point(136, 123)
        Me.txtMotivo.MaxLength = 150
        Me.txtMotivo.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(479, 20)
        Me.txtMotivo.TabIndex = 390
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Navy
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnExcel.Location = New System.Drawing.Point(697, 65)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(47, 47)
        Me.btnExcel.TabIndex = 389
        Me.btnExcel.UseVisualStyle = True
        '
        'Cantidad
        '
        Me.Cantidad.BackColor = System.Drawing.SystemColors.Control
        Me.Cantidad.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Cantidad.BorderColor = System.Drawing.Color.Navy
        Me.Cantidad.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.Cantidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cantidad.CurrencyDecimalDigits = 0
        Me.Cantidad.CurrencySymbol = ""
        Me.Cantidad.DecimalValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Cantidad.Location = New System.Drawing.Point(31, 92)
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.NullString = ""
        Me.Cantidad.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.SkipAllValidationMessages
        Me.Cantidad.Size = New System.Drawing.Size(80, 20)
        Me.Cantidad.TabIndex = 382
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnBorrarTaras
        '
        Me.btnBorrarTaras.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnBorrarTaras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarTaras.ForeColor = System.Drawing.Color.Navy
        Me.btnBorrarTaras.Location = New System.Drawing.Point(621, 613)
        Me.btnBorrarTaras.Name = "btnBorrarTaras"
        Me.btnBorrarTaras.Size = New System.Drawing.Size(123, 27)
        Me.btnBorrarTaras.TabIndex = 388
        Me.btnBorrarTaras.Text = "Borrar devoluciones"
        Me.btnBorrarTaras.UseVisualStyle = True
        Me.btnBorrarTaras.Visible = False
        '
        'lvTaras
        '
        Me.lvTaras.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTaras.BackColor = System.Drawing.SystemColors.Window
        Me.lvTaras.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.i_id, Me.i_ean13, Me.i_descripcion, Me.i_cantidad, Me.i_motivo, Me.i_ref})
        Me.lvTaras.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvTaras.FullRowSelect = True
        Me.lvTaras.GridLines = True
        Me.lvTaras.HideSelection = False
        Me.lvTaras.Location = New System.Drawing.Point(31, 149)
        Me.lvTaras.Name = "lvTaras"
        Me.lvTaras.Size = New System.Drawing.Size(713, 447)
        Me.lvTaras.TabIndex = 387
        Me.lvTaras.UseCompatibleStateImageBehavior = False
        Me.lvTaras.View = System.Windows.Forms.View.Details
        '
        'i_id
        '
        Me.i_id.Text = "Id"
        Me.i_id.Width = 0
        '
        'i_ean13
        '
        Me.i_ean13.Text = "Código de barras"
        Me.i_ean13.Width = 120
        '
        'i_descripcion
        '
        Me.i_descripcion.Text = "Descripción"
        Me.i_descripcion.Width = 250
        '
        'i_cantidad
        '
        Me.i_cantidad.Text = "Cantidad"
        Me.i_cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'i_motivo
        '
        Me.i_motivo.Text = "Motivo"
        Me.i_motivo.Width = 200
        '
        'i_ref
        '
        Me.i_ref.Text = "Ref."
        Me.i_ref.Width = 65
        '
        'btnBorrarProducto
        '
        Me.btnBorrarProducto.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnBorrarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarProducto.ForeColor = System.Drawing.Color.Navy
        Me.btnBorrarProducto.Location = New System.Drawing.Point(31, 613)
        Me.btnBorrarProducto.Name = "btnBorrarProducto"
        Me.btnBorrarProducto.Size = New System.Drawing.Size(97, 27)
        Me.btnBorrarProducto.TabIndex = 386
        Me.btnBorrarProducto.Text = "Quitar producto"
        Me.btnBorrarProducto.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(31, 31)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTiendas.TabIndex = 385
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(54, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 383
        Me.Label9.Text = "Cantidad"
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
        Me.txtBarras.Location = New System.Drawing.Point(136, 92)
        Me.txtBarras.MaxLength = 13
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(102, 20)
        Me.txtBarras.TabIndex = 377
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(244, 95)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(491, 15)
        Me.lblNombreArticulo.TabIndex = 379
        Me.lblNombreArticulo.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(134, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 378
        Me.Label8.Text = "Producto"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 120000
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
        Me.Fecha.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Fecha.Calendar.HeaderHeight = 20
        Me.Fecha.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.Fecha.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.Name = "monthCalendar"
        Me.Fecha.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.Fecha.Calendar.SelectedDates = New Date(-1) {}
        Me.Fecha.Calendar.Size = New System.Drawing.Size(126, 174)
        Me.Fecha.Calendar.SizeToFit = True
        Me.Fecha.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.Fecha.Calendar.TabIndex = 0
        Me.Fecha.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Fecha.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.Fecha.Calendar.NoneButton.Location = New System.Drawing.Point(54, 0)
        Me.Fecha.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Fecha.Calendar.NoneButton.Text = "None"
        Me.Fecha.Calendar.NoneButton.UseVisualStyle = False
        Me.Fecha.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Fecha.Calendar.TodayButton.Size = New System.Drawing.Size(54, 20)
        Me.Fecha.Calendar.TodayButton.Text = "Today"
        Me.Fecha.Calendar.TodayButton.UseVisualStyle = False
        Me.Fecha.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.Fecha.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.Fecha.DigitYear = 2000
        Me.Fecha.DropDownImage = Nothing
        Me.Fecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Fecha.Location = New System.Drawing.Point(660, 34)
        Me.Fecha.MinValue = New Date(CType(0, Long))
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ShowCheckBox = False
        Me.Fecha.Size = New System.Drawing.Size(84, 18)
        Me.Fecha.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.Fecha.TabIndex = 394
        Me.Fecha.ThemesEnabled = True
        Me.Fecha.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'cbTaras
        '
        Me.cbTaras.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTaras.Location = New System.Drawing.Point(350, 31)
        Me.cbTaras.Name = "cbTaras"
        Me.cbTaras.Size = New System.Drawing.Size(179, 21)
        Me.cbTaras.Sorted = True
        Me.cbTaras.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTaras.TabIndex = 395
        Me.cbTaras.Text = ">> Seleccione archivo de tara <<"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(568, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 396
        Me.Label2.Text = "Fecha archivo"
        '
        'Taras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(802, 678)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Taras"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Taras y devoluciones"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtMotivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTaras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnBorrarProducto As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Cantidad As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnBorrarTaras As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lvTaras As System.Windows.Forms.ListView
    Friend WithEvents i_id As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_ean13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_descripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_cantidad As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnInsertar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMotivo As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents i_motivo As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVerTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents i_ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents Fecha As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents cbTaras As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
