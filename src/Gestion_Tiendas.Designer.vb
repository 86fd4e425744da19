<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Gestion_Tiendas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Gestion_Tiendas))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.txtCaja = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCambiarTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtTienda = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAsignar = New Syncfusion.Windows.Forms.ButtonAdv()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.txtCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnAsignar)
        Me.PanelLineas.Controls.Add(Me.txtCaja)
        Me.PanelLineas.Controls.Add(Me.Label4)
        Me.PanelLineas.Controls.Add(Me.btnCambiarTienda)
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.txtTienda)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-6, 0)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(622, 231)
        Me.PanelLineas.TabIndex = 279
        Me.PanelLineas.ThemesEnabled = True
        '
        'txtCaja
        '
        Me.txtCaja.BackColor = System.Drawing.SystemColors.Control
        Me.txtCaja.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtCaja.BorderColor = System.Drawing.Color.Navy
        Me.txtCaja.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtCaja.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaja.ForeColor = System.Drawing.Color.Navy
        Me.txtCaja.Location = New System.Drawing.Point(203, 79)
        Me.txtCaja.MaxLength = 13
        Me.txtCaja.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtCaja.Name = "txtCaja"
        Me.txtCaja.Size = New System.Drawing.Size(216, 20)
        Me.txtCaja.TabIndex = 389
        Me.txtCaja.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(56, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 13)
        Me.Label4.TabIndex = 390
        Me.Label4.Text = "Número de caja actual:"
        Me.Label4.Visible = False
        '
        'btnCambiarTienda
        '
        Me.btnCambiarTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnCambiarTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCambiarTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnCambiarTienda.Location = New System.Drawing.Point(435, 64)
        Me.btnCambiarTienda.Name = "btnCambiarTienda"
        Me.btnCambiarTienda.Size = New System.Drawing.Size(106, 21)
        Me.btnCambiarTienda.TabIndex = 388
        Me.btnCambiarTienda.Text = "Cambiar"
        Me.btnCambiarTienda.UseVisualStyle = True
        Me.btnCambiarTienda.Visible = False
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnBorrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(426, 174)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(149, 31)
        Me.btnBorrar.TabIndex = 387
        Me.btnBorrar.Text = "Borrar tienda"
        Me.btnBorrar.UseVisualStyle = False
        Me.btnBorrar.UseVisualStyleBackColor = False
        '
        'txtTienda
        '
        Me.txtTienda.BackColor = System.Drawing.SystemColors.Control
        Me.txtTienda.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtTienda.BorderColor = System.Drawing.Color.Navy
        Me.txtTienda.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtTienda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienda.ForeColor = System.Drawing.Color.Navy
        Me.txtTienda.Location = New System.Drawing.Point(203, 53)
        Me.txtTienda.MaxLength = 13
        Me.txtTienda.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtTienda.Name = "txtTienda"
        Me.txtTienda.Size = New System.Drawing.Size(216, 20)
        Me.txtTienda.TabIndex = 0
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(203, 159)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(216, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbTiendas.TabIndex = 3
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(31, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "Nombre actual de la tienda:"
        '
        'btnAsignar
        '
        Me.btnAsignar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Standard
        Me.btnAsignar.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnAsignar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsignar.ForeColor = System.Drawing.Color.Navy
        Me.btnAsignar.Location = New System.Drawing.Point(426, 137)
        Me.btnAsignar.Name = "btnAsignar"
        Me.btnAsignar.Size = New System.Drawing.Size(149, 31)
        Me.btnAsignar.TabIndex = 391
        Me.btnAsignar.Text = "Asignar tienda (temporal)"
        Me.btnAsignar.UseVisualStyle = False
        '
        'Gestion_Tiendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 223)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Gestion_Tiendas"
        Me.Text = "Gestión de tiendas"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.txtCaja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTienda As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtCaja As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCambiarTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnAsignar As Syncfusion.Windows.Forms.ButtonAdv
End Class
