<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TicketsCancelados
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
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TicketsCancelados))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblnBarras = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblnTicket = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Barras = New System.Windows.Forms.ColumnHeader
        Me.Ticket = New System.Windows.Forms.ColumnHeader
        Me.Fecha = New System.Windows.Forms.ColumnHeader
        Me.Vendedor = New System.Windows.Forms.ColumnHeader
        Me.Cliente = New System.Windows.Forms.ColumnHeader
        Me.Total = New System.Windows.Forms.ColumnHeader
        Me.Efectivo = New System.Windows.Forms.ColumnHeader
        Me.Tarjeta = New System.Windows.Forms.ColumnHeader
        Me.Vale = New System.Windows.Forms.ColumnHeader
        Me.Paypal = New System.Windows.Forms.ColumnHeader
        Me.TarjetaTienda = New System.Windows.Forms.ColumnHeader
        Me.Devolución = New System.Windows.Forms.ColumnHeader
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.Linea = New System.Windows.Forms.ColumnHeader
        Me.cBarras = New System.Windows.Forms.ColumnHeader
        Me.Descripcion = New System.Windows.Forms.ColumnHeader
        Me.Cantidad = New System.Windows.Forms.ColumnHeader
        Me.Precio = New System.Windows.Forms.ColumnHeader
        Me.PVP = New System.Windows.Forms.ColumnHeader
        Me.btnVer = New CButtonLib.CButton
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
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
        Me.lblnTicket.ForeColor = System.Drawing.Color.Black
        Me.lblnTicket.Location = New System.Drawing.Point(567, 10)
        Me.lblnTicket.Name = "lblnTicket"
        Me.lblnTicket.Size = New System.Drawing.Size(129, 20)
        Me.lblnTicket.TabIndex = 233
        Me.lblnTicket.Text = "Seleccione ticket"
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Barras, Me.Ticket, Me.Fecha, Me.Vendedor, Me.Cliente, Me.Total, Me.Efectivo, Me.Tarjeta, Me.Vale, Me.Paypal, Me.TarjetaTienda, Me.Devolución})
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
        'Efectivo
        '
        Me.Efectivo.Text = "Efectivo"
        Me.Efectivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tarjeta
        '
        Me.Tarjeta.Text = "Tarjeta"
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
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.ListView2)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(301, 231)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(653, 360)
        Me.PanelLineas.TabIndex = 278
        Me.PanelLineas.ThemesEnabled = True
        Me.PanelLineas.Visible = False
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
        Me.ListView2.Size = New System.Drawing.Size(631, 332)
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
        'btnVer
        '
        Me.btnVer.BackColor = System.Drawing.Color.Transparent
        Me.btnVer.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.CenterPtTracker = DesignerRectTracker3
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnVer.ColorFillBlend = cBlendItems1
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.FocusPtTracker = DesignerRectTracker4
        Me.btnVer.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVer.ImageIndex = 0
        Me.btnVer.Location = New System.Drawing.Point(2, 559)
        Me.btnVer.Name = "btnVer"
        Me.btnVer.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnVer.SideImage = CType(resources.GetObject("btnVer.SideImage"), System.Drawing.Image)
        Me.btnVer.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVer.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnVer.Size = New System.Drawing.Size(132, 105)
        Me.btnVer.TabIndex = 279
        Me.btnVer.Text = "ver"
        Me.btnVer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVer.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnVer.TextShadow = System.Drawing.Color.Black
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnExcel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(933, 630)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(44, 32)
        Me.btnExcel.TabIndex = 281
        Me.btnExcel.UseVisualStyle = False
        '
        'TicketsCancelados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.PanelLineas)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnVer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TicketsCancelados"
        Me.Text = "Relación de Tickets CANCELADOS"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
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
End Class
