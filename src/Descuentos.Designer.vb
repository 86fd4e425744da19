<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Descuentos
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Descuentos))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.btnAplicar2 = New Syncfusion.Windows.Forms.ButtonAdv
        Me.pvpDto = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox
        Me.btnAplicar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.pDto = New Syncfusion.Windows.Forms.Tools.PercentTextBox
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv
        Me.txtRef = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNumerador = New System.Windows.Forms.Label
        Me.btnInvertir = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv
        Me.lvInventario = New System.Windows.Forms.ListView
        Me._Check = New System.Windows.Forms.ColumnHeader
        Me._Id = New System.Windows.Forms.ColumnHeader
        Me._Ref = New System.Windows.Forms.ColumnHeader
        Me._ean13 = New System.Windows.Forms.ColumnHeader
        Me._Nombre = New System.Windows.Forms.ColumnHeader
        Me._dto = New System.Windows.Forms.ColumnHeader
        Me._pvp = New System.Windows.Forms.ColumnHeader
        Me._final = New System.Windows.Forms.ColumnHeader
        Me.btnBorrarProducto = New Syncfusion.Windows.Forms.ButtonAdv
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.lblNombreArticulo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnQuitarDtos = New Syncfusion.Windows.Forms.ButtonAdv
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.pvpDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pDto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnQuitarDtos)
        Me.PanelLineas.Controls.Add(Me.btnAplicar2)
        Me.PanelLineas.Controls.Add(Me.pvpDto)
        Me.PanelLineas.Controls.Add(Me.btnAplicar)
        Me.PanelLineas.Controls.Add(Me.pDto)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.txtRef)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.lblNumerador)
        Me.PanelLineas.Controls.Add(Me.btnInvertir)
        Me.PanelLineas.Controls.Add(Me.btnVerTienda)
        Me.PanelLineas.Controls.Add(Me.lvInventario)
        Me.PanelLineas.Controls.Add(Me.btnBorrarProducto)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.txtBarras)
        Me.PanelLineas.Controls.Add(Me.lblNombreArticulo)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(12, 12)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(975, 655)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnAplicar2
        '
        Me.btnAplicar2.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAplicar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicar2.ForeColor = System.Drawing.Color.Black
        Me.btnAplicar2.Location = New System.Drawing.Point(752, 59)
        Me.btnAplicar2.Name = "btnAplicar2"
        Me.btnAplicar2.Size = New System.Drawing.Size(165, 21)
        Me.btnAplicar2.TabIndex = 401
        Me.btnAplicar2.Text = "Aplicar a seleccionados"
        Me.btnAplicar2.UseVisualStyle = True
        '
        'pvpDto
        '
        Me.pvpDto.BackColor = System.Drawing.SystemColors.Control
        Me.pvpDto.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.pvpDto.BorderColor = System.Drawing.Color.Navy
        Me.pvpDto.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.pvpDto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pvpDto.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.pvpDto.Location = New System.Drawing.Point(673, 60)
        Me.pvpDto.Name = "pvpDto"
        Me.pvpDto.NullString = ""
        Me.pvpDto.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.UseNullString
        Me.pvpDto.Size = New System.Drawing.Size(73, 20)
        Me.pvpDto.TabIndex = 400
        Me.pvpDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAplicar
        '
        Me.btnAplicar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicar.ForeColor = System.Drawing.Color.Black
        Me.btnAplicar.Location = New System.Drawing.Point(752, 23)
        Me.btnAplicar.Name = "btnAplicar"
        Me.btnAplicar.Size = New System.Drawing.Size(165, 21)
        Me.btnAplicar.TabIndex = 399
        Me.btnAplicar.Text = "Aplicar a seleccionados"
        Me.btnAplicar.UseVisualStyle = True
        '
        'pDto
        '
        Me.pDto.BackColor = System.Drawing.SystemColors.Control
        Me.pDto.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.pDto.BorderColor = System.Drawing.Color.Navy
        Me.pDto.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.pDto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pDto.DoubleValue = 0.0R
        Me.pDto.Location = New System.Drawing.Point(673, 24)
        Me.pDto.MaxValue = 9999.0R
        Me.pDto.MinValue = -100.0R
        Me.pDto.Name = "pDto"
        Me.pDto.NullString = ""
        Me.pDto.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.UseNullString
        Me.pDto.PercentDecimalDigits = 0
        Me.pDto.Size = New System.Drawing.Size(73, 20)
        Me.pDto.TabIndex = 398
        Me.pDto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(731, 612)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(209, 27)
        Me.btnDetener.TabIndex = 397
        Me.btnDetener.Text = "Detener la carga !!  (doble clic)"
        Me.btnDetener.UseVisualStyle = True
        '
        'txtRef
        '
        Me.txtRef.BackColor = System.Drawing.SystemColors.Control
        Me.txtRef.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtRef.BorderColor = System.Drawing.Color.Navy
        Me.txtRef.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRef.ForeColor = System.Drawing.Color.Navy
        Me.txtRef.Location = New System.Drawing.Point(171, 85)
        Me.txtRef.MaxLength = 13
        Me.txtRef.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(121, 20)
        Me.txtRef.TabIndex = 395
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(168, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 396
        Me.Label2.Text = "por referencia"
        '
        'lblNumerador
        '
        Me.lblNumerador.BackColor = System.Drawing.Color.Transparent
        Me.lblNumerador.Location = New System.Drawing.Point(380, 23)
        Me.lblNumerador.Name = "lblNumerador"
        Me.lblNumerador.Size = New System.Drawing.Size(287, 21)
        Me.lblNumerador.TabIndex = 394
        Me.lblNumerador.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnInvertir
        '
        Me.btnInvertir.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnInvertir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvertir.ForeColor = System.Drawing.Color.Black
        Me.btnInvertir.Location = New System.Drawing.Point(32, 612)
        Me.btnInvertir.Name = "btnInvertir"
        Me.btnInvertir.Size = New System.Drawing.Size(114, 27)
        Me.btnInvertir.TabIndex = 393
        Me.btnInvertir.Text = "Invertir selección"
        Me.btnInvertir.UseVisualStyle = True
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010Black
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(350, 23)
        Me.btnVerTienda.Name = "btnVerTienda"
        Me.btnVerTienda.Size = New System.Drawing.Size(24, 21)
        Me.btnVerTienda.TabIndex = 391
        Me.btnVerTienda.Tag = "Cli"
        '
        'lvInventario
        '
        Me.lvInventario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvInventario.CheckBoxes = True
        Me.lvInventario.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._Ref, Me._ean13, Me._Nombre, Me._dto, Me._pvp, Me._final})
        Me.lvInventario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvInventario.FullRowSelect = True
        Me.lvInventario.GridLines = True
        Me.lvInventario.HideSelection = False
        Me.lvInventario.Location = New System.Drawing.Point(31, 128)
        Me.lvInventario.Name = "lvInventario"
        Me.lvInventario.Size = New System.Drawing.Size(909, 469)
        Me.lvInventario.TabIndex = 390
        Me.lvInventario.UseCompatibleStateImageBehavior = False
        Me.lvInventario.View = System.Windows.Forms.View.Details
        '
        '_Check
        '
        Me._Check.Text = ""
        Me._Check.Width = 25
        '
        '_Id
        '
        Me._Id.Text = "Id"
        Me._Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Id.Width = 0
        '
        '_Ref
        '
        Me._Ref.Text = "Referencia"
        Me._Ref.Width = 100
        '
        '_ean13
        '
        Me._ean13.Text = "ean13"
        Me._ean13.Width = 100
        '
        '_Nombre
        '
        Me._Nombre.Text = "Descripción"
        Me._Nombre.Width = 360
        '
        '_dto
        '
        Me._dto.Text = "Descuento (%)"
        Me._dto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._dto.Width = 100
        '
        '_pvp
        '
        Me._pvp.Text = "PVP"
        Me._pvp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._pvp.Width = 100
        '
        '_final
        '
        Me._final.Text = "PVP final"
        Me._final.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._final.Width = 100
        '
        'btnBorrarProducto
        '
        Me.btnBorrarProducto.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnBorrarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarProducto.ForeColor = System.Drawing.Color.Black
        Me.btnBorrarProducto.Location = New System.Drawing.Point(171, 612)
        Me.btnBorrarProducto.Name = "btnBorrarProducto"
        Me.btnBorrarProducto.Size = New System.Drawing.Size(241, 27)
        Me.btnBorrarProducto.TabIndex = 386
        Me.btnBorrarProducto.Text = "Quitar productos seleccionados de la tienda"
        Me.btnBorrarProducto.UseVisualStyle = True
        Me.btnBorrarProducto.Visible = False
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(31, 23)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010Black
        Me.cbTiendas.TabIndex = 385
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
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
        Me.txtBarras.Location = New System.Drawing.Point(31, 85)
        Me.txtBarras.MaxLength = 13
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(121, 20)
        Me.txtBarras.TabIndex = 377
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(298, 90)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(369, 15)
        Me.lblNombreArticulo.TabIndex = 379
        Me.lblNombreArticulo.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(29, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 13)
        Me.Label8.TabIndex = 378
        Me.Label8.Text = "por código de barras"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 120000
        '
        'btnQuitarDtos
        '
        Me.btnQuitarDtos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnQuitarDtos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuitarDtos.ForeColor = System.Drawing.Color.Red
        Me.btnQuitarDtos.Location = New System.Drawing.Point(673, 91)
        Me.btnQuitarDtos.Name = "btnQuitarDtos"
        Me.btnQuitarDtos.Size = New System.Drawing.Size(244, 21)
        Me.btnQuitarDtos.TabIndex = 402
        Me.btnQuitarDtos.Text = "Quitar los descuentos"
        Me.btnQuitarDtos.UseVisualStyle = True
        '
        'Descuentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(999, 678)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Descuentos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Descuentos"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.pvpDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pDto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnBorrarProducto As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lvInventario As System.Windows.Forms.ListView
    Friend WithEvents _Check As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents _ean13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVerTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblNumerador As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRef As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents _dto As System.Windows.Forms.ColumnHeader
    Friend WithEvents pDto As Syncfusion.Windows.Forms.Tools.PercentTextBox
    Friend WithEvents btnAplicar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnInvertir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents _pvp As System.Windows.Forms.ColumnHeader
    Friend WithEvents _final As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAplicar2 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents pvpDto As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents btnQuitarDtos As Syncfusion.Windows.Forms.ButtonAdv
End Class
