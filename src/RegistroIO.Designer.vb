<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistroIO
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
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistroIO))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Código = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnEntrada = New CButtonLib.CButton()
        Me.btnSalida = New CButtonLib.CButton()
        Me.lHora = New System.Windows.Forms.Label()
        Me.lFecha = New System.Windows.Forms.Label()
        Me.lVendedor = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.BackColor = System.Drawing.Color.Maroon
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Código})
        Me.ListView1.Font = New System.Drawing.Font("Calibri", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(536, 642)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 271
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Código
        '
        Me.Código.Text = ""
        Me.Código.Width = 500
        '
        'btnEntrada
        '
        Me.btnEntrada.BackColor = System.Drawing.Color.Transparent
        Me.btnEntrada.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEntrada.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color(2) {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems1.iPoint = New Single(2) {0.0!, 0.501845!, 1.0!}
        Me.btnEntrada.ColorFillBlend = CBlendItems1
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEntrada.FocusPtTracker = DesignerRectTracker2
        Me.btnEntrada.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntrada.ImageIndex = 0
        Me.btnEntrada.Location = New System.Drawing.Point(578, 324)
        Me.btnEntrada.Name = "btnEntrada"
        Me.btnEntrada.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnEntrada.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEntrada.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnEntrada.Size = New System.Drawing.Size(266, 176)
        Me.btnEntrada.TabIndex = 272
        Me.btnEntrada.Text = "entrada"
        Me.btnEntrada.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnEntrada.TextShadow = System.Drawing.Color.Black
        '
        'btnSalida
        '
        Me.btnSalida.BackColor = System.Drawing.Color.Transparent
        Me.btnSalida.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnSalida.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color(2) {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems2.iPoint = New Single(2) {0.0!, 0.501845!, 1.0!}
        Me.btnSalida.ColorFillBlend = CBlendItems2
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnSalida.FocusPtTracker = DesignerRectTracker4
        Me.btnSalida.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalida.ImageIndex = 0
        Me.btnSalida.Location = New System.Drawing.Point(578, 478)
        Me.btnSalida.Name = "btnSalida"
        Me.btnSalida.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnSalida.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSalida.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnSalida.Size = New System.Drawing.Size(266, 176)
        Me.btnSalida.TabIndex = 273
        Me.btnSalida.Text = "salida"
        Me.btnSalida.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnSalida.TextShadow = System.Drawing.Color.Black
        '
        'lHora
        '
        Me.lHora.Font = New System.Drawing.Font("Calibri", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lHora.ForeColor = System.Drawing.Color.White
        Me.lHora.Location = New System.Drawing.Point(578, 15)
        Me.lHora.Name = "lHora"
        Me.lHora.Size = New System.Drawing.Size(266, 110)
        Me.lHora.TabIndex = 274
        Me.lHora.Text = "00:00"
        Me.lHora.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lFecha
        '
        Me.lFecha.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFecha.ForeColor = System.Drawing.Color.White
        Me.lFecha.Location = New System.Drawing.Point(574, 91)
        Me.lFecha.Name = "lFecha"
        Me.lFecha.Size = New System.Drawing.Size(266, 52)
        Me.lFecha.TabIndex = 275
        Me.lFecha.Text = "miércoles, 00 septiembre 0000"
        Me.lFecha.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lVendedor
        '
        Me.lVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lVendedor.ForeColor = System.Drawing.Color.White
        Me.lVendedor.Location = New System.Drawing.Point(578, 297)
        Me.lVendedor.Name = "lVendedor"
        Me.lVendedor.Size = New System.Drawing.Size(266, 34)
        Me.lVendedor.TabIndex = 276
        Me.lVendedor.Text = "seleccione vendedor"
        Me.lVendedor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10000
        '
        'RegistroIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Maroon
        Me.ClientSize = New System.Drawing.Size(879, 666)
        Me.Controls.Add(Me.lVendedor)
        Me.Controls.Add(Me.btnEntrada)
        Me.Controls.Add(Me.lFecha)
        Me.Controls.Add(Me.lHora)
        Me.Controls.Add(Me.btnSalida)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistroIO"
        Me.Text = "Registro entrada / salida"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Private WithEvents Código As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnEntrada As CButtonLib.CButton
    Friend WithEvents btnSalida As CButtonLib.CButton
    Friend WithEvents lHora As System.Windows.Forms.Label
    Friend WithEvents lFecha As System.Windows.Forms.Label
    Friend WithEvents lVendedor As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
