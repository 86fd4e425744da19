<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistrar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistrar))
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnRegistrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblSerie = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.txt3 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.txt2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.txt1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        CType(Me.txt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientInactiveCaption, System.Drawing.SystemColors.Window)
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GradientPanel1.Controls.Add(Me.btnRegistrar)
        Me.GradientPanel1.Controls.Add(Me.lblSerie)
        Me.GradientPanel1.Controls.Add(Me.txt3)
        Me.GradientPanel1.Controls.Add(Me.txt2)
        Me.GradientPanel1.Controls.Add(Me.txt1)
        Me.GradientPanel1.Location = New System.Drawing.Point(29, 22)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(297, 170)
        Me.GradientPanel1.TabIndex = 0
        '
        'btnRegistrar
        '
        Me.btnRegistrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnRegistrar.Location = New System.Drawing.Point(41, 129)
        Me.btnRegistrar.Name = "btnRegistrar"
        Me.btnRegistrar.Size = New System.Drawing.Size(220, 22)
        Me.btnRegistrar.TabIndex = 4
        Me.btnRegistrar.Text = "Registrar"
        Me.btnRegistrar.UseVisualStyle = True
        '
        'lblSerie
        '
        Me.lblSerie.AutoSize = False
        Me.lblSerie.BackColor = System.Drawing.Color.Transparent
        Me.lblSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerie.ForeColor = System.Drawing.Color.Navy
        Me.lblSerie.Location = New System.Drawing.Point(41, 8)
        Me.lblSerie.Name = "lblSerie"
        Me.lblSerie.Size = New System.Drawing.Size(220, 26)
        Me.lblSerie.TabIndex = 3
        Me.lblSerie.Text = "Registro"
        Me.lblSerie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(41, 89)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(220, 20)
        Me.txt3.TabIndex = 2
        Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(41, 63)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(220, 20)
        Me.txt2.TabIndex = 1
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(41, 37)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(220, 20)
        Me.txt1.TabIndex = 0
        Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmRegistrar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(363, 221)
        Me.Controls.Add(Me.GradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistrar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registrar LorroRex"
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.GradientPanel1.PerformLayout()
        CType(Me.txt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnRegistrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblSerie As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents txt3 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents txt2 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents txt1 As Syncfusion.Windows.Forms.Tools.TextBoxExt
End Class
