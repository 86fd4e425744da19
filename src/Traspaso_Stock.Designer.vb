<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Traspaso_Stock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Traspaso_Stock))
        Me.PanelLineas = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnIntroducirEnTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnBorrar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnActualizar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendasGestion = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cCantidadGestion = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.cPrecioGestion = New Syncfusion.Windows.Forms.Tools.CurrencyTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBarrasGestion = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.lblNombreArticuloGestion = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEstado = New System.Windows.Forms.Label()
        Me.cbDetienda = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.cbAtienda = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtBarras = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.btnAceptar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNombreArticulo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.cbTiendasGestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCantidadGestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPrecioGestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarrasGestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbDetienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAtienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLineas
        '
        Me.PanelLineas.BackColor = System.Drawing.Color.White
        Me.PanelLineas.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.DarkHorizontal, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.Color.White)
        Me.PanelLineas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelLineas.Controls.Add(Me.btnIntroducirEnTienda)
        Me.PanelLineas.Controls.Add(Me.btnBorrar)
        Me.PanelLineas.Controls.Add(Me.btnActualizar)
        Me.PanelLineas.Controls.Add(Me.cbTiendasGestion)
        Me.PanelLineas.Controls.Add(Me.Label10)
        Me.PanelLineas.Controls.Add(Me.Label9)
        Me.PanelLineas.Controls.Add(Me.cCantidadGestion)
        Me.PanelLineas.Controls.Add(Me.cPrecioGestion)
        Me.PanelLineas.Controls.Add(Me.Label4)
        Me.PanelLineas.Controls.Add(Me.txtBarrasGestion)
        Me.PanelLineas.Controls.Add(Me.lblNombreArticuloGestion)
        Me.PanelLineas.Controls.Add(Me.Label8)
        Me.PanelLineas.Controls.Add(Me.Label6)
        Me.PanelLineas.Controls.Add(Me.Label5)
        Me.PanelLineas.Controls.Add(Me.lblEstado)
        Me.PanelLineas.Controls.Add(Me.cbDetienda)
        Me.PanelLineas.Controls.Add(Me.cbAtienda)
        Me.PanelLineas.Controls.Add(Me.ProgressBar1)
        Me.PanelLineas.Controls.Add(Me.txtBarras)
        Me.PanelLineas.Controls.Add(Me.btnAceptar)
        Me.PanelLineas.Controls.Add(Me.cbTiendas)
        Me.PanelLineas.Controls.Add(Me.Label3)
        Me.PanelLineas.Controls.Add(Me.Label2)
        Me.PanelLineas.Controls.Add(Me.lblNombreArticulo)
        Me.PanelLineas.Controls.Add(Me.Label1)
        Me.PanelLineas.Controls.Add(Me.ShapeContainer1)
        Me.PanelLineas.IgnoreThemeBackground = True
        Me.PanelLineas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PanelLineas.Location = New System.Drawing.Point(-6, 0)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(778, 571)
        Me.PanelLineas.TabIndex = 279
        Me.PanelLineas.ThemesEnabled = True
        '
        'btnIntroducirEnTienda
        '
        Me.btnIntroducirEnTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnIntroducirEnTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIntroducirEnTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnIntroducirEnTienda.Location = New System.Drawing.Point(485, 355)
        Me.btnIntroducirEnTienda.Name = "btnIntroducirEnTienda"
        Me.btnIntroducirEnTienda.Size = New System.Drawing.Size(109, 21)
        Me.btnIntroducirEnTienda.TabIndex = 388
        Me.btnIntroducirEnTienda.Text = "Introducir en tienda"
        Me.btnIntroducirEnTienda.UseVisualStyle = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.Navy
        Me.btnBorrar.Location = New System.Drawing.Point(33, 355)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(138, 21)
        Me.btnBorrar.TabIndex = 387
        Me.btnBorrar.Text = "Quitar producto de tienda"
        Me.btnBorrar.UseVisualStyle = True
        '
        'btnActualizar
        '
        Me.btnActualizar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnActualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActualizar.ForeColor = System.Drawing.Color.Navy
        Me.btnActualizar.Location = New System.Drawing.Point(399, 355)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(80, 21)
        Me.btnActualizar.TabIndex = 386
        Me.btnActualizar.Text = "Actualizar"
        Me.btnActualizar.UseVisualStyle = True
        '
        'cbTiendasGestion
        '
        Me.cbTiendasGestion.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendasGestion.Location = New System.Drawing.Point(33, 264)
        Me.cbTiendasGestion.Name = "cbTiendasGestion"
        Me.cbTiendasGestion.Size = New System.Drawing.Size(313, 21)
        Me.cbTiendasGestion.Sorted = True
        Me.cbTiendasGestion.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Blue
        Me.cbTiendasGestion.TabIndex = 385
        Me.cbTiendasGestion.Text = ">> Seleccione tienda <<"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(552, 301)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 384
        Me.Label10.Text = "Precio"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(422, 301)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 383
        Me.Label9.Text = "Cantidad"
        '
        'cCantidadGestion
        '
        Me.cCantidadGestion.BackColor = System.Drawing.SystemColors.Control
        Me.cCantidadGestion.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cCantidadGestion.BorderColor = System.Drawing.Color.Navy
        Me.cCantidadGestion.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cCantidadGestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cCantidadGestion.CurrencyDecimalDigits = 3
        Me.cCantidadGestion.CurrencySymbol = ""
        Me.cCantidadGestion.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.cCantidadGestion.Location = New System.Drawing.Point(399, 317)
        Me.cCantidadGestion.Name = "cCantidadGestion"
        Me.cCantidadGestion.NullString = ""
        Me.cCantidadGestion.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RefreshText
        Me.cCantidadGestion.Size = New System.Drawing.Size(80, 20)
        Me.cCantidadGestion.TabIndex = 382
        Me.cCantidadGestion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cPrecioGestion
        '
        Me.cPrecioGestion.BackColor = System.Drawing.SystemColors.Control
        Me.cPrecioGestion.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.cPrecioGestion.BorderColor = System.Drawing.Color.Navy
        Me.cPrecioGestion.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.cPrecioGestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cPrecioGestion.CurrencyDecimalDigits = 3
        Me.cPrecioGestion.DecimalValue = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.cPrecioGestion.Location = New System.Drawing.Point(514, 317)
        Me.cPrecioGestion.Name = "cPrecioGestion"
        Me.cPrecioGestion.NullString = ""
        Me.cPrecioGestion.OnValidationFailed = Syncfusion.Windows.Forms.Tools.OnValidationFailed.RefreshText
        Me.cPrecioGestion.Size = New System.Drawing.Size(80, 20)
        Me.cPrecioGestion.TabIndex = 381
        Me.cPrecioGestion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(31, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(311, 18)
        Me.Label4.TabIndex = 380
        Me.Label4.Text = "GESTIÓN DE CANTIDAD Y PRECIO"
        '
        'txtBarrasGestion
        '
        Me.txtBarrasGestion.BackColor = System.Drawing.SystemColors.Control
        Me.txtBarrasGestion.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtBarrasGestion.BorderColor = System.Drawing.Color.Navy
        Me.txtBarrasGestion.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtBarrasGestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarrasGestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarrasGestion.ForeColor = System.Drawing.Color.Navy
        Me.txtBarrasGestion.Location = New System.Drawing.Point(33, 319)
        Me.txtBarrasGestion.MaxLength = 13
        Me.txtBarrasGestion.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarrasGestion.Name = "txtBarrasGestion"
        Me.txtBarrasGestion.Size = New System.Drawing.Size(102, 20)
        Me.txtBarrasGestion.TabIndex = 377
        '
        'lblNombreArticuloGestion
        '
        Me.lblNombreArticuloGestion.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticuloGestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticuloGestion.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticuloGestion.Location = New System.Drawing.Point(141, 322)
        Me.lblNombreArticuloGestion.Name = "lblNombreArticuloGestion"
        Me.lblNombreArticuloGestion.Size = New System.Drawing.Size(252, 15)
        Me.lblNombreArticuloGestion.TabIndex = 379
        Me.lblNombreArticuloGestion.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(31, 303)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 378
        Me.Label8.Text = "Producto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(31, 432)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(485, 18)
        Me.Label6.TabIndex = 376
        Me.Label6.Text = "ENTRADA DE TODOS LOS PRODUCTOS A UNA TIENDA"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(31, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(392, 18)
        Me.Label5.TabIndex = 375
        Me.Label5.Text = "TRAPASO DE PRODUCTOS ENTRE TIENDAS"
        '
        'lblEstado
        '
        Me.lblEstado.AutoSize = True
        Me.lblEstado.BackColor = System.Drawing.Color.Transparent
        Me.lblEstado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstado.ForeColor = System.Drawing.Color.Red
        Me.lblEstado.Location = New System.Drawing.Point(32, 158)
        Me.lblEstado.Name = "lblEstado"
        Me.lblEstado.Size = New System.Drawing.Size(140, 13)
        Me.lblEstado.TabIndex = 374
        Me.lblEstado.Text = "Introduzca producto"
        '
        'cbDetienda
        '
        Me.cbDetienda.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbDetienda.Location = New System.Drawing.Point(34, 78)
        Me.cbDetienda.Name = "cbDetienda"
        Me.cbDetienda.Size = New System.Drawing.Size(313, 21)
        Me.cbDetienda.Sorted = True
        Me.cbDetienda.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Blue
        Me.cbDetienda.TabIndex = 1
        Me.cbDetienda.Text = ">> Seleccione tienda <<"
        '
        'cbAtienda
        '
        Me.cbAtienda.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbAtienda.Location = New System.Drawing.Point(400, 78)
        Me.cbAtienda.Name = "cbAtienda"
        Me.cbAtienda.Size = New System.Drawing.Size(313, 21)
        Me.cbAtienda.Sorted = True
        Me.cbAtienda.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Blue
        Me.cbAtienda.TabIndex = 2
        Me.cbAtienda.Text = ">> Seleccione tienda <<"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(33, 519)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(678, 19)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 373
        Me.ProgressBar1.Value = 50
        Me.ProgressBar1.Visible = False
        '
        'txtBarras
        '
        Me.txtBarras.BackColor = System.Drawing.SystemColors.Control
        Me.txtBarras.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.txtBarras.BorderColor = System.Drawing.Color.Navy
        Me.txtBarras.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.txtBarras.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarras.ForeColor = System.Drawing.Color.Navy
        Me.txtBarras.Location = New System.Drawing.Point(34, 135)
        Me.txtBarras.MaxLength = 13
        Me.txtBarras.MinimumSize = New System.Drawing.Size(14, 10)
        Me.txtBarras.Name = "txtBarras"
        Me.txtBarras.Size = New System.Drawing.Size(102, 20)
        Me.txtBarras.TabIndex = 0
        '
        'btnAceptar
        '
        Me.btnAceptar.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.Navy
        Me.btnAceptar.Location = New System.Drawing.Point(399, 475)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(81, 21)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(34, 475)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(313, 19)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Blue
        Me.cbTiendas.TabIndex = 3
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(397, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 370
        Me.Label3.Text = "a la tienda"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(31, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 369
        Me.Label2.Text = "de la tienda"
        '
        'lblNombreArticulo
        '
        Me.lblNombreArticulo.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreArticulo.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreArticulo.Location = New System.Drawing.Point(142, 138)
        Me.lblNombreArticulo.Name = "lblNombreArticulo"
        Me.lblNombreArticulo.Size = New System.Drawing.Size(202, 15)
        Me.lblNombreArticulo.TabIndex = 368
        Me.lblNombreArticulo.Text = "..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(32, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "Producto"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(776, 569)
        Me.ShapeContainer1.TabIndex = 371
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 31
        Me.LineShape2.X2 = 701
        Me.LineShape2.Y1 = 408
        Me.LineShape2.Y2 = 408
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 34
        Me.LineShape1.X2 = 704
        Me.LineShape1.Y1 = 189
        Me.LineShape1.Y2 = 189
        '
        'Traspaso_Stock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 406)
        Me.Controls.Add(Me.PanelLineas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Traspaso_Stock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestión de productos en tienda"
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        Me.PanelLineas.PerformLayout()
        CType(Me.cbTiendasGestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCantidadGestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPrecioGestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarrasGestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbDetienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAtienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLineas As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents cbAtienda As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbDetienda As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNombreArticulo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBarras As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btnAceptar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBarrasGestion As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblNombreArticuloGestion As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cCantidadGestion As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents cPrecioGestion As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents cbTiendasGestion As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnBorrar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnActualizar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btnIntroducirEnTienda As Syncfusion.Windows.Forms.ButtonAdv
End Class
