<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductosDesuso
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductosDesuso))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.btnEanDuplicado = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnDesuso = New Syncfusion.Windows.Forms.ButtonAdv
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.btnIntroducirTienda = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnUnidadesSel = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnDuplicadosTienda = New Syncfusion.Windows.Forms.ButtonAdv
        Me.lblAviso = New System.Windows.Forms.Label
        Me.btnDesmarcar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnMarcar = New Syncfusion.Windows.Forms.ButtonAdv
        Me.Label19 = New System.Windows.Forms.Label
        Me.cbCategoria = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.lblDetalle = New System.Windows.Forms.Label
        Me.ckTodos = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me._Check = New System.Windows.Forms.ColumnHeader
        Me._Id = New System.Windows.Forms.ColumnHeader
        Me._ref = New System.Windows.Forms.ColumnHeader
        Me._Nombre = New System.Windows.Forms.ColumnHeader
        Me._cat = New System.Windows.Forms.ColumnHeader
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btnExcel = New Syncfusion.Windows.Forms.ButtonAdv
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnExcel)
        Me.PanelLineas.Controls.Add(Me.btnEanDuplicado)
        Me.PanelLineas.Controls.Add(Me.btnDesuso)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.btnIntroducirTienda)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.btnUnidadesSel)
        Me.PanelLineas.Controls.Add(Me.btnDuplicadosTienda)
        Me.PanelLineas.Controls.Add(Me.lblAviso)
        Me.PanelLineas.Controls.Add(Me.btnDesmarcar)
        Me.PanelLineas.Controls.Add(Me.btnMarcar)
        Me.PanelLineas.Controls.Add(Me.Label19)
        Me.PanelLineas.Controls.Add(Me.cbCategoria)
        Me.PanelLineas.Controls.Add(Me.lblDetalle)
        Me.PanelLineas.Controls.Add(Me.ckTodos)
        Me.PanelLineas.Controls.Add(Me.ListView1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-5, -7)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(750, 704)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnEanDuplicado
        '
        Me.btnEanDuplicado.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnEanDuplicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEanDuplicado.ForeColor = System.Drawing.Color.Black
        Me.btnEanDuplicado.Location = New System.Drawing.Point(232, 628)
        Me.btnEanDuplicado.Name = "btnEanDuplicado"
        Me.btnEanDuplicado.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.btnEanDuplicado.Size = New System.Drawing.Size(220, 30)
        Me.btnEanDuplicado.TabIndex = 403
        Me.btnEanDuplicado.Text = "Cargar productos con ean13 duplicado"
        Me.btnEanDuplicado.UseVisualStyle = True
        '
        'btnDesuso
        '
        Me.btnDesuso.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDesuso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesuso.ForeColor = System.Drawing.Color.Navy
        Me.btnDesuso.Location = New System.Drawing.Point(16, 592)
        Me.btnDesuso.Name = "btnDesuso"
        Me.btnDesuso.Size = New System.Drawing.Size(163, 30)
        Me.btnDesuso.TabIndex = 402
        Me.btnDesuso.Text = "Cargar productos en desuso"
        Me.btnDesuso.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(500, 592)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(233, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.cbTiendas.TabIndex = 401
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'btnIntroducirTienda
        '
        Me.btnIntroducirTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnIntroducirTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIntroducirTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnIntroducirTienda.Location = New System.Drawing.Point(500, 619)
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
        Me.btnDetener.Location = New System.Drawing.Point(500, 664)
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
        Me.btnBorrar.Location = New System.Drawing.Point(16, 651)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.btnBorrar.Size = New System.Drawing.Size(163, 43)
        Me.btnBorrar.TabIndex = 398
        Me.btnBorrar.Text = "Borrar definitivamente seleccionados"
        Me.btnBorrar.UseVisualStyle = True
        '
        'btnUnidadesSel
        '
        Me.btnUnidadesSel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnUnidadesSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadesSel.ForeColor = System.Drawing.Color.Black
        Me.btnUnidadesSel.Location = New System.Drawing.Point(232, 592)
        Me.btnUnidadesSel.Name = "btnUnidadesSel"
        Me.btnUnidadesSel.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.btnUnidadesSel.Size = New System.Drawing.Size(220, 30)
        Me.btnUnidadesSel.TabIndex = 397
        Me.btnUnidadesSel.Text = "Cargar productos con referencia duplicada"
        Me.btnUnidadesSel.UseVisualStyle = True
        '
        'btnDuplicadosTienda
        '
        Me.btnDuplicadosTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDuplicadosTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicadosTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnDuplicadosTienda.Location = New System.Drawing.Point(16, 628)
        Me.btnDuplicadosTienda.Name = "btnDuplicadosTienda"
        Me.btnDuplicadosTienda.Size = New System.Drawing.Size(163, 48)
        Me.btnDuplicadosTienda.TabIndex = 396
        Me.btnDuplicadosTienda.Text = "Cargar de los en desuso los duplicado (ref.) en tienda"
        Me.btnDuplicadosTienda.UseVisualStyle = True
        Me.btnDuplicadosTienda.Visible = False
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
        Me.btnDesmarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDesmarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesmarcar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDesmarcar.Location = New System.Drawing.Point(500, 30)
        Me.btnDesmarcar.Name = "btnDesmarcar"
        Me.btnDesmarcar.Size = New System.Drawing.Size(71, 17)
        Me.btnDesmarcar.TabIndex = 394
        Me.btnDesmarcar.Text = "Desmarcar"
        Me.btnDesmarcar.UseVisualStyle = True
        '
        'btnMarcar
        '
        Me.btnMarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnMarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarcar.ForeColor = System.Drawing.Color.Green
        Me.btnMarcar.Location = New System.Drawing.Point(500, 10)
        Me.btnMarcar.Name = "btnMarcar"
        Me.btnMarcar.Size = New System.Drawing.Size(71, 17)
        Me.btnMarcar.TabIndex = 393
        Me.btnMarcar.Text = "Marcar"
        Me.btnMarcar.UseVisualStyle = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(74, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 13)
        Me.Label19.TabIndex = 392
        Me.Label19.Text = "Categorías"
        '
        'cbCategoria
        '
        Me.cbCategoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbCategoria.Location = New System.Drawing.Point(143, 27)
        Me.cbCategoria.Name = "cbCategoria"
        Me.cbCategoria.Size = New System.Drawing.Size(347, 21)
        Me.cbCategoria.Sorted = True
        Me.cbCategoria.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._Id, Me._ref, Me._Nombre, Me._cat})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 54)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(738, 532)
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
        Me._cat.Width = 200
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
        'btnExcel
        '
        Me.btnExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExcel.Location = New System.Drawing.Point(270, 662)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(182, 32)
        Me.btnExcel.TabIndex = 405
        Me.btnExcel.Text = "Preparar albarán digital"
        Me.btnExcel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.UseVisualStyle = False
        Me.btnExcel.Visible = False
        '
        'ProductosDesuso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 691)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductosDesuso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Productos en desuso y duplicidades"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategoria, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents btnDesmarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnMarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbCategoria As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents _cat As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnUnidadesSel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnDuplicadosTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnIntroducirTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnDesuso As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnEanDuplicado As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnExcel As Syncfusion.Windows.Forms.ButtonAdv
End Class
