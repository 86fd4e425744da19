<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formulario_BDA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formulario_BDA))
        Me.cbDetienda = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbAtienda = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.btnAceptar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.txtDominio = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPassword = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUsuario = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBaseDeDatos = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPuerto = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIP = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.cbDetienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAtienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtDominio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBaseDeDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPuerto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbDetienda
        '
        Me.cbDetienda.BackColor = System.Drawing.SystemColors.Control
        Me.cbDetienda.Location = New System.Drawing.Point(0, 0)
        Me.cbDetienda.Name = "cbDetienda"
        Me.cbDetienda.Size = New System.Drawing.Size(121, 21)
        Me.cbDetienda.TabIndex = 0
        '
        'cbAtienda
        '
        Me.cbAtienda.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAtienda.Location = New System.Drawing.Point(399, 107)
        Me.cbAtienda.Name = "cbAtienda"
        Me.cbAtienda.Size = New System.Drawing.Size(313, 21)
        Me.cbAtienda.Sorted = True
        Me.cbAtienda.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbAtienda.TabIndex = 2
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(33, 274)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(678, 19)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 373
        Me.ProgressBar1.Value = 50
        Me.ProgressBar1.Visible = False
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
        Me.txtBarras.Location = New System.Drawing.Point(33, 46)
        Me.txtBarras.MaxLength = 13
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(102, 20)
        Me.txtBarras.TabIndex = 0
        '
        'btnAceptar
        '
        Me.btnAceptar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.Navy
        Me.btnAceptar.Location = New System.Drawing.Point(399, 230)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(91, 21)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(34, 230)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTiendas.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(30, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(248, 13)
        Me.Label4.TabIndex = 372
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(396, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 370
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(30, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 369
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(141, 49)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(202, 15)
        Me.lblNombreArticulo.TabIndex = 368
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(31, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 367
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.txtDominio)
        Me.PanelLineas.Controls.Add(Me.Label10)
        Me.PanelLineas.Controls.Add(Me.txtPassword)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.Controls.Add(Me.txtUsuario)
        Me.PanelLineas.Controls.Add(Me.Label7)
        Me.PanelLineas.Controls.Add(Me.txtBaseDeDatos)
        Me.PanelLineas.Controls.Add(Me.Label6)
        Me.PanelLineas.Controls.Add(Me.txtPuerto)
        Me.PanelLineas.Controls.Add(Me.Label5)
        Me.PanelLineas.Controls.Add(Me.txtIP)
        Me.PanelLineas.Controls.Add(Me.btnGuardar)
        Me.PanelLineas.Controls.Add(Me.Label9)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-1, -2)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(262, 377)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'txtDominio
        '
        Me.txtDominio.BackColor = System.Drawing.SystemColors.Control
        Me.txtDominio.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtDominio.BorderColor = System.Drawing.Color.Navy
        Me.txtDominio.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtDominio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDominio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDominio.ForeColor = System.Drawing.Color.Navy
        Me.txtDominio.Location = New System.Drawing.Point(35, 273)
        Me.txtDominio.MaxLength = 0
        Me.txtDominio.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtDominio.Name = "txtDominio"
        Me.txtDominio.Size = New System.Drawing.Size(187, 20)
        Me.txtDominio.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(33, 257)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 377
        Me.Label10.Text = "Dominio"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Control
        Me.txtPassword.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtPassword.BorderColor = System.Drawing.Color.Navy
        Me.txtPassword.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.Color.Navy
        Me.txtPassword.Location = New System.Drawing.Point(35, 207)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(187, 20)
        Me.txtPassword.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(33, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(189, 13)
        Me.Label8.TabIndex = 375
        Me.Label8.Text = "Contraseña de la base de datos"
        '
        'txtUsuario
        '
        Me.txtUsuario.BackColor = System.Drawing.SystemColors.Control
        Me.txtUsuario.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtUsuario.BorderColor = System.Drawing.Color.Navy
        Me.txtUsuario.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtUsuario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuario.ForeColor = System.Drawing.Color.Navy
        Me.txtUsuario.Location = New System.Drawing.Point(34, 159)
        Me.txtUsuario.MaxLength = 0
        Me.txtUsuario.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(188, 20)
        Me.txtUsuario.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(32, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(166, 13)
        Me.Label7.TabIndex = 373
        Me.Label7.Text = "Usuario de la base de datos"
        '
        'txtBaseDeDatos
        '
        Me.txtBaseDeDatos.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseDeDatos.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtBaseDeDatos.BorderColor = System.Drawing.Color.Navy
        Me.txtBaseDeDatos.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtBaseDeDatos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBaseDeDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseDeDatos.ForeColor = System.Drawing.Color.Navy
        Me.txtBaseDeDatos.Location = New System.Drawing.Point(34, 105)
        Me.txtBaseDeDatos.MaxLength = 0
        Me.txtBaseDeDatos.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBaseDeDatos.Name = "txtBaseDeDatos"
        Me.txtBaseDeDatos.Size = New System.Drawing.Size(188, 20)
        Me.txtBaseDeDatos.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(32, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 371
        Me.Label6.Text = "Base de datos"
        '
        'txtPuerto
        '
        Me.txtPuerto.BackColor = System.Drawing.SystemColors.Control
        Me.txtPuerto.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtPuerto.BorderColor = System.Drawing.Color.Navy
        Me.txtPuerto.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtPuerto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPuerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPuerto.ForeColor = System.Drawing.Color.Navy
        Me.txtPuerto.Location = New System.Drawing.Point(180, 46)
        Me.txtPuerto.MaxLength = 6
        Me.txtPuerto.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(42, 20)
        Me.txtPuerto.TabIndex = 1
        Me.txtPuerto.Text = "3306"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(178, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 369
        Me.Label5.Text = "Puerto"
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.SystemColors.Control
        Me.txtIP.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtIP.BorderColor = System.Drawing.Color.Navy
        Me.txtIP.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.ForeColor = System.Drawing.Color.Navy
        Me.txtIP.Location = New System.Drawing.Point(33, 46)
        Me.txtIP.MaxLength = 15
        Me.txtIP.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(115, 20)
        Me.txtIP.TabIndex = 0
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.Navy
        Me.btnGuardar.Location = New System.Drawing.Point(131, 316)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(91, 21)
        Me.btnGuardar.TabIndex = 6
        Me.btnGuardar.Text = "Aceptar"
        Me.btnGuardar.UseVisualStyle = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(31, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 367
        Me.Label9.Text = "Dirección IP"
        '
        'Formulario_BDA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 377)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formulario_BDA"
        Me.Text = "Acceso Base de Datos"
        CType(Me.cbDetienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAtienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtDominio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBaseDeDatos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPuerto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbDetienda As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbAtienda As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnAceptar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents txtIP As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnGuardar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPuerto As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtUsuario As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBaseDeDatos As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDominio As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
