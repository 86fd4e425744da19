<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AtributosDesuso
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AtributosDesuso))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnCargarTodos = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnCargar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnIntroducirTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.ckTodos = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._Check = New System.Windows.Forms.ColumnHeader()
        Me._Id = New System.Windows.Forms.ColumnHeader()
        Me._ref = New System.Windows.Forms.ColumnHeader()
        Me._Nombre = New System.Windows.Forms.ColumnHeader()
        Me.attr = New System.Windows.Forms.ColumnHeader()
        Me.ean = New System.Windows.Forms.ColumnHeader()
        Me.Cantidad = New System.Windows.Forms.ColumnHeader()
        Me.id_combi = New System.Windows.Forms.ColumnHeader()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnCargarTodos)
        Me.PanelLineas.Controls.Add(Me.btnCargar)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.btnIntroducirTienda)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.lblAviso)
        Me.PanelLineas.Controls.Add(Me.lblDetalle)
        Me.PanelLineas.Controls.Add(Me.ckTodos)
        Me.PanelLineas.Controls.Add(Me.ListView1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-5, -7)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(876, 704)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnCargarTodos
        '
        Me.btnCargarTodos.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCargarTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarTodos.ForeColor = System.Drawing.Color.Navy
        Me.btnCargarTodos.Location = New System.Drawing.Point(16, 628)
        Me.btnCargarTodos.Name = "btnCargarTodos"
        Me.btnCargarTodos.Size = New System.Drawing.Size(163, 30)
        Me.btnCargarTodos.TabIndex = 403
        Me.btnCargarTodos.Text = "Consultar todos los atributos"
        Me.btnCargarTodos.UseVisualStyle = True
        '
        'btnCargar
        '
        Me.btnCargar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCargar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargar.ForeColor = System.Drawing.Color.Navy
        Me.btnCargar.Location = New System.Drawing.Point(16, 592)
        Me.btnCargar.Name = "btnCargar"
        Me.btnCargar.Size = New System.Drawing.Size(163, 30)
        Me.btnCargar.TabIndex = 402
        Me.btnCargar.Text = "Cargar atributos no usados"
        Me.btnCargar.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(607, 592)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(233, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbTiendas.TabIndex = 401
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'btnIntroducirTienda
        '
        Me.btnIntroducirTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnIntroducirTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIntroducirTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnIntroducirTienda.Location = New System.Drawing.Point(607, 619)
        Me.btnIntroducirTienda.Name = "btnIntroducirTienda"
        Me.btnIntroducirTienda.Size = New System.Drawing.Size(233, 30)
        Me.btnIntroducirTienda.TabIndex = 400
        Me.btnIntroducirTienda.Text = "Introducir en tienda los seleccionados"
        Me.btnIntroducirTienda.UseVisualStyle = True
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(607, 664)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(233, 30)
        Me.btnDetener.TabIndex = 399
        Me.btnDetener.Text = "Detener la carga !!  (doble clic)"
        Me.btnDetener.UseVisualStyle = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(317, 592)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.btnBorrar.Size = New System.Drawing.Size(147, 44)
        Me.btnBorrar.TabIndex = 398
        Me.btnBorrar.Text = "Borrar definitivamente atributos seleccionados"
        Me.btnBorrar.UseVisualStyle = True
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.Transparent
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Blue
        Me.lblAviso.Location = New System.Drawing.Point(493, 35)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(347, 13)
        Me.lblAviso.TabIndex = 395
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.ckTodos.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Plain
        Me.ckTodos.TabIndex = 389
        Me.ckTodos.TextContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ckTodos.ThemesEnabled = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._ref, Me._Nombre, Me.attr, Me.ean, Me.Cantidad, Me.id_combi})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 54)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(864, 532)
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
        'attr
        '
        Me.attr.Text = "Atributo"
        Me.attr.Width = 200
        '
        'ean
        '
        Me.ean.Text = "ean13"
        Me.ean.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ean.Width = 120
        '
        'Cantidad
        '
        Me.Cantidad.Text = "Unid."
        Me.Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'id_combi
        '
        Me.id_combi.Text = "id_combi"
        Me.id_combi.Width = 0
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 120000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'AtributosDesuso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 691)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AtributosDesuso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Atributos en desuso"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents attr As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnIntroducirTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnCargar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ean As System.Windows.Forms.ColumnHeader
    Friend WithEvents Cantidad As System.Windows.Forms.ColumnHeader
    Friend WithEvents id_combi As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCargarTodos As Syncfusion.Windows.Forms.ButtonAdv
End Class
