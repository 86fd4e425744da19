<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pedidos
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
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim CBlend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pedidos))
        Dim CBlend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim CBlend3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCodCli = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblnPedido = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.btnBuscar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.TextBoxExt_00 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.cbCampo = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.cbSelector = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.id_order = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.n_cliente = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Fecha = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.i_total = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.e_estado = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.lblTransportista = New System.Windows.Forms.Label
        Me.txtFormaPago = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.txtEnvio = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.lblClienteMail = New System.Windows.Forms.Label
        Me.ckPagado = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.ckEnviado = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.ckEntregado = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.lblEstado = New System.Windows.Forms.Label
        Me.txtMsgRegalo = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.ckEsRegalo = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.barras = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.n_nombre = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.a_attrib = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.q_cant = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.p_precio = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnVer = New CButtonLib.CButton
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnAVentas = New CButtonLib.CButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.fHasta = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.fDesde = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtFormaPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnvio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPagado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckEnviado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckEntregado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMsgRegalo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckEsRegalo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.lblCodCli)
        Me.GroupBox1.Controls.Add(Me.lblnPedido)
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
        'lblnPedido
        '
        Me.lblnPedido.BackColor = System.Drawing.Color.Transparent
        Me.lblnPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnPedido.ForeColor = System.Drawing.Color.Navy
        Me.lblnPedido.Location = New System.Drawing.Point(567, 10)
        Me.lblnPedido.Name = "lblnPedido"
        Me.lblnPedido.Size = New System.Drawing.Size(139, 20)
        Me.lblnPedido.TabIndex = 233
        Me.lblnPedido.Text = "Seleccione pedido"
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
        Me.cbCampo.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbCampo.TabIndex = 160
        '
        'cbSelector
        '
        Me.cbSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbSelector.Items.AddRange(New Object() {"Contenga", "Empiece"})
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Contenga"))
        Me.cbSelector.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.cbSelector, "Empiece"))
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.id_order, Me.n_cliente, Me.Fecha, Me.i_total, Me.e_estado})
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
        'id_order
        '
        Me.id_order.Text = "Pedido"
        Me.id_order.Width = 100
        '
        'n_cliente
        '
        Me.n_cliente.Text = "Cliente"
        Me.n_cliente.Width = 300
        '
        'Fecha
        '
        Me.Fecha.Text = "Fecha"
        Me.Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Width = 125
        '
        'i_total
        '
        Me.i_total.Text = "Total"
        Me.i_total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.i_total.Width = 100
        '
        'e_estado
        '
        Me.e_estado.Text = "Estado"
        Me.e_estado.Width = 320
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.HotPink, System.Drawing.Color.LimeGreen)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.lblTransportista)
        Me.PanelLineas.Controls.Add(Me.txtFormaPago)
        Me.PanelLineas.Controls.Add(Me.txtEnvio)
        Me.PanelLineas.Controls.Add(Me.lblClienteMail)
        Me.PanelLineas.Controls.Add(Me.ckPagado)
        Me.PanelLineas.Controls.Add(Me.ckEnviado)
        Me.PanelLineas.Controls.Add(Me.ckEntregado)
        Me.PanelLineas.Controls.Add(Me.lblEstado)
        Me.PanelLineas.Controls.Add(Me.txtMsgRegalo)
        Me.PanelLineas.Controls.Add(Me.ckEsRegalo)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.Controls.Add(Me.Label11)
        Me.PanelLineas.Controls.Add(Me.ListView2)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(12, 94)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(942, 497)
        Me.PanelLineas.TabIndex = 278
        Me.PanelLineas.ThemesEnabled = True
        Me.PanelLineas.Visible = False
        '
        'lblTransportista
        '
        Me.lblTransportista.AutoSize = True
        Me.lblTransportista.BackColor = System.Drawing.Color.Transparent
        Me.lblTransportista.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransportista.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransportista.Location = New System.Drawing.Point(20, 128)
        Me.lblTransportista.Name = "lblTransportista"
        Me.lblTransportista.Size = New System.Drawing.Size(79, 13)
        Me.lblTransportista.TabIndex = 287
        Me.lblTransportista.Text = "transportista"
        '
        'txtFormaPago
        '
        Me.txtFormaPago.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormaPago.BackColor = System.Drawing.SystemColors.Control
        Me.txtFormaPago.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtFormaPago.BorderColor = System.Drawing.Color.Navy
        Me.txtFormaPago.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtFormaPago.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormaPago.ForeColor = System.Drawing.Color.Navy
        Me.txtFormaPago.Location = New System.Drawing.Point(368, 72)
        Me.txtFormaPago.MaxLength = 50
        Me.txtFormaPago.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.ReadOnly = True
        Me.txtFormaPago.Size = New System.Drawing.Size(234, 20)
        Me.txtFormaPago.TabIndex = 278
        '
        'txtEnvio
        '
        Me.txtEnvio.BackColor = System.Drawing.SystemColors.Control
        Me.txtEnvio.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtEnvio.BorderColor = System.Drawing.Color.Navy
        Me.txtEnvio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEnvio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnvio.ForeColor = System.Drawing.Color.Navy
        Me.txtEnvio.Location = New System.Drawing.Point(628, 72)
        Me.txtEnvio.MaxLength = 250
        Me.txtEnvio.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtEnvio.Multiline = True
        Me.txtEnvio.Name = "txtEnvio"
        Me.txtEnvio.ReadOnly = True
        Me.txtEnvio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEnvio.Size = New System.Drawing.Size(301, 157)
        Me.txtEnvio.TabIndex = 276
        '
        'lblClienteMail
        '
        Me.lblClienteMail.AutoSize = True
        Me.lblClienteMail.BackColor = System.Drawing.Color.Transparent
        Me.lblClienteMail.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClienteMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClienteMail.Location = New System.Drawing.Point(20, 18)
        Me.lblClienteMail.Name = "lblClienteMail"
        Me.lblClienteMail.Size = New System.Drawing.Size(108, 14)
        Me.lblClienteMail.TabIndex = 286
        Me.lblClienteMail.Text = "cliente + email"
        '
        'ckPagado
        '
        Me.ckPagado.BackColor = System.Drawing.Color.Transparent
        Me.ckPagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckPagado.Location = New System.Drawing.Point(23, 245)
        Me.ckPagado.Name = "ckPagado"
        Me.ckPagado.ReadOnlyMode = True
        Me.ckPagado.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckPagado.Size = New System.Drawing.Size(105, 19)
        Me.ckPagado.TabIndex = 285
        Me.ckPagado.Text = "pagado"
        Me.ckPagado.ThemesEnabled = True
        '
        'ckEnviado
        '
        Me.ckEnviado.BackColor = System.Drawing.Color.Transparent
        Me.ckEnviado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckEnviado.Location = New System.Drawing.Point(23, 270)
        Me.ckEnviado.Name = "ckEnviado"
        Me.ckEnviado.ReadOnlyMode = True
        Me.ckEnviado.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckEnviado.Size = New System.Drawing.Size(105, 19)
        Me.ckEnviado.TabIndex = 284
        Me.ckEnviado.Text = "enviado"
        Me.ckEnviado.ThemesEnabled = True
        '
        'ckEntregado
        '
        Me.ckEntregado.BackColor = System.Drawing.Color.Transparent
        Me.ckEntregado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckEntregado.Location = New System.Drawing.Point(23, 295)
        Me.ckEntregado.Name = "ckEntregado"
        Me.ckEntregado.ReadOnlyMode = True
        Me.ckEntregado.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckEntregado.Size = New System.Drawing.Size(105, 19)
        Me.ckEntregado.TabIndex = 283
        Me.ckEntregado.Text = "entregado"
        Me.ckEntregado.ThemesEnabled = True
        '
        'lblEstado
        '
        Me.lblEstado.AutoSize = True
        Me.lblEstado.BackColor = System.Drawing.Color.Transparent
        Me.lblEstado.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstado.Location = New System.Drawing.Point(20, 72)
        Me.lblEstado.Name = "lblEstado"
        Me.lblEstado.Size = New System.Drawing.Size(76, 18)
        Me.lblEstado.TabIndex = 282
        Me.lblEstado.Text = "ESTADO"
        '
        'txtMsgRegalo
        '
        Me.txtMsgRegalo.BackColor = System.Drawing.SystemColors.Control
        Me.txtMsgRegalo.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtMsgRegalo.BorderColor = System.Drawing.Color.Navy
        Me.txtMsgRegalo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMsgRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsgRegalo.ForeColor = System.Drawing.Color.Navy
        Me.txtMsgRegalo.Location = New System.Drawing.Point(368, 128)
        Me.txtMsgRegalo.MaxLength = 250
        Me.txtMsgRegalo.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtMsgRegalo.Multiline = True
        Me.txtMsgRegalo.Name = "txtMsgRegalo"
        Me.txtMsgRegalo.ReadOnly = True
        Me.txtMsgRegalo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsgRegalo.Size = New System.Drawing.Size(234, 101)
        Me.txtMsgRegalo.TabIndex = 281
        '
        'ckEsRegalo
        '
        Me.ckEsRegalo.BackColor = System.Drawing.Color.Transparent
        Me.ckEsRegalo.Location = New System.Drawing.Point(368, 106)
        Me.ckEsRegalo.Name = "ckEsRegalo"
        Me.ckEsRegalo.ReadOnlyMode = True
        Me.ckEsRegalo.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckEsRegalo.Size = New System.Drawing.Size(221, 19)
        Me.ckEsRegalo.TabIndex = 280
        Me.ckEsRegalo.Text = "Es regalo"
        Me.ckEsRegalo.ThemesEnabled = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(365, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 279
        Me.Label1.Text = "Forma de pago"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(625, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 13)
        Me.Label11.TabIndex = 277
        Me.Label11.Text = "Dirección de envío"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.barras, Me.n_nombre, Me.a_attrib, Me.q_cant, Me.p_precio})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(182, 245)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(747, 236)
        Me.ListView2.TabIndex = 275
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'barras
        '
        Me.barras.Text = "EAN13"
        Me.barras.Width = 120
        '
        'n_nombre
        '
        Me.n_nombre.Text = "Descripción"
        Me.n_nombre.Width = 200
        '
        'a_attrib
        '
        Me.a_attrib.Text = "Atributos"
        Me.a_attrib.Width = 200
        '
        'q_cant
        '
        Me.q_cant.Text = "Cantidad"
        Me.q_cant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.q_cant.Width = 100
        '
        'p_precio
        '
        Me.p_precio.Text = "Precio"
        Me.p_precio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.p_precio.Width = 100
        '
        'btnVer
        '
        Me.btnVer.BackColor = System.Drawing.Color.Transparent
        Me.btnVer.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.CenterPtTracker = DesignerRectTracker5
        CBlend2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        CBlend2.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnVer.ColorFillBlend = CBlend2
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnVer.FocusPtTracker = DesignerRectTracker6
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
        Me.btnExcel.Visible = False
        '
        'btnAVentas
        '
        Me.btnAVentas.BackColor = System.Drawing.Color.Transparent
        Me.btnAVentas.BorderColor = System.Drawing.Color.LightSteelBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAVentas.CenterPtTracker = DesignerRectTracker1
        CBlend3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))}
        CBlend3.iPoint = New Single() {0.0!, 0.501845!, 1.0!}
        Me.btnAVentas.ColorFillBlend = CBlend3
        Me.btnAVentas.Enabled = False
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btnAVentas.FocusPtTracker = DesignerRectTracker2
        Me.btnAVentas.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAVentas.ImageIndex = 0
        Me.btnAVentas.Location = New System.Drawing.Point(121, 559)
        Me.btnAVentas.Name = "btnAVentas"
        Me.btnAVentas.Padding = New System.Windows.Forms.Padding(0, 40, 0, 0)
        Me.btnAVentas.SideImage = CType(resources.GetObject("btnAVentas.SideImage"), System.Drawing.Image)
        Me.btnAVentas.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAVentas.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnAVentas.Size = New System.Drawing.Size(112, 105)
        Me.btnAVentas.TabIndex = 282
        Me.btnAVentas.Text = "a ventas"
        Me.btnAVentas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAVentas.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnAVentas.TextShadow = System.Drawing.Color.Black
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(494, 635)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 376
        Me.Label2.Text = "Hasta"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(494, 611)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 375
        Me.Label3.Text = "Desde"
        '
        'fHasta
        '
        Me.fHasta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fHasta.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.fHasta.BorderColor = System.Drawing.Color.Empty
        Me.fHasta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fHasta.Calendar.AllowMultipleSelection = False
        Me.fHasta.Calendar.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fHasta.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fHasta.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fHasta.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fHasta.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fHasta.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Raised
        Me.fHasta.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fHasta.Calendar.HeaderHeight = 20
        Me.fHasta.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.Name = "monthCalendar"
        Me.fHasta.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fHasta.Calendar.SelectedDates = New Date(-1) {}
        Me.fHasta.Calendar.Size = New System.Drawing.Size(102, 174)
        Me.fHasta.Calendar.SizeToFit = True
        Me.fHasta.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fHasta.Calendar.TabIndex = 0
        Me.fHasta.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fHasta.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.fHasta.Calendar.NoneButton.Location = New System.Drawing.Point(30, 0)
        Me.fHasta.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.fHasta.Calendar.NoneButton.Text = "None"
        Me.fHasta.Calendar.NoneButton.UseVisualStyle = False
        Me.fHasta.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fHasta.Calendar.TodayButton.Size = New System.Drawing.Size(30, 20)
        Me.fHasta.Calendar.TodayButton.Text = "Today"
        Me.fHasta.Calendar.TodayButton.UseVisualStyle = False
        Me.fHasta.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fHasta.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fHasta.DigitYear = 2000
        Me.fHasta.DropDownImage = Nothing
        Me.fHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fHasta.Location = New System.Drawing.Point(543, 633)
        Me.fHasta.MinValue = New Date(CType(0, Long))
        Me.fHasta.Name = "fHasta"
        Me.fHasta.ShowCheckBox = False
        Me.fHasta.Size = New System.Drawing.Size(82, 18)
        Me.fHasta.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fHasta.TabIndex = 374
        Me.fHasta.ThemesEnabled = True
        Me.fHasta.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'fDesde
        '
        Me.fDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fDesde.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.fDesde.BorderColor = System.Drawing.Color.Empty
        Me.fDesde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fDesde.Calendar.AllowMultipleSelection = False
        Me.fDesde.Calendar.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fDesde.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fDesde.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fDesde.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fDesde.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fDesde.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Raised
        Me.fDesde.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fDesde.Calendar.HeaderHeight = 20
        Me.fDesde.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.Name = "monthCalendar"
        Me.fDesde.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.fDesde.Calendar.SelectedDates = New Date(-1) {}
        Me.fDesde.Calendar.Size = New System.Drawing.Size(102, 174)
        Me.fDesde.Calendar.SizeToFit = True
        Me.fDesde.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fDesde.Calendar.TabIndex = 0
        Me.fDesde.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fDesde.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.fDesde.Calendar.NoneButton.Location = New System.Drawing.Point(30, 0)
        Me.fDesde.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.fDesde.Calendar.NoneButton.Text = "None"
        Me.fDesde.Calendar.NoneButton.UseVisualStyle = False
        Me.fDesde.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.fDesde.Calendar.TodayButton.Size = New System.Drawing.Size(30, 20)
        Me.fDesde.Calendar.TodayButton.Text = "Today"
        Me.fDesde.Calendar.TodayButton.UseVisualStyle = False
        Me.fDesde.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.fDesde.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.fDesde.DigitYear = 2000
        Me.fDesde.DropDownImage = Nothing
        Me.fDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fDesde.Location = New System.Drawing.Point(543, 609)
        Me.fDesde.MinValue = New Date(CType(0, Long))
        Me.fDesde.Name = "fDesde"
        Me.fDesde.ShowCheckBox = False
        Me.fDesde.Size = New System.Drawing.Size(82, 18)
        Me.fDesde.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.fDesde.TabIndex = 373
        Me.fDesde.ThemesEnabled = True
        Me.fDesde.Value = New Date(2010, 10, 25, 12, 56, 41, 62)
        '
        'Pedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.fHasta)
        Me.Controls.Add(Me.fDesde)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.PanelLineas)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnVer)
        Me.Controls.Add(Me.btnAVentas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Pedidos"
        Me.Text = "Pedidos de Prestashop"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextBoxExt_00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtFormaPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnvio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPagado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckEnviado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckEntregado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMsgRegalo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckEsRegalo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fHasta.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fHasta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fDesde, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuscar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents cbCampo As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbSelector As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents id_order As System.Windows.Forms.ColumnHeader
    Friend WithEvents n_cliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents Fecha As System.Windows.Forms.ColumnHeader
    Friend WithEvents i_total As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblnPedido As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents btnVer As CButtonLib.CButton
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblCodCli As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents e_estado As System.Windows.Forms.ColumnHeader
    Friend WithEvents barras As System.Windows.Forms.ColumnHeader
    Friend WithEvents n_nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents a_attrib As System.Windows.Forms.ColumnHeader
    Friend WithEvents q_cant As System.Windows.Forms.ColumnHeader
    Friend WithEvents p_precio As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtEnvio As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFormaPago As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblClienteMail As System.Windows.Forms.Label
    Friend WithEvents ckPagado As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ckEnviado As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ckEntregado As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents txtMsgRegalo As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents ckEsRegalo As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents lblTransportista As System.Windows.Forms.Label
    Friend WithEvents btnAVentas As CButtonLib.CButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fHasta As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents fDesde As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
End Class
