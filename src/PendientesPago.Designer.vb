<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PendientesPago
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
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker7 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker8 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PendientesPago))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblnBarras = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.lblnTicket = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Barras = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Fecha = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Hora = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Cliente = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.idcli = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Vendedor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Pendiente = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Ticket = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Total = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnEntrega = New CButtonLib.CButton()
        Me.btnEliminar = New CButtonLib.CButton()
        Me.btnCliente = New CButtonLib.CButton()
        Me.btnTicket = New CButtonLib.CButton()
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
        Me.lblnTicket.Size = New System.Drawing.Size(204, 20)
        Me.lblnTicket.TabIndex = 233
        Me.lblnTicket.Text = "Seleccione ticket pendiente"
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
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
        Me.cbCampo.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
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
        Me.cbSelector.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbSelector.TabIndex = 159
        Me.cbSelector.Text = "Contenga"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Barras, Me.Fecha, Me._Hora, Me._Cliente, Me.idcli, Me._Vendedor, Me._Pendiente, Me._Ticket, Me._Total})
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
        'Fecha
        '
        Me.Fecha.Text = "Fecha"
        Me.Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Width = 110
        '
        '_Hora
        '
        Me._Hora.Text = "Hora"
        Me._Hora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._Hora.Width = 90
        '
        '_Cliente
        '
        Me._Cliente.Text = "Cliente"
        Me._Cliente.Width = 250
        '
        'idcli
        '
        Me.idcli.Width = 0
        '
        '_Vendedor
        '
        Me._Vendedor.Text = "Vendedor"
        Me._Vendedor.Width = 250
        '
        '_Pendiente
        '
        Me._Pendiente.Text = "Pendiente"
        Me._Pendiente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Pendiente.Width = 90
        '
        '_Ticket
        '
        Me._Ticket.Text = "Ticket"
        Me._Ticket.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Ticket.Width = 75
        '
        '_Total
        '
        Me._Total.Text = "Total ticket"
        Me._Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Total.Width = 90
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(933, 630)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'btnEntrega
        '
        Me.btnEntrega.BackColor = System.Drawing.Color.Transparent
        Me.btnEntrega.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEntrega.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.Red}
        cBlendItems1.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnEntrega.ColorFillBlend = cBlendItems1
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEntrega.FocusPtTracker = DesignerRectTracker2
        Me.btnEntrega.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntrega.ImageIndex = 0
        Me.btnEntrega.Location = New System.Drawing.Point(697, 557)
        Me.btnEntrega.Name = "btnEntrega"
        Me.btnEntrega.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnEntrega.SideImage = CType(resources.GetObject("btnEntrega.SideImage"), System.Drawing.Image)
        Me.btnEntrega.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEntrega.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnEntrega.Size = New System.Drawing.Size(112, 105)
        Me.btnEntrega.TabIndex = 282
        Me.btnEntrega.Text = "entrega"
        Me.btnEntrega.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEntrega.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnEntrega.TextShadow = System.Drawing.Color.Black
        '
        'btnEliminar
        '
        Me.btnEliminar.BackColor = System.Drawing.Color.Transparent
        Me.btnEliminar.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEliminar.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnEliminar.ColorFillBlend = cBlendItems2
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnEliminar.FocusPtTracker = DesignerRectTracker4
        Me.btnEliminar.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminar.ImageIndex = 0
        Me.btnEliminar.Location = New System.Drawing.Point(815, 557)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnEliminar.SideImage = CType(resources.GetObject("btnEliminar.SideImage"), System.Drawing.Image)
        Me.btnEliminar.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEliminar.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnEliminar.Size = New System.Drawing.Size(112, 105)
        Me.btnEliminar.TabIndex = 283
        Me.btnEliminar.Text = "eliminar"
        Me.btnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEliminar.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnEliminar.TextShadow = System.Drawing.Color.Black
        '
        'btnCliente
        '
        Me.btnCliente.BackColor = System.Drawing.Color.Transparent
        Me.btnCliente.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnCliente.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.1419753!, 1.0!}
        Me.btnCliente.ColorFillBlend = cBlendItems3
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnCliente.FocusPtTracker = DesignerRectTracker6
        Me.btnCliente.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.btnCliente.ImageIndex = 0
        Me.btnCliente.Location = New System.Drawing.Point(120, 557)
        Me.btnCliente.Name = "btnCliente"
        Me.btnCliente.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnCliente.SideImage = CType(resources.GetObject("btnCliente.SideImage"), System.Drawing.Image)
        Me.btnCliente.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCliente.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnCliente.Size = New System.Drawing.Size(112, 105)
        Me.btnCliente.TabIndex = 285
        Me.btnCliente.Text = "cliente"
        Me.btnCliente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCliente.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnCliente.TextShadow = System.Drawing.Color.Black
        '
        'btnTicket
        '
        Me.btnTicket.BackColor = System.Drawing.Color.Transparent
        Me.btnTicket.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicket.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnTicket.ColorFillBlend = cBlendItems4
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicket.FocusPtTracker = DesignerRectTracker8
        Me.btnTicket.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicket.ImageIndex = 0
        Me.btnTicket.Location = New System.Drawing.Point(2, 557)
        Me.btnTicket.Name = "btnTicket"
        Me.btnTicket.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnTicket.SideImage = CType(resources.GetObject("btnTicket.SideImage"), System.Drawing.Image)
        Me.btnTicket.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTicket.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnTicket.Size = New System.Drawing.Size(112, 105)
        Me.btnTicket.TabIndex = 276
        Me.btnTicket.Text = "ticket"
        Me.btnTicket.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTicket.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnTicket.TextShadow = System.Drawing.Color.Black
        '
        'PendientesPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnTicket)
        Me.Controls.Add(Me.btnEntrega)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnCliente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PendientesPago"
        Me.Text = "Pendientes de pago"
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
    Friend WithEvents Fecha As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblnTicket As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblnBarras As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnEntrega As CButtonLib.CButton
    Friend WithEvents btnEliminar As CButtonLib.CButton
    Friend WithEvents btnCliente As CButtonLib.CButton
    Friend WithEvents _Hora As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Cliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents idcli As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Vendedor As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Pendiente As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Ticket As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Total As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnTicket As CButtonLib.CButton
End Class
