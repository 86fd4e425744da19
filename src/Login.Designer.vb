Imports Syncfusion.Windows.Forms.Tools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
    Friend WithEvents LogoPIP As System.Windows.Forms.PictureBox
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.LogoPIP = New System.Windows.Forms.PictureBox()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.cbUsuarios = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.logoTriumph = New System.Windows.Forms.PictureBox()
        Me.logoDrasaDex = New System.Windows.Forms.PictureBox()
        CType(Me.LogoPIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbUsuarios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoTriumph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoDrasaDex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPIP
        '
        Me.LogoPIP.Image = CType(resources.GetObject("LogoPIP.Image"), System.Drawing.Image)
        Me.LogoPIP.Location = New System.Drawing.Point(0, 0)
        Me.LogoPIP.Name = "LogoPIP"
        Me.LogoPIP.Size = New System.Drawing.Size(275, 123)
        Me.LogoPIP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPIP.TabIndex = 0
        Me.LogoPIP.TabStop = False
        Me.LogoPIP.Visible = False
        '
        'UsernameLabel
        '
        Me.UsernameLabel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.UsernameLabel.Location = New System.Drawing.Point(9, 126)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(220, 23)
        Me.UsernameLabel.TabIndex = 0
        Me.UsernameLabel.Text = "&Usuario"
        Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordLabel
        '
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.PasswordLabel.Location = New System.Drawing.Point(9, 169)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(220, 23)
        Me.PasswordLabel.TabIndex = 2
        Me.PasswordLabel.Text = "&Contraseña"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.Location = New System.Drawing.Point(20, 87)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(220, 20)
        Me.UsernameTextBox.TabIndex = 1
        Me.UsernameTextBox.Visible = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PasswordTextBox.Location = New System.Drawing.Point(75, 172)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(189, 20)
        Me.PasswordTextBox.TabIndex = 3
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Location = New System.Drawing.Point(33, 198)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(94, 23)
        Me.OK.TabIndex = 4
        Me.OK.Text = "&Aceptar"
        Me.OK.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(146, 198)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(94, 23)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "&Salir"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'cbUsuarios
        '
        Me.cbUsuarios.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbUsuarios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUsuarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUsuarios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbUsuarios.Location = New System.Drawing.Point(12, 145)
        Me.cbUsuarios.Name = "cbUsuarios"
        Me.cbUsuarios.Size = New System.Drawing.Size(252, 21)
        Me.cbUsuarios.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbUsuarios.TabIndex = 185
        '
        'logoTriumph
        '
        Me.logoTriumph.Image = CType(resources.GetObject("logoTriumph.Image"), System.Drawing.Image)
        Me.logoTriumph.Location = New System.Drawing.Point(0, 0)
        Me.logoTriumph.Name = "logoTriumph"
        Me.logoTriumph.Size = New System.Drawing.Size(275, 123)
        Me.logoTriumph.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoTriumph.TabIndex = 186
        Me.logoTriumph.TabStop = False
        Me.logoTriumph.Visible = False
        '
        'logoDrasaDex
        '
        Me.logoDrasaDex.Image = CType(resources.GetObject("logoDrasaDex.Image"), System.Drawing.Image)
        Me.logoDrasaDex.Location = New System.Drawing.Point(0, 0)
        Me.logoDrasaDex.Name = "logoDrasaDex"
        Me.logoDrasaDex.Size = New System.Drawing.Size(275, 123)
        Me.logoDrasaDex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logoDrasaDex.TabIndex = 187
        Me.logoDrasaDex.TabStop = False
        Me.logoDrasaDex.Visible = False
        '
        'Login
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(273, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.logoDrasaDex)
        Me.Controls.Add(Me.logoTriumph)
        Me.Controls.Add(Me.cbUsuarios)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel)
        Me.Controls.Add(Me.LogoPIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.Opacity = 0.9R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleccione usuario"
        CType(Me.LogoPIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbUsuarios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoTriumph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoDrasaDex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbUsuarios As ComboBoxAdv
    Friend WithEvents logoTriumph As System.Windows.Forms.PictureBox
    Friend WithEvents logoDrasaDex As System.Windows.Forms.PictureBox

End Class
