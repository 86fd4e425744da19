<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductosProveedores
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductosProveedores))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.ckTodos = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._Check = New System.Windows.Forms.ColumnHeader()
        Me._Id = New System.Windows.Forms.ColumnHeader()
        Me._ref = New System.Windows.Forms.ColumnHeader()
        Me._Nombre = New System.Windows.Forms.ColumnHeader()
        Me._cat = New System.Windows.Forms.ColumnHeader()
        Me.prov_ = New System.Windows.Forms.ColumnHeader()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.Button1)
        Me.PanelLineas.Controls.Add(Me.lblAviso)
        Me.PanelLineas.Controls.Add(Me.lblDetalle)
        Me.PanelLineas.Controls.Add(Me.ckTodos)
        Me.PanelLineas.Controls.Add(Me.ListView1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-5, -7)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(1032, 679)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(848, 576)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.btnBorrar.Size = New System.Drawing.Size(162, 57)
        Me.btnBorrar.TabIndex = 399
        Me.btnBorrar.Text = "Borrar definitivamente productos seleccionados"
        Me.btnBorrar.UseVisualStyle = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 568)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 31)
        Me.Button1.TabIndex = 396
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.Transparent
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Blue
        Me.lblAviso.Location = New System.Drawing.Point(143, 10)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(347, 13)
        Me.lblAviso.TabIndex = 395
        '
        'lblDetalle
        '
        Me.lblDetalle.BackColor = System.Drawing.Color.Transparent
        Me.lblDetalle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetalle.ForeColor = System.Drawing.Color.Navy
        Me.lblDetalle.Location = New System.Drawing.Point(154, 18)
        Me.lblDetalle.Name = "lblDetalle"
        Me.lblDetalle.Size = New System.Drawing.Size(439, 13)
        Me.lblDetalle.TabIndex = 390
        '
        'ckTodos
        '
        Me.ckTodos.BackColor = System.Drawing.Color.Transparent
        Me.ckTodos.Location = New System.Drawing.Point(9, 29)
        Me.ckTodos.Name = "ckTodos"
        Me.ckTodos.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckTodos.Size = New System.Drawing.Size(25, 19)
        Me.ckTodos.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Windows8
        Me.ckTodos.TabIndex = 389
        Me.ckTodos.TextContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ckTodos.ThemesEnabled = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._ref, Me._Nombre, Me._cat, Me.prov_})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 54)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1021, 516)
        Me.ListView1.TabIndex = 388
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_Check
        '
        Me._Check.Text = ""
        Me._Check.Width = 25
        '
        '_Id
        '
        Me._Id.Text = "Id"
        Me._Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Id.Width = 0
        '
        '_ref
        '
        Me._ref.Text = "Referencia"
        Me._ref.Width = 130
        '
        '_Nombre
        '
        Me._Nombre.Text = "Descripción"
        Me._Nombre.Width = 300
        '
        '_cat
        '
        Me._cat.Text = "Categoría"
        Me._cat.Width = 290
        '
        'prov_
        '
        Me.prov_.Text = "Proveedor"
        Me.prov_.Width = 255
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 120000
        '
        'ProductosProveedores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 633)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductosProveedores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Proveedores de productos"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents _Check As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents ckTodos As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents lblDetalle As System.Windows.Forms.Label
    Friend WithEvents _ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents _cat As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents prov_ As System.Windows.Forms.ColumnHeader
End Class
