<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configuracion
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
        Me.txtLogin = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.gp7 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.lblSaldo = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.txtCuenta = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCliente = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPass = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.txtLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gp7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp7.SuspendLayout()
        CType(Me.txtCuenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(79, 103)
        Me.txtLogin.MaxLength = 9
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(129, 20)
        Me.txtLogin.TabIndex = 0
        '
        'gp7
        '
        Me.gp7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gp7.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(254, Byte), Integer)), System.Drawing.SystemColors.Window)
        Me.gp7.Border3DStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.gp7.Controls.Add(Me.lblSaldo)
        Me.gp7.Controls.Add(Me.Label6)
        Me.gp7.Controls.Add(Me.btnGuardar)
        Me.gp7.Controls.Add(Me.txtCuenta)
        Me.gp7.Controls.Add(Me.Label4)
        Me.gp7.Controls.Add(Me.txtCliente)
        Me.gp7.Controls.Add(Me.Label3)
        Me.gp7.Controls.Add(Me.txtPass)
        Me.gp7.Controls.Add(Me.Label2)
        Me.gp7.Controls.Add(Me.txtLogin)
        Me.gp7.Controls.Add(Me.Label1)
        Me.gp7.Location = New System.Drawing.Point(-2, -2)
        Me.gp7.Name = "gp7"
        Me.gp7.Size = New System.Drawing.Size(233, 272)
        Me.gp7.TabIndex = 297
        '
        'lblSaldo
        '
        Me.lblSaldo.BackColor = System.Drawing.Color.Transparent
        Me.lblSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldo.ForeColor = System.Drawing.Color.Blue
        Me.lblSaldo.Location = New System.Drawing.Point(131, 19)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(86, 13)
        Me.lblSaldo.TabIndex = 315
        Me.lblSaldo.Text = "Comprobar saldo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(217, 17)
        Me.Label6.TabIndex = 314
        Me.Label6.Text = "Parámetros de configuración"
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnGuardar.Location = New System.Drawing.Point(17, 216)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(191, 27)
        Me.btnGuardar.TabIndex = 4
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.UseVisualStyle = True
        '
        'txtCuenta
        '
        Me.txtCuenta.Location = New System.Drawing.Point(79, 155)
        Me.txtCuenta.MaxLength = 5
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCuenta.Size = New System.Drawing.Size(129, 20)
        Me.txtCuenta.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(14, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "ID Cuenta"
        '
        'txtCliente
        '
        Me.txtCliente.Location = New System.Drawing.Point(79, 180)
        Me.txtCliente.MaxLength = 5
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCliente.Size = New System.Drawing.Size(129, 20)
        Me.txtCliente.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(16, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "ID Cliente"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(79, 129)
        Me.txtPass.MaxLength = 9
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(129, 20)
        Me.txtPass.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(16, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(36, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Login"
        '
        'Configuracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(229, 267)
        Me.Controls.Add(Me.gp7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Configuracion"
        Me.Text = "Configuracion"
        CType(Me.txtLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gp7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp7.ResumeLayout(False)
        Me.gp7.PerformLayout()
        CType(Me.txtCuenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtLogin As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents gp7 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGuardar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtCuenta As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCliente As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPass As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSaldo As Syncfusion.Windows.Forms.Tools.AutoLabel
End Class
