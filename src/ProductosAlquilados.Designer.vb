<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductosAlquilados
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
        Dim CenterPtTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductosAlquilados))
        Dim CenterPtTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CenterPtTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim FocusPtTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CenterPtTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim FocusPtTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim ColorFillBlend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim FocusPtTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim ColorFillBlend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim FocusPtTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CenterPtTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim ColorFillBlend3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim ColorFillBlend4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim ColorFillBlend5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim FocusPtTracker9 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCodCli = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.lblnBarras = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.lblnTicket = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Barras = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ticket = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Fecha = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._hora = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._dev = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._exceso = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._descrip = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._cli = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._barrasprod = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnVer = New CButtonLib.CButton()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnDevolver = New CButtonLib.CButton()
        Me.btnActualizar = New CButtonLib.CButton()
        Me.btnAnyadirCliente = New CButtonLib.CButton()
        Me.btnRecargo = New CButtonLib.CButton()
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
        Me.GroupBox1.Controls.Add(Me.lblCodCli)
        Me.GroupBox1.Controls.Add(Me.lblnBarras)
        Me.GroupBox1.Controls.Add(Me.lblnTicket)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.TextBoxExt_00)
        Me.GroupBox1.Controls.Add(Me.cbCampo)
        Me.GroupBox1.Controls.Add(Me.cbSelector)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(981, 65)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        '
        'lblCodCli
        '
        Me.lblCodCli.BackColor = System.Drawing.Color.Transparent
        Me.lblCodCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodCli.ForeColor = System.Drawing.Color.Navy
        Me.lblCodCli.Location = New System.Drawing.Point(912, 5)
        Me.lblCodCli.Name = "lblCodCli"
        Me.lblCodCli.Size = New System.Drawing.Size(13, 20)
        Me.lblCodCli.TabIndex = 235
        Me.lblCodCli.Text = "."
        Me.lblCodCli.Visible = False
        '
        'lblnBarras
        '
        Me.lblnBarras.BackColor = System.Drawing.Color.Transparent
        Me.lblnBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnBarras.ForeColor = System.Drawing.Color.Navy
        Me.lblnBarras.Location = New System.Drawing.Point(792, 7)
        Me.lblnBarras.Name = "lblnBarras"
        Me.lblnBarras.Size = New System.Drawing.Size(13, 20)
        Me.lblnBarras.TabIndex = 234
        Me.lblnBarras.Text = "."
        Me.lblnBarras.Visible = False
        '
        'lblnTicket
        '
        Me.lblnTicket.BackColor = System.Drawing.Color.Transparent
        Me.lblnTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnTicket.ForeColor = System.Drawing.Color.Navy
        Me.lblnTicket.Location = New System.Drawing.Point(567, 10)
        Me.lblnTicket.Name = "lblnTicket"
        Me.lblnTicket.Size = New System.Drawing.Size(129, 20)
        Me.lblnTicket.TabIndex = 233
        Me.lblnTicket.Text = "Seleccione ticket"
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBuscar.Location = New System.Drawing.Point(845, 28)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(130, 29)
        Me.btnBuscar.TabIndex = 220
        Me.btnBuscar.Text = "Procesar"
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
        Me.TextBoxExt_00.Location = New System.Drawing.Point(5, 37)
        Me.TextBoxExt_00.MaxLength = 50
        Me.TextBoxExt_00.MinimumSize = New System.Drawing.Size(14, 10)
        Me.TextBoxExt_00.Name = "TextBoxExt_00"
        Me.TextBoxExt_00.Size = New System.Drawing.Size(834, 20)
        Me.TextBoxExt_00.TabIndex = 161
        Me.TextBoxExt_00.Text = "Introduzca el dato a buscar"
        '
        'cbCampo
        '
        Me.cbCampo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCampo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCampo.Location = New System.Drawing.Point(258, 10)
        Me.cbCampo.Name = "cbCampo"
        Me.cbCampo.Size = New System.Drawing.Size(226, 21)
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
        Me.cbSelector.Size = New System.Drawing.Size(226, 21)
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Barras, Me.Ticket, Me.Fecha, Me._hora, Me._dev, Me._exceso, Me._descrip, Me._cli, Me._barrasprod})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(2, 73)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(981, 518)
        Me.ListView1.TabIndex = 274
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Barras
        '
        Me.Barras.Text = "Barras"
        Me.Barras.Width = 0
        '
        'Ticket
        '
        Me.Ticket.Text = "Ticket"
        '
        'Fecha
        '
        Me.Fecha.Text = "Fecha"
        Me.Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Width = 135
        '
        '_hora
        '
        Me._hora.Text = "Hora"
        Me._hora.Width = 80
        '
        '_dev
        '
        Me._dev.Text = "Devolución"
        Me._dev.Width = 80
        '
        '_exceso
        '
        Me._exceso.Text = "Exceso"
        Me._exceso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._exceso.Width = 80
        '
        '_descrip
        '
        Me._descrip.Text = "Producto"
        Me._descrip.Width = 260
        '
        '_cli
        '
        Me._cli.Text = "Cliente"
        Me._cli.Width = 260
        '
        '_barrasprod
        '
        Me._barrasprod.Width = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'btnVer
        '
        Me.btnVer.BackColor = System.Drawing.Color.Transparent
        Me.btnVer.BorderColor = System.Drawing.Color.LightSteelBlue
        CenterPtTracker1.IsActive = False
        CenterPtTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.CenterPtTracker = CenterPtTracker1
        ColorFillBlend1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        ColorFillBlend1.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnVer.ColorFillBlend = ColorFillBlend1
        FocusPtTracker1.IsActive = False
        FocusPtTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.FocusPtTracker = FocusPtTracker1
        Me.btnVer.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVer.ImageIndex = 0
        Me.btnVer.Location = New System.Drawing.Point(2, 559)
        Me.btnVer.Name = "btnVer"
        Me.btnVer.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnVer.SideImage = CType(resources.GetObject("btnVer.SideImage"), System.Drawing.Image)
        Me.btnVer.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVer.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnVer.Size = New System.Drawing.Size(112, 105)
        Me.btnVer.TabIndex = 279
        Me.btnVer.Text = "detalle"
        Me.btnVer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVer.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnVer.TextShadow = System.Drawing.Color.Black
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(933, 630)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'btnDevolver
        '
        Me.btnDevolver.BackColor = System.Drawing.Color.Transparent
        Me.btnDevolver.BorderColor = System.Drawing.Color.LightSteelBlue
        CenterPtTracker2.IsActive = False
        CenterPtTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolver.CenterPtTracker = CenterPtTracker2
        ColorFillBlend2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(179, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        ColorFillBlend2.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnDevolver.ColorFillBlend = ColorFillBlend2
        FocusPtTracker6.IsActive = False
        FocusPtTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolver.FocusPtTracker = FocusPtTracker6
        Me.btnDevolver.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolver.ImageIndex = 0
        Me.btnDevolver.Location = New System.Drawing.Point(238, 559)
        Me.btnDevolver.Name = "btnDevolver"
        Me.btnDevolver.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnDevolver.SideImage = CType(resources.GetObject("btnDevolver.SideImage"), System.Drawing.Image)
        Me.btnDevolver.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDevolver.SideImageSize = New System.Drawing.Size(50, 50)
        Me.btnDevolver.Size = New System.Drawing.Size(112, 105)
        Me.btnDevolver.TabIndex = 283
        Me.btnDevolver.Text = "devolver"
        Me.btnDevolver.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDevolver.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnDevolver.TextShadow = System.Drawing.Color.Black
        '
        'btnActualizar
        '
        Me.btnActualizar.BackColor = System.Drawing.Color.Transparent
        Me.btnActualizar.BorderColor = System.Drawing.Color.LightSteelBlue
        CenterPtTracker3.IsActive = False
        CenterPtTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnActualizar.CenterPtTracker = CenterPtTracker3
        ColorFillBlend3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))}
        ColorFillBlend3.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnActualizar.ColorFillBlend = ColorFillBlend3
        FocusPtTracker3.IsActive = False
        FocusPtTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnActualizar.FocusPtTracker = FocusPtTracker3
        Me.btnActualizar.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnActualizar.ImageIndex = 0
        Me.btnActualizar.Location = New System.Drawing.Point(815, 557)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnActualizar.SideImage = CType(resources.GetObject("btnActualizar.SideImage"), System.Drawing.Image)
        Me.btnActualizar.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnActualizar.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnActualizar.Size = New System.Drawing.Size(112, 105)
        Me.btnActualizar.TabIndex = 284
        Me.btnActualizar.Text = "actualizar"
        Me.btnActualizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnActualizar.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnActualizar.TextShadow = System.Drawing.Color.Black
        '
        'btnAnyadirCliente
        '
        Me.btnAnyadirCliente.BackColor = System.Drawing.Color.Transparent
        Me.btnAnyadirCliente.BorderColor = System.Drawing.Color.LightSteelBlue
        CenterPtTracker4.IsActive = False
        CenterPtTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAnyadirCliente.CenterPtTracker = CenterPtTracker4
        ColorFillBlend4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        ColorFillBlend4.iPoint = New Single() {0.0!, 0.1419753!, 1.0!}
        Me.btnAnyadirCliente.ColorFillBlend = ColorFillBlend4
        FocusPtTracker4.IsActive = False
        FocusPtTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAnyadirCliente.FocusPtTracker = FocusPtTracker4
        Me.btnAnyadirCliente.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.btnAnyadirCliente.ImageIndex = 0
        Me.btnAnyadirCliente.Location = New System.Drawing.Point(120, 557)
        Me.btnAnyadirCliente.Name = "btnAnyadirCliente"
        Me.btnAnyadirCliente.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnAnyadirCliente.SideImage = CType(resources.GetObject("btnAnyadirCliente.SideImage"), System.Drawing.Image)
        Me.btnAnyadirCliente.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAnyadirCliente.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnAnyadirCliente.Size = New System.Drawing.Size(112, 105)
        Me.btnAnyadirCliente.TabIndex = 285
        Me.btnAnyadirCliente.Text = "cliente"
        Me.btnAnyadirCliente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnyadirCliente.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnAnyadirCliente.TextShadow = System.Drawing.Color.Black
        '
        'btnRecargo
        '
        Me.btnRecargo.BackColor = System.Drawing.Color.Transparent
        Me.btnRecargo.BorderColor = System.Drawing.Color.LightSteelBlue
        CenterPtTracker5.IsActive = False
        CenterPtTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnRecargo.CenterPtTracker = CenterPtTracker5
        ColorFillBlend5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        ColorFillBlend5.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnRecargo.ColorFillBlend = ColorFillBlend5
        FocusPtTracker9.IsActive = False
        FocusPtTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnRecargo.FocusPtTracker = FocusPtTracker9
        Me.btnRecargo.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnRecargo.ImageIndex = 0
        Me.btnRecargo.Location = New System.Drawing.Point(697, 557)
        Me.btnRecargo.Name = "btnRecargo"
        Me.btnRecargo.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnRecargo.SideImage = CType(resources.GetObject("btnRecargo.SideImage"), System.Drawing.Image)
        Me.btnRecargo.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRecargo.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnRecargo.Size = New System.Drawing.Size(112, 105)
        Me.btnRecargo.TabIndex = 286
        Me.btnRecargo.Text = "recargo"
        Me.btnRecargo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRecargo.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnRecargo.TextShadow = System.Drawing.Color.Black
        '
        'ProductosAlquilados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnRecargo)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnVer)
        Me.Controls.Add(Me.btnDevolver)
        Me.Controls.Add(Me.btnActualizar)
        Me.Controls.Add(Me.btnAnyadirCliente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductosAlquilados"
        Me.Text = "Productos alquilados"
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
    Friend WithEvents Ticket As System.Windows.Forms.ColumnHeader
    Friend WithEvents Fecha As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblnTicket As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblnBarras As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnVer As CButtonLib.CButton
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnDevolver As CButtonLib.CButton
    Friend WithEvents btnActualizar As CButtonLib.CButton
    Friend WithEvents btnAnyadirCliente As CButtonLib.CButton
    Friend WithEvents lblCodCli As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents _hora As System.Windows.Forms.ColumnHeader
    Friend WithEvents _dev As System.Windows.Forms.ColumnHeader
    Friend WithEvents _descrip As System.Windows.Forms.ColumnHeader
    Friend WithEvents _cli As System.Windows.Forms.ColumnHeader
    Friend WithEvents _exceso As System.Windows.Forms.ColumnHeader
    Friend WithEvents _barrasprod As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRecargo As CButtonLib.CButton
End Class
