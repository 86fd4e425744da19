<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductosMarcas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductosMarcas))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnCargarHuerfanos = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.btnDesmarcar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnMarcar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbCategoria = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.ckTodos = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._Check = New System.Windows.Forms.ColumnHeader()
        Me._Id = New System.Windows.Forms.ColumnHeader()
        Me._ref = New System.Windows.Forms.ColumnHeader()
        Me._Nombre = New System.Windows.Forms.ColumnHeader()
        Me._marc = New System.Windows.Forms.ColumnHeader()
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnCargarHuerfanos)
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.lblAviso)
        Me.PanelLineas.Controls.Add(Me.btnDesmarcar)
        Me.PanelLineas.Controls.Add(Me.btnMarcar)
        Me.PanelLineas.Controls.Add(Me.Label19)
        Me.PanelLineas.Controls.Add(Me.cbCategoria)
        Me.PanelLineas.Controls.Add(Me.lblDetalle)
        Me.PanelLineas.Controls.Add(Me.ckTodos)
        Me.PanelLineas.Controls.Add(Me.ListView1)
        Me.PanelLineas.Controls.Add(Me.btnGuardar)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-5, -7)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(1015, 679)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnCargarHuerfanos
        '
        Me.btnCargarHuerfanos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnCargarHuerfanos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarHuerfanos.ForeColor = System.Drawing.Color.Blue
        Me.btnCargarHuerfanos.Location = New System.Drawing.Point(31, 641)
        Me.btnCargarHuerfanos.Name = "btnCargarHuerfanos"
        Me.btnCargarHuerfanos.Size = New System.Drawing.Size(304, 23)
        Me.btnCargarHuerfanos.TabIndex = 400
        Me.btnCargarHuerfanos.Text = "Cargar productos huérfanos de marca"
        Me.btnCargarHuerfanos.UseVisualStyle = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(371, 576)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.btnBorrar.Size = New System.Drawing.Size(162, 57)
        Me.btnBorrar.TabIndex = 399
        Me.btnBorrar.Text = "Borrar definitivamente productos seleccionados"
        Me.btnBorrar.UseVisualStyle = True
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
        'btnDesmarcar
        '
        Me.btnDesmarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnDesmarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesmarcar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDesmarcar.Location = New System.Drawing.Point(31, 610)
        Me.btnDesmarcar.Name = "btnDesmarcar"
        Me.btnDesmarcar.Size = New System.Drawing.Size(304, 23)
        Me.btnDesmarcar.TabIndex = 394
        Me.btnDesmarcar.Text = "Desmarcar los productos de la marca seleccionada"
        Me.btnDesmarcar.UseVisualStyle = True
        '
        'btnMarcar
        '
        Me.btnMarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnMarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarcar.ForeColor = System.Drawing.Color.Green
        Me.btnMarcar.Location = New System.Drawing.Point(31, 576)
        Me.btnMarcar.Name = "btnMarcar"
        Me.btnMarcar.Size = New System.Drawing.Size(304, 23)
        Me.btnMarcar.TabIndex = 393
        Me.btnMarcar.Text = "Marcar los productos de la marca seleccionada"
        Me.btnMarcar.UseVisualStyle = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(354, 30)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 392
        Me.Label19.Text = "Marcas"
        '
        'cbCategoria
        '
        Me.cbCategoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCategoria.Location = New System.Drawing.Point(407, 27)
        Me.cbCategoria.Name = "cbCategoria"
        Me.cbCategoria.Size = New System.Drawing.Size(347, 21)
        Me.cbCategoria.Sorted = True
        Me.cbCategoria.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbCategoria.TabIndex = 391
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
        Me.ckTodos.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._ref, Me._Nombre, Me._marc})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 54)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(749, 516)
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
        '_marc
        '
        Me._marc.Text = "Marca"
        Me._marc.Width = 290
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2010
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.Navy
        Me.btnGuardar.Location = New System.Drawing.Point(550, 576)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(204, 57)
        Me.btnGuardar.TabIndex = 387
        Me.btnGuardar.Text = "Cambiar productos a la marca seleccionada"
        Me.btnGuardar.UseVisualStyle = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 120000
        '
        'ProductosMarcas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 667)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductosMarcas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Marcas de productos"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnGuardar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents _Check As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents ckTodos As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents lblDetalle As System.Windows.Forms.Label
    Friend WithEvents _ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDesmarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnMarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbCategoria As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents _marc As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnCargarHuerfanos As Syncfusion.Windows.Forms.ButtonAdv
End Class
