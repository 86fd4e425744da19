<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Conexiones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Conexiones))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnConectar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbConexion = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCerrar = New Syncfusion.Windows.Forms.ButtonAdv()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbConexion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnCerrar)
        Me.PanelLineas.Controls.Add(Me.btnConectar)
        Me.PanelLineas.Controls.Add(Me.cbConexion)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-3, 0)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(570, 202)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnConectar
        '
        Me.btnConectar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnConectar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConectar.ForeColor = System.Drawing.Color.Navy
        Me.btnConectar.Location = New System.Drawing.Point(63, 124)
        Me.btnConectar.Name = "btnConectar"
        Me.btnConectar.Size = New System.Drawing.Size(135, 35)
        Me.btnConectar.TabIndex = 388
        Me.btnConectar.Text = "Conectar"
        Me.btnConectar.UseVisualStyle = True
        '
        'cbConexion
        '
        Me.cbConexion.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbConexion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbConexion.Location = New System.Drawing.Point(63, 70)
        Me.cbConexion.Name = "cbConexion"
        Me.cbConexion.Size = New System.Drawing.Size(443, 24)
        Me.cbConexion.Sorted = True
        Me.cbConexion.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbConexion.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(60, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 17)
        Me.Label2.TabIndex = 367
        Me.Label2.Text = "Seleccione una conexión:"
        '
        'btnCerrar
        '
        Me.btnCerrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.Navy
        Me.btnCerrar.Location = New System.Drawing.Point(371, 124)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(135, 35)
        Me.btnCerrar.TabIndex = 389
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyle = True
        '
        'Conexiones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Conexiones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conexiones"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cbConexion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnCerrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnConectar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbConexion As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
