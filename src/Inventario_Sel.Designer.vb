<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Inventario_Sel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inventario_Sel))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.txtDescrip = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtRef = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNumerador = New System.Windows.Forms.Label()
        Me.btnInvertir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnVerTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvInventario = New System.Windows.Forms.ListView()
        Me._Check = New System.Windows.Forms.ColumnHeader()
        Me._Id = New System.Windows.Forms.ColumnHeader()
        Me._Ref = New System.Windows.Forms.ColumnHeader()
        Me._ean13 = New System.Windows.Forms.ColumnHeader()
        Me._Nombre = New System.Windows.Forms.ColumnHeader()
        Me._cant = New System.Windows.Forms.ColumnHeader()
        Me._foto = New System.Windows.Forms.ColumnHeader()
        Me.btnBorrarProducto = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtDescrip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.txtDescrip)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.txtRef)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.lblNumerador)
        Me.PanelLineas.Controls.Add(Me.btnInvertir)
        Me.PanelLineas.Controls.Add(Me.Label1)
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
        'txtDescrip
        '
        Me.txtDescrip.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescrip.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtDescrip.BorderColor = System.Drawing.Color.Navy
        Me.txtDescrip.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtDescrip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrip.ForeColor = System.Drawing.Color.Navy
        Me.txtDescrip.Location = New System.Drawing.Point(309, 91)
        Me.txtDescrip.MaxLength = 100
        Me.txtDescrip.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtDescrip.Name = "txtDescrip"
        Me.txtDescrip.Size = New System.Drawing.Size(231, 20)
        Me.txtDescrip.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(306, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 399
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
        Me.txtRef.Location = New System.Drawing.Point(171, 91)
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
        Me.Label2.Location = New System.Drawing.Point(168, 75)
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
        'btnInvertir
        '
        Me.btnInvertir.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnInvertir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvertir.ForeColor = System.Drawing.Color.Black
        Me.btnInvertir.Location = New System.Drawing.Point(32, 612)
        Me.btnInvertir.Name = "btnInvertir"
        Me.btnInvertir.Size = New System.Drawing.Size(114, 27)
        Me.btnInvertir.TabIndex = 393
        Me.btnInvertir.Text = "Invertir selección"
        Me.btnInvertir.UseVisualStyle = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(780, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 392
        Me.Label1.Text = "doble clic para cambiar cantidad"
        '
        'btnVerTienda
        '
        Me.btnVerTienda.Appearance = CType(3, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnVerTienda.Image = CType(resources.GetObject("btnVerTienda.Image"), System.Drawing.Image)
        Me.btnVerTienda.Location = New System.Drawing.Point(350, 31)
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
        Me.lvInventario.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._Ref, Me._ean13, Me._Nombre, Me._cant, Me._foto})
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
        Me._Nombre.Width = 560
        '
        '_cant
        '
        Me._cant.Text = "Cantidad"
        Me._cant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_foto
        '
        Me._foto.Text = "Foto"
        Me._foto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._foto.Width = 40
        '
        'btnBorrarProducto
        '
        Me.btnBorrarProducto.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBorrarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarProducto.ForeColor = System.Drawing.Color.Black
        Me.btnBorrarProducto.Location = New System.Drawing.Point(171, 612)
        Me.btnBorrarProducto.Name = "btnBorrarProducto"
        Me.btnBorrarProducto.Size = New System.Drawing.Size(241, 27)
        Me.btnBorrarProducto.TabIndex = 386
        Me.btnBorrarProducto.Text = "Quitar productos seleccionados de la tienda"
        Me.btnBorrarProducto.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(31, 31)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = CType(4, Syncfusion.Windows.Forms.VisualStyle)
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
        Me.txtBarras.Location = New System.Drawing.Point(31, 91)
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
        Me.lblNombreArticulo.Location = New System.Drawing.Point(546, 96)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(394, 15)
        Me.lblNombreArticulo.TabIndex = 379
        Me.lblNombreArticulo.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(29, 75)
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
        'Inventario_Sel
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
        Me.Name = "Inventario_Sel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventario (por selección)"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtDescrip, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents _cant As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVerTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnInvertir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumerador As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRef As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents _foto As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDescrip As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
