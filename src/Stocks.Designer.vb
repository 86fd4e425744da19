<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stocks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stocks))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lblVentas = New System.Windows.Forms.Label()
        Me.txtDescrip = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtRef = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNumerador = New System.Windows.Forms.Label()
        Me.lvStocks = New System.Windows.Forms.ListView()
        Me._Id = New System.Windows.Forms.ColumnHeader()
        Me._Ref = New System.Windows.Forms.ColumnHeader()
        Me._ean13 = New System.Windows.Forms.ColumnHeader()
        Me._Nombre = New System.Windows.Forms.ColumnHeader()
        Me._cant = New System.Windows.Forms.ColumnHeader()
        Me._tienda = New System.Windows.Forms.ColumnHeader()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnEntradaAlb = New Syncfusion.Windows.Forms.ButtonAdv()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtDescrip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnEntradaAlb)
        Me.PanelLineas.Controls.Add(Me.lblVentas)
        Me.PanelLineas.Controls.Add(Me.txtDescrip)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.txtRef)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.lblNumerador)
        Me.PanelLineas.Controls.Add(Me.lvStocks)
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
        'lblVentas
        '
        Me.lblVentas.AutoSize = True
        Me.lblVentas.BackColor = System.Drawing.Color.Transparent
        Me.lblVentas.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVentas.Location = New System.Drawing.Point(30, 626)
        Me.lblVentas.Name = "lblVentas"
        Me.lblVentas.Size = New System.Drawing.Size(179, 13)
        Me.lblVentas.TabIndex = 402
        Me.lblVentas.Text = "doble clic para colocarlo como venta"
        '
        'txtDescrip
        '
        Me.txtDescrip.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescrip.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtDescrip.BorderColor = System.Drawing.Color.Navy
        Me.txtDescrip.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtDescrip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrip.ForeColor = System.Drawing.Color.Navy
        Me.txtDescrip.Location = New System.Drawing.Point(311, 68)
        Me.txtDescrip.MaxLength = 100
        Me.txtDescrip.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtDescrip.Name = "txtDescrip"
        Me.txtDescrip.Size = New System.Drawing.Size(231, 20)
        Me.txtDescrip.TabIndex = 400
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(308, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 401
        Me.Label3.Text = "por descripción"
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(731, 612)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(209, 27)
        Me.btnDetener.TabIndex = 397
        Me.btnDetener.Text = "Detener la carga !!  (doble clic)"
        Me.btnDetener.UseVisualStyle = True
        Me.btnDetener.Visible = False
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
        Me.txtRef.Location = New System.Drawing.Point(172, 68)
        Me.txtRef.MaxLength = 13
        Me.txtRef.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(121, 20)
        Me.txtRef.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(169, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 396
        Me.Label2.Text = "por referencia"
        '
        'lblNumerador
        '
        Me.lblNumerador.BackColor = System.Drawing.Color.Transparent
        Me.lblNumerador.Location = New System.Drawing.Point(877, 31)
        Me.lblNumerador.Name = "lblNumerador"
        Me.lblNumerador.Size = New System.Drawing.Size(63, 21)
        Me.lblNumerador.TabIndex = 394
        Me.lblNumerador.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lvStocks
        '
        Me.lvStocks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvStocks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Id, Me._Ref, Me._ean13, Me._Nombre, Me._cant, Me._tienda})
        Me.lvStocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvStocks.FullRowSelect = True
        Me.lvStocks.GridLines = True
        Me.lvStocks.HideSelection = False
        Me.lvStocks.LabelEdit = True
        Me.lvStocks.Location = New System.Drawing.Point(31, 94)
        Me.lvStocks.Name = "lvStocks"
        Me.lvStocks.Size = New System.Drawing.Size(909, 526)
        Me.lvStocks.TabIndex = 390
        Me.lvStocks.UseCompatibleStateImageBehavior = False
        Me.lvStocks.View = System.Windows.Forms.View.Details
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
        Me._ean13.Text = "EAN13"
        Me._ean13.Width = 100
        '
        '_Nombre
        '
        Me._Nombre.Text = "Descripción"
        Me._Nombre.Width = 350
        '
        '_cant
        '
        Me._cant.Text = "Cantidad"
        Me._cant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_tienda
        '
        Me._tienda.Text = "Tienda"
        Me._tienda.Width = 250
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
        Me.txtBarras.Location = New System.Drawing.Point(32, 68)
        Me.txtBarras.MaxLength = 13
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(121, 20)
        Me.txtBarras.TabIndex = 0
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(555, 73)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(385, 15)
        Me.lblNombreArticulo.TabIndex = 379
        Me.lblNombreArticulo.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(30, 52)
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
        'btnEntradaAlb
        '
        Me.btnEntradaAlb.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnEntradaAlb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntradaAlb.ForeColor = System.Drawing.Color.Black
        Me.btnEntradaAlb.Location = New System.Drawing.Point(558, 12)
        Me.btnEntradaAlb.Name = "btnEntradaAlb"
        Me.btnEntradaAlb.Size = New System.Drawing.Size(382, 27)
        Me.btnEntradaAlb.TabIndex = 403
        Me.btnEntradaAlb.Text = "Enviar producto a Entrada de Albaranes"
        Me.btnEntradaAlb.UseVisualStyle = True
        Me.btnEntradaAlb.Visible = False
        '
        'Stocks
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
        Me.Name = "Stocks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stocks"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtDescrip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lvStocks As System.Windows.Forms.ListView
    Friend WithEvents _Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents _ean13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _cant As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblNumerador As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRef As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents _tienda As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDescrip As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblVentas As System.Windows.Forms.Label
    Friend WithEvents btnEntradaAlb As Syncfusion.Windows.Forms.ButtonAdv
End Class
