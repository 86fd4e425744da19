<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sms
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sms))
        Me.btnEnviar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtMensaje = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.txtRemitente = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.gp7 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAnyadir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtMovil = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.txtNombre = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDirPath = New System.Windows.Forms.TextBox()
        Me.pbarra = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv()
        Me.lblLogText = New System.Windows.Forms.Label()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.lblContador = New System.Windows.Forms.Label()
        Me.lblContadorRemitente = New System.Windows.Forms.Label()
        Me.btnConfiguracion = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnCargarAgenda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LvAgenda = New System.Windows.Forms.ListView()
        Me.Nombre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Móvil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.txtMensaje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemitente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gp7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp7.SuspendLayout()
        CType(Me.txtMovil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbarra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEnviar
        '
        Me.btnEnviar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnEnviar.Location = New System.Drawing.Point(48, 368)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(185, 28)
        Me.btnEnviar.TabIndex = 0
        Me.btnEnviar.Text = "Enviar"
        Me.btnEnviar.UseVisualStyle = True
        '
        'txtMensaje
        '
        Me.txtMensaje.Location = New System.Drawing.Point(48, 166)
        Me.txtMensaje.MaxLength = 160
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(185, 82)
        Me.txtMensaje.TabIndex = 1
        Me.txtMensaje.Text = ">> TEXTO DEL MENSAJE <<"
        '
        'txtRemitente
        '
        Me.txtRemitente.Location = New System.Drawing.Point(48, 123)
        Me.txtRemitente.MaxLength = 11
        Me.txtRemitente.Name = "txtRemitente"
        Me.txtRemitente.Size = New System.Drawing.Size(185, 20)
        Me.txtRemitente.TabIndex = 2
        Me.txtRemitente.Text = ">> REMITENTE <<"
        '
        'gp7
        '
        Me.gp7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gp7.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(254, Byte), Integer)), System.Drawing.SystemColors.Window)
        Me.gp7.Border3DStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.gp7.Controls.Add(Me.Label3)
        Me.gp7.Controls.Add(Me.Label2)
        Me.gp7.Controls.Add(Me.btnAnyadir)
        Me.gp7.Controls.Add(Me.txtMovil)
        Me.gp7.Controls.Add(Me.txtNombre)
        Me.gp7.Controls.Add(Me.Label5)
        Me.gp7.Controls.Add(Me.txtDirPath)
        Me.gp7.Controls.Add(Me.pbarra)
        Me.gp7.Controls.Add(Me.lblLogText)
        Me.gp7.Controls.Add(Me.lblLog)
        Me.gp7.Controls.Add(Me.lblContador)
        Me.gp7.Controls.Add(Me.lblContadorRemitente)
        Me.gp7.Controls.Add(Me.btnConfiguracion)
        Me.gp7.Controls.Add(Me.btnExcel)
        Me.gp7.Controls.Add(Me.btnCargarAgenda)
        Me.gp7.Controls.Add(Me.Label1)
        Me.gp7.Controls.Add(Me.LvAgenda)
        Me.gp7.Controls.Add(Me.btnEnviar)
        Me.gp7.Controls.Add(Me.txtMensaje)
        Me.gp7.Controls.Add(Me.txtRemitente)
        Me.gp7.Controls.Add(Me.PictureBox1)
        Me.gp7.Location = New System.Drawing.Point(1, 1)
        Me.gp7.Name = "gp7"
        Me.gp7.Size = New System.Drawing.Size(822, 503)
        Me.gp7.TabIndex = 296
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(628, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 309
        Me.Label3.Text = "Móvil:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(467, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 308
        Me.Label2.Text = "Nombre:"
        '
        'btnAnyadir
        '
        Me.btnAnyadir.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAnyadir.Location = New System.Drawing.Point(744, 68)
        Me.btnAnyadir.Name = "btnAnyadir"
        Me.btnAnyadir.Size = New System.Drawing.Size(71, 20)
        Me.btnAnyadir.TabIndex = 307
        Me.btnAnyadir.Text = "Añadir"
        Me.btnAnyadir.UseVisualStyle = True
        '
        'txtMovil
        '
        Me.txtMovil.Location = New System.Drawing.Point(669, 68)
        Me.txtMovil.MaxLength = 9
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.Size = New System.Drawing.Size(71, 20)
        Me.txtMovil.TabIndex = 306
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(520, 68)
        Me.txtNombre.MaxLength = 15
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(102, 20)
        Me.txtNombre.TabIndex = 305
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Arial", 7.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(506, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 13)
        Me.Label5.TabIndex = 321
        Me.Label5.Text = "Doble clic para eliminar de la lista"
        '
        'txtDirPath
        '
        Me.txtDirPath.Enabled = False
        Me.txtDirPath.Location = New System.Drawing.Point(277, -2)
        Me.txtDirPath.Name = "txtDirPath"
        Me.txtDirPath.Size = New System.Drawing.Size(25, 20)
        Me.txtDirPath.TabIndex = 320
        Me.txtDirPath.Visible = False
        '
        'pbarra
        '
        Me.pbarra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarra.BackGradientEndColor = System.Drawing.Color.White
        Me.pbarra.BackGradientStartColor = System.Drawing.Color.LightGray
        Me.pbarra.BackMultipleColors = New System.Drawing.Color(-1) {}
        Me.pbarra.BackSegments = False
        Me.pbarra.BackTubeEndColor = System.Drawing.Color.White
        Me.pbarra.BackTubeStartColor = System.Drawing.Color.LightGray
        Me.pbarra.BorderColor = System.Drawing.Color.Black
        Me.pbarra.CustomText = Nothing
        Me.pbarra.CustomWaitingRender = False
        Me.pbarra.FontColor = System.Drawing.Color.White
        Me.pbarra.ForegroundImage = Nothing
        Me.pbarra.ForeSegments = False
        Me.pbarra.GradientEndColor = System.Drawing.Color.Lime
        Me.pbarra.GradientStartColor = System.Drawing.Color.Blue
        Me.pbarra.Location = New System.Drawing.Point(287, 8)
        Me.pbarra.MultipleColors = New System.Drawing.Color(-1) {}
        Me.pbarra.Name = "pbarra"
        Me.pbarra.ProgressStyle = Syncfusion.Windows.Forms.Tools.ProgressBarStyles.WaitingGradient
        Me.pbarra.SegmentWidth = 12
        Me.pbarra.Size = New System.Drawing.Size(376, 20)
        Me.pbarra.TabIndex = 319
        Me.pbarra.Text = "ProgressBarAdv1"
        Me.pbarra.ThemesEnabled = False
        Me.pbarra.TubeEndColor = System.Drawing.Color.Black
        Me.pbarra.TubeStartColor = System.Drawing.Color.Red
        Me.pbarra.Value = 0
        Me.pbarra.Visible = False
        Me.pbarra.WaitingGradientWidth = 400
        '
        'lblLogText
        '
        Me.lblLogText.AutoSize = True
        Me.lblLogText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogText.ForeColor = System.Drawing.Color.Navy
        Me.lblLogText.Location = New System.Drawing.Point(73, 351)
        Me.lblLogText.Name = "lblLogText"
        Me.lblLogText.Size = New System.Drawing.Size(117, 14)
        Me.lblLogText.TabIndex = 318
        Me.lblLogText.Text = "Mensajes enviados:"
        Me.lblLogText.Visible = False
        '
        'lblLog
        '
        Me.lblLog.AutoSize = True
        Me.lblLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ForeColor = System.Drawing.Color.Navy
        Me.lblLog.Location = New System.Drawing.Point(196, 351)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(13, 14)
        Me.lblLog.TabIndex = 317
        Me.lblLog.Text = "0"
        Me.lblLog.Visible = False
        '
        'lblContador
        '
        Me.lblContador.Location = New System.Drawing.Point(196, 251)
        Me.lblContador.Name = "lblContador"
        Me.lblContador.Size = New System.Drawing.Size(37, 19)
        Me.lblContador.TabIndex = 316
        Me.lblContador.Text = "160"
        Me.lblContador.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblContadorRemitente
        '
        Me.lblContadorRemitente.Location = New System.Drawing.Point(206, 146)
        Me.lblContadorRemitente.Name = "lblContadorRemitente"
        Me.lblContadorRemitente.Size = New System.Drawing.Size(27, 18)
        Me.lblContadorRemitente.TabIndex = 315
        Me.lblContadorRemitente.Text = "11"
        Me.lblContadorRemitente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnConfiguracion
        '
        Me.btnConfiguracion.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnConfiguracion.Image = CType(resources.GetObject("btnConfiguracion.Image"), System.Drawing.Image)
        Me.btnConfiguracion.Location = New System.Drawing.Point(744, 9)
        Me.btnConfiguracion.Name = "btnConfiguracion"
        Me.btnConfiguracion.Size = New System.Drawing.Size(71, 53)
        Me.btnConfiguracion.TabIndex = 311
        Me.btnConfiguracion.UseVisualStyle = True
        '
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnExcel.Location = New System.Drawing.Point(478, 34)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(185, 28)
        Me.btnExcel.TabIndex = 304
        Me.btnExcel.Text = "Importar Excel"
        Me.btnExcel.UseVisualStyle = True
        '
        'btnCargarAgenda
        '
        Me.btnCargarAgenda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnCargarAgenda.Location = New System.Drawing.Point(287, 34)
        Me.btnCargarAgenda.Name = "btnCargarAgenda"
        Me.btnCargarAgenda.Size = New System.Drawing.Size(185, 28)
        Me.btnCargarAgenda.TabIndex = 303
        Me.btnCargarAgenda.Text = "Cargar AGENDA"
        Me.btnCargarAgenda.UseVisualStyle = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(280, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 18)
        Me.Label1.TabIndex = 302
        Me.Label1.Text = "Clientes:"
        '
        'LvAgenda
        '
        Me.LvAgenda.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Nombre, Me.Móvil})
        Me.LvAgenda.FullRowSelect = True
        Me.LvAgenda.GridLines = True
        Me.LvAgenda.Location = New System.Drawing.Point(277, 94)
        Me.LvAgenda.Name = "LvAgenda"
        Me.LvAgenda.Size = New System.Drawing.Size(543, 405)
        Me.LvAgenda.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LvAgenda.TabIndex = 301
        Me.LvAgenda.UseCompatibleStateImageBehavior = False
        Me.LvAgenda.View = System.Windows.Forms.View.Details
        '
        'Nombre
        '
        Me.Nombre.Text = "Nombre"
        Me.Nombre.Width = 400
        '
        'Móvil
        '
        Me.Móvil.Text = "Móvil"
        Me.Móvil.Width = 120
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(280, 501)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'sms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 500)
        Me.Controls.Add(Me.gp7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "sms"
        Me.Text = "Envío de SMS"
        CType(Me.txtMensaje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemitente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gp7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp7.ResumeLayout(False)
        Me.gp7.PerformLayout()
        CType(Me.txtMovil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbarra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEnviar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtMensaje As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents txtRemitente As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents gp7 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LvAgenda As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents Móvil As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnCargarAgenda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAnyadir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtNombre As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnConfiguracion As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtMovil As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblContadorRemitente As System.Windows.Forms.Label
    Friend WithEvents lblContador As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents lblLogText As System.Windows.Forms.Label
    Friend WithEvents pbarra As Syncfusion.Windows.Forms.Tools.ProgressBarAdv
    Friend WithEvents txtDirPath As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
