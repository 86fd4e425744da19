<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TarjetasRegalo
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
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TarjetasRegalo))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._cod = New System.Windows.Forms.ColumnHeader()
        Me._fecha_creacion = New System.Windows.Forms.ColumnHeader()
        Me._valor = New System.Windows.Forms.ColumnHeader()
        Me._importe = New System.Windows.Forms.ColumnHeader()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnBorrar = New CButtonLib.CButton()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnNueva = New CButtonLib.CButton()
        Me.btnUsar = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.TextBoxExt_00)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 49)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBuscar.Location = New System.Drawing.Point(475, 13)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(130, 27)
        Me.btnBuscar.TabIndex = 220
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.UseVisualStyle = True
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(5, 20)
        Me.TextBoxExt_00.MaxLength = 50
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(464, 20)
        Me.TextBoxExt_00.TabIndex = 161
        Me.TextBoxExt_00.Text = "Introduzca código de la tarjeta"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._cod, Me._fecha_creacion, Me._valor, Me._importe})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(2, 57)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(611, 534)
        Me.ListView1.TabIndex = 274
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_cod
        '
        Me._cod.Text = "Código"
        Me._cod.Width = 120
        '
        '_fecha_creacion
        '
        Me._fecha_creacion.Text = "Fecha creación"
        Me._fecha_creacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._fecha_creacion.Width = 200
        '
        '_valor
        '
        Me._valor.Text = "Valor"
        Me._valor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._valor.Width = 132
        '
        '_importe
        '
        Me._importe.Text = "Importe inicial"
        Me._importe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._importe.Width = 132
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'btnBorrar
        '
        Me.btnBorrar.BackColor = System.Drawing.Color.Transparent
        Me.btnBorrar.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        Dim tmpRectangleF6 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker1.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF6 = Nothing
        Else
            tmpRectangleF6 = CType((resources.GetObject("DesignerRectTracker1.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker1.TrackerRectangle = tmpRectangleF6
        Me.btnBorrar.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.5018451!, 1.0!}
        Me.btnBorrar.ColorFillBlend = cBlendItems1
        DesignerRectTracker2.IsActive = False
        Dim tmpRectangleF7 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker2.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF7 = Nothing
        Else
            tmpRectangleF7 = CType((resources.GetObject("DesignerRectTracker2.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker2.TrackerRectangle = tmpRectangleF7
        Me.btnBorrar.FocusPtTracker = DesignerRectTracker2
        Me.btnBorrar.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ImageIndex = 0
        Me.btnBorrar.Location = New System.Drawing.Point(140, 556)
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
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(551, 629)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'btnNueva
        '
        Me.btnNueva.BackColor = System.Drawing.Color.Transparent
        Me.btnNueva.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        Dim tmpRectangleF8 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker3.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF8 = Nothing
        Else
            tmpRectangleF8 = CType((resources.GetObject("DesignerRectTracker3.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker3.TrackerRectangle = tmpRectangleF8
        Me.btnNueva.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.5018451!, 1.0!}
        Me.btnNueva.ColorFillBlend = cBlendItems2
        DesignerRectTracker4.IsActive = False
        Dim tmpRectangleF9 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker4.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF9 = Nothing
        Else
            tmpRectangleF9 = CType((resources.GetObject("DesignerRectTracker4.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker4.TrackerRectangle = tmpRectangleF9
        Me.btnNueva.FocusPtTracker = DesignerRectTracker4
        Me.btnNueva.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNueva.ImageIndex = 0
        Me.btnNueva.Location = New System.Drawing.Point(2, 556)
        Me.btnNueva.Name = "btnNueva"
        Me.btnNueva.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnNueva.SideImage = CType(resources.GetObject("btnNueva.SideImage"), System.Drawing.Image)
        Me.btnNueva.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNueva.SideImageSize = New System.Drawing.Size(90, 58)
        Me.btnNueva.Size = New System.Drawing.Size(132, 105)
        Me.btnNueva.TabIndex = 282
        Me.btnNueva.Text = "nueva"
        Me.btnNueva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNueva.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnNueva.TextShadow = System.Drawing.Color.Black
        '
        'btnUsar
        '
        Me.btnUsar.BackColor = System.Drawing.Color.Transparent
        Me.btnUsar.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker5.IsActive = False
        Dim tmpRectangleF10 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker5.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF10 = Nothing
        Else
            tmpRectangleF10 = CType((resources.GetObject("DesignerRectTracker5.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker5.TrackerRectangle = tmpRectangleF10
        Me.btnUsar.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.5018451!, 1.0!}
        Me.btnUsar.ColorFillBlend = cBlendItems3
        DesignerRectTracker6.IsActive = False
        Dim tmpRectangleF11 As System.Drawing.RectangleF
        If ((CObj(resources.GetObject("DesignerRectTracker6.TrackerRectangle"))) Is Nothing) Then
            tmpRectangleF11 = Nothing
        Else
            tmpRectangleF11 = CType((resources.GetObject("DesignerRectTracker6.TrackerRectangle")), System.Drawing.RectangleF)
        End If
        DesignerRectTracker6.TrackerRectangle = tmpRectangleF11
        Me.btnUsar.FocusPtTracker = DesignerRectTracker6
        Me.btnUsar.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsar.ImageIndex = 0
        Me.btnUsar.Location = New System.Drawing.Point(413, 556)
        Me.btnUsar.Name = "btnUsar"
        Me.btnUsar.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnUsar.SideImage = CType(resources.GetObject("btnUsar.SideImage"), System.Drawing.Image)
        Me.btnUsar.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUsar.SideImageSize = New System.Drawing.Size(50, 35)
        Me.btnUsar.Size = New System.Drawing.Size(132, 105)
        Me.btnUsar.TabIndex = 283
        Me.btnUsar.Text = "usar"
        Me.btnUsar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUsar.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnUsar.TextShadow = System.Drawing.Color.Black
        '
        'TarjetasRegalo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 661)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnNueva)
        Me.Controls.Add(Me.btnUsar)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TarjetasRegalo"
        Me.Text = "Tarjetas Regalo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuscar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnBorrar As CButtonLib.CButton
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnNueva As CButtonLib.CButton
    Friend WithEvents _cod As System.Windows.Forms.ColumnHeader
    Friend WithEvents _fecha_creacion As System.Windows.Forms.ColumnHeader
    Friend WithEvents _valor As System.Windows.Forms.ColumnHeader
    Friend WithEvents _importe As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnUsar As CButtonLib.CButton
End Class
