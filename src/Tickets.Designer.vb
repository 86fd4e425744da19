<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tickets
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
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker7 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker8 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker9 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker10 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker11 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker12 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker13 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker14 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker15 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker16 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker17 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker18 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tickets))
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
        Me.Vendedor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Cliente = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Total = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Efectivo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Tarjeta = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Vale = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Paypal = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TarjetaTienda = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Devolución = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnTicketRegalo = New CButtonLib.CButton()
        Me.btnTicketNormal = New CButtonLib.CButton()
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.panelModPago = New System.Windows.Forms.Panel()
        Me.btnGuardarCambios = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cPaypal = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cVale = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cTarjeta = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cEfectivo = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Linea = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cBarras = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Descripcion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Cantidad = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Precio = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PVP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnModificar = New CButtonLib.CButton()
        Me.btnVer = New CButtonLib.CButton()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnDevolverProducto = New CButtonLib.CButton()
        Me.btnCancelar = New CButtonLib.CButton()
        Me.btnVerCancelados = New CButtonLib.CButton()
        Me.btnAnyadirCliente = New CButtonLib.CButton()
        Me.btnDevolverTodos = New CButtonLib.CButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cAmex = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.AMEX = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        Me.panelModPago.SuspendLayout()
        CType(Me.cPaypal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cVale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cTarjeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cEfectivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAmex, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnBuscar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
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
        Me.cbCampo.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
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
        Me.cbSelector.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbSelector.TabIndex = 159
        Me.cbSelector.Text = "Contenga"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Barras, Me.Ticket, Me.Fecha, Me.Vendedor, Me.Cliente, Me.Total, Me.Efectivo, Me.Tarjeta, Me.AMEX, Me.Vale, Me.Paypal, Me.TarjetaTienda, Me.Devolución})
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
        'Vendedor
        '
        Me.Vendedor.Text = "Vendedor"
        Me.Vendedor.Width = 100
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
        'Efectivo
        '
        Me.Efectivo.Text = "Efectivo"
        Me.Efectivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tarjeta
        '
        Me.Tarjeta.Text = "VISA/MASTERCARD"
        Me.Tarjeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Vale
        '
        Me.Vale.Text = "Vale"
        Me.Vale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Paypal
        '
        Me.Paypal.Text = "Paypal"
        Me.Paypal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarjetaTienda
        '
        Me.TarjetaTienda.Text = "t. Tienda"
        Me.TarjetaTienda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Devolución
        '
        Me.Devolución.Text = "Devolución"
        Me.Devolución.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'btnTicketRegalo
        '
        Me.btnTicketRegalo.BackColor = System.Drawing.Color.Transparent
        Me.btnTicketRegalo.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicketRegalo.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnTicketRegalo.ColorFillBlend = cBlendItems1
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicketRegalo.FocusPtTracker = DesignerRectTracker2
        Me.btnTicketRegalo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicketRegalo.ImageIndex = 0
        Me.btnTicketRegalo.Location = New System.Drawing.Point(697, 559)
        Me.btnTicketRegalo.Name = "btnTicketRegalo"
        Me.btnTicketRegalo.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnTicketRegalo.SideImage = CType(resources.GetObject("btnTicketRegalo.SideImage"), System.Drawing.Image)
        Me.btnTicketRegalo.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTicketRegalo.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnTicketRegalo.Size = New System.Drawing.Size(112, 105)
        Me.btnTicketRegalo.TabIndex = 277
        Me.btnTicketRegalo.Text = "regalo"
        Me.btnTicketRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTicketRegalo.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnTicketRegalo.TextShadow = System.Drawing.Color.Black
        '
        'btnTicketNormal
        '
        Me.btnTicketNormal.BackColor = System.Drawing.Color.Transparent
        Me.btnTicketNormal.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicketNormal.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnTicketNormal.ColorFillBlend = cBlendItems2
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnTicketNormal.FocusPtTracker = DesignerRectTracker4
        Me.btnTicketNormal.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicketNormal.ImageIndex = 0
        Me.btnTicketNormal.Location = New System.Drawing.Point(815, 559)
        Me.btnTicketNormal.Name = "btnTicketNormal"
        Me.btnTicketNormal.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnTicketNormal.SideImage = CType(resources.GetObject("btnTicketNormal.SideImage"), System.Drawing.Image)
        Me.btnTicketNormal.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTicketNormal.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnTicketNormal.Size = New System.Drawing.Size(112, 105)
        Me.btnTicketNormal.TabIndex = 276
        Me.btnTicketNormal.Text = "ticket"
        Me.btnTicketNormal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTicketNormal.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnTicketNormal.TextShadow = System.Drawing.Color.Black
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.Navy, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.panelModPago)
        Me.PanelLineas.Controls.Add(Me.ListView2)
        Me.PanelLineas.Controls.Add(Me.btnModificar)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(301, 231)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(653, 360)
        Me.PanelLineas.TabIndex = 278
        Me.PanelLineas.ThemesEnabled = True
        Me.PanelLineas.Visible = False
        '
        'panelModPago
        '
        Me.panelModPago.Controls.Add(Me.Label5)
        Me.panelModPago.Controls.Add(Me.cAmex)
        Me.panelModPago.Controls.Add(Me.btnGuardarCambios)
        Me.panelModPago.Controls.Add(Me.Label4)
        Me.panelModPago.Controls.Add(Me.cPaypal)
        Me.panelModPago.Controls.Add(Me.Label3)
        Me.panelModPago.Controls.Add(Me.cVale)
        Me.panelModPago.Controls.Add(Me.Label2)
        Me.panelModPago.Controls.Add(Me.cTarjeta)
        Me.panelModPago.Controls.Add(Me.Label1)
        Me.panelModPago.Controls.Add(Me.cEfectivo)
        Me.panelModPago.Location = New System.Drawing.Point(82, 73)
        Me.panelModPago.Name = "panelModPago"
        Me.panelModPago.Size = New System.Drawing.Size(503, 214)
        Me.panelModPago.TabIndex = 277
        Me.panelModPago.Visible = False
        '
        'btnGuardarCambios
        '
        Me.btnGuardarCambios.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardarCambios.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnGuardarCambios.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGuardarCambios.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnGuardarCambios.Location = New System.Drawing.Point(314, 137)
        Me.btnGuardarCambios.Name = "btnGuardarCambios"
        Me.btnGuardarCambios.Size = New System.Drawing.Size(111, 25)
        Me.btnGuardarCambios.TabIndex = 221
        Me.btnGuardarCambios.Text = "GuardarCambios"
        Me.btnGuardarCambios.UseVisualStyle = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(374, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Paypal"
        '
        'cPaypal
        '
        Me.cPaypal.BackColor = System.Drawing.SystemColors.Control
        Me.cPaypal.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cPaypal.BorderColor = System.Drawing.Color.Navy
        Me.cPaypal.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cPaypal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cPaypal.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cPaypal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPaypal.Location = New System.Drawing.Point(352, 79)
        Me.cPaypal.Name = "cPaypal"
        Me.cPaypal.NullString = ""
        Me.cPaypal.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetForeColor
        Me.cPaypal.Size = New System.Drawing.Size(73, 23)
        Me.cPaypal.TabIndex = 17
        Me.cPaypal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(298, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Vale"
        '
        'cVale
        '
        Me.cVale.BackColor = System.Drawing.SystemColors.Control
        Me.cVale.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cVale.BorderColor = System.Drawing.Color.Navy
        Me.cVale.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cVale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cVale.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cVale.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cVale.Location = New System.Drawing.Point(261, 79)
        Me.cVale.Name = "cVale"
        Me.cVale.NullString = ""
        Me.cVale.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetForeColor
        Me.cVale.Size = New System.Drawing.Size(73, 23)
        Me.cVale.TabIndex = 15
        Me.cVale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(153, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "VISA/MASTERC"
        '
        'cTarjeta
        '
        Me.cTarjeta.BackColor = System.Drawing.SystemColors.Control
        Me.cTarjeta.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cTarjeta.BorderColor = System.Drawing.Color.Navy
        Me.cTarjeta.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cTarjeta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cTarjeta.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cTarjeta.Location = New System.Drawing.Point(169, 79)
        Me.cTarjeta.Name = "cTarjeta"
        Me.cTarjeta.NullString = ""
        Me.cTarjeta.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetForeColor
        Me.cTarjeta.Size = New System.Drawing.Size(73, 23)
        Me.cTarjeta.TabIndex = 13
        Me.cTarjeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(91, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Efectivo"
        '
        'cEfectivo
        '
        Me.cEfectivo.BackColor = System.Drawing.SystemColors.Control
        Me.cEfectivo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cEfectivo.BorderColor = System.Drawing.Color.Navy
        Me.cEfectivo.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cEfectivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cEfectivo.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cEfectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cEfectivo.Location = New System.Drawing.Point(76, 79)
        Me.cEfectivo.Name = "cEfectivo"
        Me.cEfectivo.NullString = ""
        Me.cEfectivo.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetForeColor
        Me.cEfectivo.Size = New System.Drawing.Size(73, 23)
        Me.cEfectivo.TabIndex = 11
        Me.cEfectivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Linea, Me.cBarras, Me.Descripcion, Me.Cantidad, Me.Precio, Me.PVP})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(9, 12)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(631, 307)
        Me.ListView2.TabIndex = 275
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Linea
        '
        Me.Linea.Text = "Linea"
        Me.Linea.Width = 0
        '
        'cBarras
        '
        Me.cBarras.Text = "Cod. Barras"
        Me.cBarras.Width = 110
        '
        'Descripcion
        '
        Me.Descripcion.Text = "Descripción"
        Me.Descripcion.Width = 250
        '
        'Cantidad
        '
        Me.Cantidad.Text = "x"
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cantidad.Width = 50
        '
        'Precio
        '
        Me.Precio.Text = "Precio"
        Me.Precio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio.Width = 100
        '
        'PVP
        '
        Me.PVP.Text = "PVP"
        Me.PVP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PVP.Width = 100
        '
        'btnModificar
        '
        Me.btnModificar.BackColor = System.Drawing.Color.Transparent
        Me.btnModificar.BorderColor = System.Drawing.Color.Silver
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnModificar.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnModificar.ColorFillBlend = cBlendItems3
        Me.btnModificar.FocalPoints.CenterPtX = 0.7142857!
        Me.btnModificar.FocalPoints.CenterPtY = 0.5365854!
        Me.btnModificar.FocalPoints.FocusPtX = 0!
        Me.btnModificar.FocalPoints.FocusPtY = 0!
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnModificar.FocusPtTracker = DesignerRectTracker6
        Me.btnModificar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModificar.ForeColor = System.Drawing.Color.DimGray
        Me.btnModificar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnModificar.ImageIndex = 0
        Me.btnModificar.Location = New System.Drawing.Point(523, 318)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Padding = New System.Windows.Forms.Padding(26, 6, 10, 6)
        Me.btnModificar.SideImage = CType(resources.GetObject("btnModificar.SideImage"), System.Drawing.Image)
        Me.btnModificar.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnModificar.Size = New System.Drawing.Size(127, 41)
        Me.btnModificar.TabIndex = 276
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.TextShadow = System.Drawing.Color.LightGray
        Me.btnModificar.TextShadowShow = False
        Me.btnModificar.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnVer
        '
        Me.btnVer.BackColor = System.Drawing.Color.Transparent
        Me.btnVer.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnVer.ColorFillBlend = cBlendItems4
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.FocusPtTracker = DesignerRectTracker8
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
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(933, 630)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'btnDevolverProducto
        '
        Me.btnDevolverProducto.BackColor = System.Drawing.Color.Transparent
        Me.btnDevolverProducto.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolverProducto.CenterPtTracker = DesignerRectTracker9
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.Red}
        cBlendItems5.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnDevolverProducto.ColorFillBlend = cBlendItems5
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolverProducto.FocusPtTracker = DesignerRectTracker10
        Me.btnDevolverProducto.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolverProducto.ImageIndex = 0
        Me.btnDevolverProducto.Location = New System.Drawing.Point(598, 559)
        Me.btnDevolverProducto.Name = "btnDevolverProducto"
        Me.btnDevolverProducto.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnDevolverProducto.SideImage = CType(resources.GetObject("btnDevolverProducto.SideImage"), System.Drawing.Image)
        Me.btnDevolverProducto.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDevolverProducto.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnDevolverProducto.Size = New System.Drawing.Size(93, 103)
        Me.btnDevolverProducto.TabIndex = 282
        Me.btnDevolverProducto.Text = "devolver producto"
        Me.btnDevolverProducto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDevolverProducto.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnDevolverProducto.TextShadow = System.Drawing.Color.Black
        Me.btnDevolverProducto.Visible = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelar.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnCancelar.CenterPtTracker = DesignerRectTracker11
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnCancelar.ColorFillBlend = cBlendItems6
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnCancelar.FocusPtTracker = DesignerRectTracker12
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ImageIndex = 0
        Me.btnCancelar.Location = New System.Drawing.Point(130, 559)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnCancelar.SideImage = CType(resources.GetObject("btnCancelar.SideImage"), System.Drawing.Image)
        Me.btnCancelar.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancelar.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btnCancelar.Size = New System.Drawing.Size(112, 105)
        Me.btnCancelar.TabIndex = 283
        Me.btnCancelar.Text = "cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancelar.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnCancelar.TextShadow = System.Drawing.Color.Black
        '
        'btnVerCancelados
        '
        Me.btnVerCancelados.BackColor = System.Drawing.Color.Transparent
        Me.btnVerCancelados.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVerCancelados.CenterPtTracker = DesignerRectTracker13
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 0.2191358!, 1.0!}
        Me.btnVerCancelados.ColorFillBlend = cBlendItems7
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVerCancelados.FocusPtTracker = DesignerRectTracker14
        Me.btnVerCancelados.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.btnVerCancelados.ImageIndex = 0
        Me.btnVerCancelados.Location = New System.Drawing.Point(248, 557)
        Me.btnVerCancelados.Name = "btnVerCancelados"
        Me.btnVerCancelados.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnVerCancelados.SideImage = CType(resources.GetObject("btnVerCancelados.SideImage"), System.Drawing.Image)
        Me.btnVerCancelados.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVerCancelados.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnVerCancelados.Size = New System.Drawing.Size(112, 105)
        Me.btnVerCancelados.TabIndex = 284
        Me.btnVerCancelados.Text = "ver"
        Me.btnVerCancelados.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVerCancelados.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnVerCancelados.TextShadow = System.Drawing.Color.Black
        '
        'btnAnyadirCliente
        '
        Me.btnAnyadirCliente.BackColor = System.Drawing.Color.Transparent
        Me.btnAnyadirCliente.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAnyadirCliente.CenterPtTracker = DesignerRectTracker15
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 0.1419753!, 1.0!}
        Me.btnAnyadirCliente.ColorFillBlend = cBlendItems8
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAnyadirCliente.FocusPtTracker = DesignerRectTracker16
        Me.btnAnyadirCliente.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.btnAnyadirCliente.ImageIndex = 0
        Me.btnAnyadirCliente.Location = New System.Drawing.Point(374, 559)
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
        'btnDevolverTodos
        '
        Me.btnDevolverTodos.BackColor = System.Drawing.Color.Transparent
        Me.btnDevolverTodos.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker17.IsActive = False
        DesignerRectTracker17.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker17.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolverTodos.CenterPtTracker = DesignerRectTracker17
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.Red}
        cBlendItems9.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnDevolverTodos.ColorFillBlend = cBlendItems9
        DesignerRectTracker18.IsActive = False
        DesignerRectTracker18.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker18.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnDevolverTodos.FocusPtTracker = DesignerRectTracker18
        Me.btnDevolverTodos.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDevolverTodos.ImageIndex = 0
        Me.btnDevolverTodos.Location = New System.Drawing.Point(499, 559)
        Me.btnDevolverTodos.Name = "btnDevolverTodos"
        Me.btnDevolverTodos.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnDevolverTodos.SideImage = CType(resources.GetObject("btnDevolverTodos.SideImage"), System.Drawing.Image)
        Me.btnDevolverTodos.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDevolverTodos.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnDevolverTodos.Size = New System.Drawing.Size(93, 103)
        Me.btnDevolverTodos.TabIndex = 286
        Me.btnDevolverTodos.Text = "devolver todos"
        Me.btnDevolverTodos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDevolverTodos.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnDevolverTodos.TextShadow = System.Drawing.Color.Black
        Me.btnDevolverTodos.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(189, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 17)
        Me.Label5.TabIndex = 223
        Me.Label5.Text = "AMEX"
        '
        'cAmex
        '
        Me.cAmex.BackColor = System.Drawing.SystemColors.Control
        Me.cAmex.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cAmex.BorderColor = System.Drawing.Color.Navy
        Me.cAmex.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cAmex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cAmex.DecimalValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.cAmex.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cAmex.Location = New System.Drawing.Point(169, 139)
        Me.cAmex.Name = "cAmex"
        Me.cAmex.NullString = ""
        Me.cAmex.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.ResetForeColor
        Me.cAmex.Size = New System.Drawing.Size(73, 23)
        Me.cAmex.TabIndex = 222
        Me.cAmex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AMEX
        '
        Me.AMEX.Text = "AMEX"
        Me.AMEX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tickets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.PanelLineas)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnTicketRegalo)
        Me.Controls.Add(Me.btnTicketNormal)
        Me.Controls.Add(Me.btnDevolverProducto)
        Me.Controls.Add(Me.btnAnyadirCliente)
        Me.Controls.Add(Me.btnDevolverTodos)
        Me.Controls.Add(Me.btnVer)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnVerCancelados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tickets"
        Me.Text = "Relación de Tickets"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.panelModPago.ResumeLayout(False)
        Me.panelModPago.PerformLayout()
        CType(Me.cPaypal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cVale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cTarjeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cEfectivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAmex, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents Vendedor As System.Windows.Forms.ColumnHeader
    Friend WithEvents Cliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents Total As System.Windows.Forms.ColumnHeader
    Friend WithEvents Efectivo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Tarjeta As System.Windows.Forms.ColumnHeader
    Friend WithEvents Vale As System.Windows.Forms.ColumnHeader
    Friend WithEvents Paypal As System.Windows.Forms.ColumnHeader
    Friend WithEvents TarjetaTienda As System.Windows.Forms.ColumnHeader
    Friend WithEvents Devolución As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnTicketRegalo As CButtonLib.CButton
    Friend WithEvents btnTicketNormal As CButtonLib.CButton
    Friend WithEvents lblnTicket As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblnBarras As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Linea As System.Windows.Forms.ColumnHeader
    Friend WithEvents cBarras As System.Windows.Forms.ColumnHeader
    Friend WithEvents Descripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents Cantidad As System.Windows.Forms.ColumnHeader
    Friend WithEvents Precio As System.Windows.Forms.ColumnHeader
    Friend WithEvents PVP As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVer As CButtonLib.CButton
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnDevolverProducto As CButtonLib.CButton
    Friend WithEvents btnCancelar As CButtonLib.CButton
    Friend WithEvents btnVerCancelados As CButtonLib.CButton
    Friend WithEvents btnAnyadirCliente As CButtonLib.CButton
    Friend WithEvents lblCodCli As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnModificar As CButtonLib.CButton
    Friend WithEvents panelModPago As System.Windows.Forms.Panel
    Friend WithEvents btnGuardarCambios As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cPaypal As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cVale As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cTarjeta As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cEfectivo As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents btnDevolverTodos As CButtonLib.CButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cAmex As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents AMEX As System.Windows.Forms.ColumnHeader
End Class
