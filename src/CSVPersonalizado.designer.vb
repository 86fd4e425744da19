<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVPersonalizado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVPersonalizado))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnOcultarLista = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnCargar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.AnyadirAlb = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbAlbaranes = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnCSVInexistentes = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ckStock = New System.Windows.Forms.CheckBox()
        Me.ckFotosUrl = New System.Windows.Forms.CheckBox()
        Me.btnDesmarcar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnMarcar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbProveedor = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnDetener = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.ckTodos = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._Check = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._ref = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._Nombre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._cat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._prov = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._id = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._catid = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnGuardar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.alb = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnOcultarLista)
        Me.PanelLineas.Controls.Add(Me.ListView2)
        Me.PanelLineas.Controls.Add(Me.btnCargar)
        Me.PanelLineas.Controls.Add(Me.AnyadirAlb)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.Controls.Add(Me.cbAlbaranes)
        Me.PanelLineas.Controls.Add(Me.btnCSVInexistentes)
        Me.PanelLineas.Controls.Add(Me.ckStock)
        Me.PanelLineas.Controls.Add(Me.ckFotosUrl)
        Me.PanelLineas.Controls.Add(Me.btnDesmarcar)
        Me.PanelLineas.Controls.Add(Me.btnMarcar)
        Me.PanelLineas.Controls.Add(Me.Label19)
        Me.PanelLineas.Controls.Add(Me.cbProveedor)
        Me.PanelLineas.Controls.Add(Me.btnDetener)
        Me.PanelLineas.Controls.Add(Me.lblAviso)
        Me.PanelLineas.Controls.Add(Me.lblDetalle)
        Me.PanelLineas.Controls.Add(Me.ckTodos)
        Me.PanelLineas.Controls.Add(Me.ListView1)
        Me.PanelLineas.Controls.Add(Me.btnGuardar)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-5, -7)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(1032, 704)
        Me.PanelLineas.TabIndex = 280
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnOcultarLista
        '
        Me.btnOcultarLista.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnOcultarLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOcultarLista.ForeColor = System.Drawing.Color.Blue
        Me.btnOcultarLista.Image = CType(resources.GetObject("btnOcultarLista.Image"), System.Drawing.Image)
        Me.btnOcultarLista.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOcultarLista.Location = New System.Drawing.Point(767, 667)
        Me.btnOcultarLista.Name = "btnOcultarLista"
        Me.btnOcultarLista.Size = New System.Drawing.Size(27, 20)
        Me.btnOcultarLista.TabIndex = 412
        Me.btnOcultarLista.UseVisualStyle = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(734, 158)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(233, 360)
        Me.ListView2.TabIndex = 411
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Albarán"
        Me.ColumnHeader1.Width = 210
        '
        'btnCargar
        '
        Me.btnCargar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnCargar.BackColor = System.Drawing.Color.Blue
        Me.btnCargar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargar.ForeColor = System.Drawing.Color.White
        Me.btnCargar.Location = New System.Drawing.Point(26, 614)
        Me.btnCargar.Name = "btnCargar"
        Me.btnCargar.Size = New System.Drawing.Size(130, 35)
        Me.btnCargar.TabIndex = 410
        Me.btnCargar.Text = "CARGAR TODOS"
        Me.btnCargar.UseVisualStyle = True
        '
        'AnyadirAlb
        '
        Me.AnyadirAlb.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.AnyadirAlb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnyadirAlb.ForeColor = System.Drawing.Color.Blue
        Me.AnyadirAlb.Location = New System.Drawing.Point(692, 667)
        Me.AnyadirAlb.Name = "AnyadirAlb"
        Me.AnyadirAlb.Size = New System.Drawing.Size(71, 17)
        Me.AnyadirAlb.TabIndex = 409
        Me.AnyadirAlb.Text = "Añadir"
        Me.AnyadirAlb.UseVisualStyle = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(307, 667)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 408
        Me.Label1.Text = "Albarán"
        '
        'cbAlbaranes
        '
        Me.cbAlbaranes.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAlbaranes.Location = New System.Drawing.Point(364, 664)
        Me.cbAlbaranes.Name = "cbAlbaranes"
        Me.cbAlbaranes.Size = New System.Drawing.Size(318, 21)
        Me.cbAlbaranes.Sorted = True
        Me.cbAlbaranes.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbAlbaranes.TabIndex = 407
        '
        'btnCSVInexistentes
        '
        Me.btnCSVInexistentes.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCSVInexistentes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCSVInexistentes.ForeColor = System.Drawing.Color.Teal
        Me.btnCSVInexistentes.Location = New System.Drawing.Point(826, 655)
        Me.btnCSVInexistentes.Name = "btnCSVInexistentes"
        Me.btnCSVInexistentes.Size = New System.Drawing.Size(106, 30)
        Me.btnCSVInexistentes.TabIndex = 406
        Me.btnCSVInexistentes.Text = "Crear CSV de entre los productos seleccionados, productos y combinaciones que NO " & _
            "está en Prestashop"
        Me.btnCSVInexistentes.UseVisualStyle = True
        Me.btnCSVInexistentes.Visible = False
        '
        'ckStock
        '
        Me.ckStock.AutoSize = True
        Me.ckStock.Checked = True
        Me.ckStock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckStock.ForeColor = System.Drawing.Color.Navy
        Me.ckStock.Location = New System.Drawing.Point(939, 672)
        Me.ckStock.Name = "ckStock"
        Me.ckStock.Size = New System.Drawing.Size(83, 17)
        Me.ckStock.TabIndex = 405
        Me.ckStock.Text = "Vigilar stock"
        Me.ckStock.UseVisualStyleBackColor = True
        Me.ckStock.Visible = False
        '
        'ckFotosUrl
        '
        Me.ckFotosUrl.AutoSize = True
        Me.ckFotosUrl.ForeColor = System.Drawing.Color.Navy
        Me.ckFotosUrl.Location = New System.Drawing.Point(939, 655)
        Me.ckFotosUrl.Name = "ckFotosUrl"
        Me.ckFotosUrl.Size = New System.Drawing.Size(84, 17)
        Me.ckFotosUrl.TabIndex = 404
        Me.ckFotosUrl.Text = "Fotos por url"
        Me.ckFotosUrl.UseVisualStyleBackColor = True
        Me.ckFotosUrl.Visible = False
        '
        'btnDesmarcar
        '
        Me.btnDesmarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDesmarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesmarcar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDesmarcar.Location = New System.Drawing.Point(692, 634)
        Me.btnDesmarcar.Name = "btnDesmarcar"
        Me.btnDesmarcar.Size = New System.Drawing.Size(71, 17)
        Me.btnDesmarcar.TabIndex = 403
        Me.btnDesmarcar.Text = "Desmarcar"
        Me.btnDesmarcar.UseVisualStyle = True
        '
        'btnMarcar
        '
        Me.btnMarcar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnMarcar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarcar.ForeColor = System.Drawing.Color.Green
        Me.btnMarcar.Location = New System.Drawing.Point(692, 614)
        Me.btnMarcar.Name = "btnMarcar"
        Me.btnMarcar.Size = New System.Drawing.Size(71, 17)
        Me.btnMarcar.TabIndex = 402
        Me.btnMarcar.Text = "Marcar"
        Me.btnMarcar.UseVisualStyle = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(292, 626)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 401
        Me.Label19.Text = "Proveedor"
        '
        'cbProveedor
        '
        Me.cbProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbProveedor.Location = New System.Drawing.Point(364, 623)
        Me.cbProveedor.Name = "cbProveedor"
        Me.cbProveedor.Size = New System.Drawing.Size(318, 21)
        Me.cbProveedor.Sorted = True
        Me.cbProveedor.Style = Syncfusion.Windows.Forms.VisualStyle.Metro
        Me.cbProveedor.TabIndex = 400
        '
        'btnDetener
        '
        Me.btnDetener.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetener.ForeColor = System.Drawing.Color.Red
        Me.btnDetener.Location = New System.Drawing.Point(804, 614)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(197, 30)
        Me.btnDetener.TabIndex = 399
        Me.btnDetener.Text = "Detener la carga !!  (doble clic)"
        Me.btnDetener.UseVisualStyle = True
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.Transparent
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Blue
        Me.lblAviso.Location = New System.Drawing.Point(663, 10)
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
        Me.lblDetalle.Location = New System.Drawing.Point(154, 23)
        Me.lblDetalle.Name = "lblDetalle"
        Me.lblDetalle.Size = New System.Drawing.Size(617, 16)
        Me.lblDetalle.TabIndex = 390
        Me.lblDetalle.Text = "Haga la selección de los productos. Para todos, pulse CARGAR TODOS ..."
        '
        'ckTodos
        '
        Me.ckTodos.BackColor = System.Drawing.Color.Transparent
        Me.ckTodos.Location = New System.Drawing.Point(7, 14)
        Me.ckTodos.Name = "ckTodos"
        Me.ckTodos.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckTodos.Size = New System.Drawing.Size(25, 19)
        Me.ckTodos.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Metro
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
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Check, Me._ref, Me._Nombre, Me._cat, Me._prov, Me._id, Me._catid, Me.alb})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 42)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1020, 566)
        Me.ListView1.TabIndex = 388
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_Check
        '
        Me._Check.Text = ""
        Me._Check.Width = 25
        '
        '_ref
        '
        Me._ref.Text = "Referencia"
        Me._ref.Width = 130
        '
        '_Nombre
        '
        Me._Nombre.Text = "Descripción"
        Me._Nombre.Width = 380
        '
        '_cat
        '
        Me._cat.Text = "Categoría"
        Me._cat.Width = 230
        '
        '_prov
        '
        Me._prov.Text = "Proveedor"
        Me._prov.Width = 230
        '
        '_id
        '
        Me._id.Text = "id"
        Me._id.Width = 0
        '
        '_catid
        '
        Me._catid.Width = 0
        '
        'btnGuardar
        '
        Me.btnGuardar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.Navy
        Me.btnGuardar.Location = New System.Drawing.Point(26, 655)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(130, 30)
        Me.btnGuardar.TabIndex = 387
        Me.btnGuardar.Text = "Crear CSV"
        Me.btnGuardar.UseVisualStyle = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 120000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1500
        '
        'alb
        '
        Me.alb.Text = "Albarán"
        Me.alb.Width = 0
        '
        'CSVPersonalizado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 691)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVPersonalizado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSV Personalizado"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cbAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckTodos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnGuardar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents _Check As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents ckTodos As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents lblDetalle As System.Windows.Forms.Label
    Friend WithEvents _ref As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents _cat As System.Windows.Forms.ColumnHeader
    Friend WithEvents _prov As System.Windows.Forms.ColumnHeader
    Friend WithEvents _id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _catid As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDesmarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnMarcar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cbProveedor As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ckFotosUrl As System.Windows.Forms.CheckBox
    Friend WithEvents ckStock As System.Windows.Forms.CheckBox
    Friend WithEvents btnCSVInexistentes As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents AnyadirAlb As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbAlbaranes As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnCargar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOcultarLista As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents alb As System.Windows.Forms.ColumnHeader
End Class
