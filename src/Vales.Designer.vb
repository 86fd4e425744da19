<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Vales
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
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Vales))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblnBarras = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.lblnVale = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Barras = New System.Windows.Forms.ColumnHeader()
        Me._vale = New System.Windows.Forms.ColumnHeader()
        Me.Fecha = New System.Windows.Forms.ColumnHeader()
        Me.Vendedor = New System.Windows.Forms.ColumnHeader()
        Me.Cliente = New System.Windows.Forms.ColumnHeader()
        Me.Total = New System.Windows.Forms.ColumnHeader()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnBorrar = New CButtonLib.CButton()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnImprimir = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.lblnBarras)
        Me.GroupBox1.Controls.Add(Me.lblnVale)
        Me.GroupBox1.Controls.Add(Me.TextBoxExt_00)
        Me.GroupBox1.Controls.Add(Me.cbCampo)
        Me.GroupBox1.Controls.Add(Me.cbSelector)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 65)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBuscar.Location = New System.Drawing.Point(475, 33)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(130, 27)
        Me.btnBuscar.TabIndex = 220
        Me.btnBuscar.Text = "Procesar"
        Me.btnBuscar.UseVisualStyle = True
        '
        'lblnBarras
        '
        Me.lblnBarras.BackColor = System.Drawing.Color.Transparent
        Me.lblnBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnBarras.ForeColor = System.Drawing.Color.Navy
        Me.lblnBarras.Location = New System.Drawing.Point(568, 7)
        Me.lblnBarras.Name = "lblnBarras"
        Me.lblnBarras.Size = New System.Drawing.Size(13, 20)
        Me.lblnBarras.TabIndex = 234
        Me.lblnBarras.Text = "."
        Me.lblnBarras.Visible = False
        '
        'lblnVale
        '
        Me.lblnVale.BackColor = System.Drawing.Color.Transparent
        Me.lblnVale.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnVale.ForeColor = System.Drawing.Color.Navy
        Me.lblnVale.Location = New System.Drawing.Point(386, 10)
        Me.lblnVale.Name = "lblnVale"
        Me.lblnVale.Size = New System.Drawing.Size(119, 20)
        Me.lblnVale.TabIndex = 233
        Me.lblnVale.Text = "Seleccione vale"
        '
        'TextBoxExt_00
        '
        Me.TextBoxExt_00.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxExt_00.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxExt_00.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.TextBoxExt_00.BorderColor = System.Drawing.Color.Navy
        Me.TextBoxExt_00.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.TextBoxExt_00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt_00.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExt_00.ForeColor = System.Drawing.Color.Navy
        Me.TextBoxExt_00.Location = New System.Drawing.Point(5, 40)
        Me.TextBoxExt_00.MaxLength = 50
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(464, 20)
        Me.TextBoxExt_00.TabIndex = 161
        Me.TextBoxExt_00.Text = "Introduzca el dato a buscar"
        '
        'cbCampo
        '
        Me.cbCampo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCampo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCampo.Location = New System.Drawing.Point(190, 10)
        Me.cbCampo.Name = "cbCampo"
        Me.cbCampo.Size = New System.Drawing.Size(165, 21)
        Me.cbCampo.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbCampo.TabIndex = 160
        '
        'cbSelector
        '
        Me.cbSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbSelector.Items.AddRange(New Object() {"Contenga", "Empiece", "Ver todos"})
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Contenga"))
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Empiece"))
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Ver todos"))
        Me.cbSelector.Location = New System.Drawing.Point(5, 10)
        Me.cbSelector.Name = "cbSelector"
        Me.cbSelector.Size = New System.Drawing.Size(165, 21)
        Me.cbSelector.Sorted = True
        Me.cbSelector.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbSelector.TabIndex = 159
        Me.cbSelector.Text = "Contenga"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Barras, Me._vale, Me.Fecha, Me.Vendedor, Me.Cliente, Me.Total})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(2, 73)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(611, 518)
        Me.ListView1.TabIndex = 274
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Barras
        '
        Me.Barras.Text = "Barras"
        Me.Barras.Width = 0
        '
        '_vale
        '
        Me._vale.Text = "Vale"
        '
        'Fecha
        '
        Me.Fecha.Text = "Fecha"
        Me.Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Width = 135
        '
        'Vendedor
        '
        Me.Vendedor.Text = "Vendedor"
        Me.Vendedor.Width = 160
        '
        'Cliente
        '
        Me.Cliente.Text = "Cliente"
        Me.Cliente.Width = 160
        '
        'Total
        '
        Me.Total.Text = "Total"
        Me.Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Width = 75
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'btnBorrar
        '
        Me.btnBorrar.BackColor = System.Drawing.Color.Transparent
        Me.btnBorrar.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnBorrar.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0!, 0.501845!, 1!}
        Me.btnBorrar.ColorFillBlend = cBlendItems1
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnBorrar.FocusPtTracker = DesignerRectTracker2
        Me.btnBorrar.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ImageIndex = 0
        Me.btnBorrar.Location = New System.Drawing.Point(416, 558)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnBorrar.SideImage = CType(resources.GetObject("btnBorrar.SideImage"), System.Drawing.Image)
        Me.btnBorrar.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBorrar.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnBorrar.Size = New System.Drawing.Size(132, 105)
        Me.btnBorrar.TabIndex = 276
        Me.btnBorrar.Text = "borrar"
        Me.btnBorrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBorrar.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnBorrar.TextShadow = System.Drawing.Color.Black
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(551, 629)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'btnImprimir
        '
        Me.btnImprimir.BackColor = System.Drawing.Color.Transparent
        Me.btnImprimir.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnImprimir.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0!, 0.501845!, 1!}
        Me.btnImprimir.ColorFillBlend = cBlendItems2
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnImprimir.FocusPtTracker = DesignerRectTracker4
        Me.btnImprimir.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.ImageIndex = 0
        Me.btnImprimir.Location = New System.Drawing.Point(278, 558)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnImprimir.SideImage = CType(resources.GetObject("btnImprimir.SideImage"), System.Drawing.Image)
        Me.btnImprimir.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImprimir.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnImprimir.Size = New System.Drawing.Size(132, 105)
        Me.btnImprimir.TabIndex = 282
        Me.btnImprimir.Text = "imprimir"
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnImprimir.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnImprimir.TextShadow = System.Drawing.Color.Black
        '
        'Vales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 661)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Vales"
        Me.Text = "Relación de Vales"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuscar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents cbCampo As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbSelector As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Barras As System.Windows.Forms.ColumnHeader
    Friend WithEvents _vale As System.Windows.Forms.ColumnHeader
    Friend WithEvents Fecha As System.Windows.Forms.ColumnHeader
    Friend WithEvents Vendedor As System.Windows.Forms.ColumnHeader
    Friend WithEvents Cliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents Total As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnBorrar As CButtonLib.CButton
    Friend WithEvents lblnVale As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblnBarras As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnImprimir As CButtonLib.CButton
End Class
