<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Inventario
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inventario))
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnFichero = New CButtonLib.CButton()
        Me.Cantidad = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.btnAplicar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnBorrarInventario = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvInventario = New System.Windows.Forms.ListView()
        Me.i_id = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_ean13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_ref = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_descripcion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_attr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_cantidad = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_pvp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_temp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_categoria = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.i_prov = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnBorrarProducto = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnFichero)
        Me.PanelLineas.Controls.Add(Me.Cantidad)
        Me.PanelLineas.Controls.Add(Me.btnAplicar)
        Me.PanelLineas.Controls.Add(Me.btnBorrarInventario)
        Me.PanelLineas.Controls.Add(Me.lvInventario)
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
        Me.PanelLineas.Size = New System.Drawing.Size(1170, 655)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnFichero
        '
        Me.btnFichero.BackColor = System.Drawing.Color.Transparent
        Me.btnFichero.BorderColor = System.Drawing.Color.Silver
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnFichero.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnFichero.ColorFillBlend = cBlendItems1
        Me.btnFichero.FocalPoints.CenterPtX = 0.65!
        Me.btnFichero.FocalPoints.CenterPtY = 0.6!
        Me.btnFichero.FocalPoints.FocusPtX = 0!
        Me.btnFichero.FocalPoints.FocusPtY = 0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnFichero.FocusPtTracker = DesignerRectTracker2
        Me.btnFichero.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFichero.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFichero.ImageIndex = 0
        Me.btnFichero.Location = New System.Drawing.Point(995, 57)
        Me.btnFichero.Name = "btnFichero"
        Me.btnFichero.Padding = New System.Windows.Forms.Padding(40, 6, 10, 6)
        Me.btnFichero.SideImage = CType(resources.GetObject("btnFichero.SideImage"), System.Drawing.Image)
        Me.btnFichero.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnFichero.Size = New System.Drawing.Size(140, 55)
        Me.btnFichero.TabIndex = 390
        Me.btnFichero.Text = "Leer fichero"
        Me.btnFichero.TextShadow = System.Drawing.Color.LightGray
        Me.btnFichero.TextShadowShow = False
        Me.btnFichero.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'Cantidad
        '
        Me.Cantidad.BackColor = System.Drawing.SystemColors.Control
        Me.Cantidad.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Cantidad.BorderColor = System.Drawing.Color.Navy
        Me.Cantidad.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.Cantidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cantidad.CurrencyDecimalDigits = 3
        Me.Cantidad.CurrencySymbol = ""
        Me.Cantidad.DecimalValue = New Decimal(New Integer() {1000, 0, 0, 196608})
        Me.Cantidad.Location = New System.Drawing.Point(31, 92)
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.NullString = ""
        Me.Cantidad.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.EventClear
        Me.Cantidad.Size = New System.Drawing.Size(80, 20)
        Me.Cantidad.TabIndex = 382
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAplicar
        '
        Me.btnAplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAplicar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicar.ForeColor = System.Drawing.Color.Navy
        Me.btnAplicar.Location = New System.Drawing.Point(1038, 613)
        Me.btnAplicar.Name = "btnAplicar"
        Me.btnAplicar.Size = New System.Drawing.Size(97, 27)
        Me.btnAplicar.TabIndex = 389
        Me.btnAplicar.Text = "Aplicar inventario"
        Me.btnAplicar.UseVisualStyle = True
        '
        'btnBorrarInventario
        '
        Me.btnBorrarInventario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBorrarInventario.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnBorrarInventario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarInventario.ForeColor = System.Drawing.Color.Navy
        Me.btnBorrarInventario.Location = New System.Drawing.Point(141, 613)
        Me.btnBorrarInventario.Name = "btnBorrarInventario"
        Me.btnBorrarInventario.Size = New System.Drawing.Size(97, 27)
        Me.btnBorrarInventario.TabIndex = 388
        Me.btnBorrarInventario.Text = "Borrar inventario"
        Me.btnBorrarInventario.UseVisualStyle = True
        '
        'lvInventario
        '
        Me.lvInventario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvInventario.BackColor = System.Drawing.SystemColors.Window
        Me.lvInventario.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.i_id, Me.i_ean13, Me.i_ref, Me.i_descripcion, Me.i_attr, Me.i_cantidad, Me.i_pvp, Me.i_temp, Me.i_categoria, Me.i_prov})
        Me.lvInventario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvInventario.FullRowSelect = True
        Me.lvInventario.GridLines = True
        Me.lvInventario.HideSelection = False
        Me.lvInventario.Location = New System.Drawing.Point(31, 127)
        Me.lvInventario.Name = "lvInventario"
        Me.lvInventario.Size = New System.Drawing.Size(1104, 469)
        Me.lvInventario.TabIndex = 387
        Me.lvInventario.UseCompatibleStateImageBehavior = False
        Me.lvInventario.View = System.Windows.Forms.View.Details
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
        'i_ref
        '
        Me.i_ref.Text = "Referencia"
        Me.i_ref.Width = 100
        '
        'i_descripcion
        '
        Me.i_descripcion.Text = "Descripción"
        Me.i_descripcion.Width = 200
        '
        'i_attr
        '
        Me.i_attr.Text = "Atributos"
        Me.i_attr.Width = 200
        '
        'i_cantidad
        '
        Me.i_cantidad.Text = "Cantidad"
        Me.i_cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'i_pvp
        '
        Me.i_pvp.Text = "PVP"
        Me.i_pvp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'i_temp
        '
        Me.i_temp.Text = "Temporada"
        Me.i_temp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.i_temp.Width = 80
        '
        'i_categoria
        '
        Me.i_categoria.Text = "Categoria"
        Me.i_categoria.Width = 130
        '
        'i_prov
        '
        Me.i_prov.Text = "Proveedor"
        Me.i_prov.Width = 130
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
        Me.btnBorrarProducto.Text = "Borrar producto"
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Inventario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1194, 678)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Inventario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventario"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnBorrarProducto As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label9 As Label
    Friend WithEvents Cantidad As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblNombreArticulo As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents btnAplicar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnBorrarInventario As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lvInventario As System.Windows.Forms.ListView
    Friend WithEvents i_id As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_ean13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_descripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_cantidad As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_categoria As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents i_ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_attr As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_pvp As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_temp As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_prov As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnFichero As CButtonLib.CButton
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
