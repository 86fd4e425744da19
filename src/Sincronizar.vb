Imports MySql.Data.MySqlClient
Imports System
Imports System.Data.OleDb
Imports System.Environment
Imports System.IO
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 in Sincronizar_Load; as an Integer it holds 0 from construction until then.
    ''' </summary>
    Dim FlagReloj As Integer
    ''' <summary>
    ''' Declared As Object, so the members of the DataSet it holds are reached through late binding;
    ''' it starts as an empty DataSet rather than Nothing.
    ''' </summary>
    Dim losDATOSComp As Object = New DataSet
    ''' <summary>
    ''' Friend, so other code in the same assembly can read or set it.
    ''' </summary>
    Friend CONTROL As Integer
    Dim flagDETENER As Boolean
    Dim FlagCrearEnTienda As Boolean
    Dim TiendaSeleccionada As String
    ''' <summary>
    ''' Nothing until a writer is assigned, so a write before that raises a NullReferenceException.
    ''' </summary>
    Dim fErrores As IO.StreamWriter
    Dim rFinal As String

    ''' <summary>
    ''' Every control is created in InitializeComponent, so none can be used before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components only hold non-control parts such as Timer1, and are released only on an
            ' explicit Dispose, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In a Finally block so the base form is always disposed, even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelSync = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btnBelvebex = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnGlobalroot = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lblCerrar = New System.Windows.Forms.Label()
        Me.panelProveedores = New System.Windows.Forms.Panel()
        Me.cbTemporada = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.btnAceptarProveedor = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbProveedor = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.PanelTiendas = New System.Windows.Forms.Panel()
        Me.btnAceptarTienda = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cbTiendas = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.lblDetener = New System.Windows.Forms.Label()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.lblSync = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.PanelSync, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSync.SuspendLayout()
        Me.panelProveedores.SuspendLayout()
        CType(Me.cbTemporada, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTiendas.SuspendLayout()
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelSync
        '
        Me.PanelSync.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.GradientActiveCaption, System.Drawing.SystemColors.Window)
        Me.PanelSync.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.PanelSync.Controls.Add(Me.btnBelvebex)
        Me.PanelSync.Controls.Add(Me.btnGlobalroot)
        Me.PanelSync.Controls.Add(Me.lblCerrar)
        Me.PanelSync.Controls.Add(Me.panelProveedores)
        Me.PanelSync.Controls.Add(Me.PanelTiendas)
        Me.PanelSync.Controls.Add(Me.lblDetener)
        Me.PanelSync.Controls.Add(Me.lblDetalle)
        Me.PanelSync.Controls.Add(Me.lblSync)
        Me.PanelSync.Controls.Add(Me.Label1)
        Me.PanelSync.Location = New System.Drawing.Point(-2, -3)
        Me.PanelSync.Name = "PanelSync"
        Me.PanelSync.Size = New System.Drawing.Size(904, 352)
        Me.PanelSync.TabIndex = 325
        '
        'btnBelvebex
        '
        Me.btnBelvebex.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnBelvebex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBelvebex.ForeColor = System.Drawing.Color.Navy
        Me.btnBelvebex.Location = New System.Drawing.Point(23, 300)
        Me.btnBelvebex.Name = "btnBelvebex"
        Me.btnBelvebex.Size = New System.Drawing.Size(105, 21)
        Me.btnBelvebex.TabIndex = 368
        Me.btnBelvebex.Text = "Belvebex"
        Me.btnBelvebex.UseVisualStyle = True
        Me.btnBelvebex.Visible = False
        '
        'btnGlobalroot
        '
        Me.btnGlobalroot.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnGlobalroot.ForeColor = System.Drawing.Color.Navy
        Me.btnGlobalroot.Location = New System.Drawing.Point(377, 310)
        Me.btnGlobalroot.Name = "btnGlobalroot"
        Me.btnGlobalroot.Size = New System.Drawing.Size(150, 21)
        Me.btnGlobalroot.TabIndex = 369
        Me.btnGlobalroot.Text = "Restablecer carpetas"
        Me.btnGlobalroot.UseVisualStyle = True
        Me.btnGlobalroot.Visible = False
        '
        'lblCerrar
        '
        Me.lblCerrar.AutoSize = True
        Me.lblCerrar.BackColor = System.Drawing.Color.Transparent
        Me.lblCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerrar.ForeColor = System.Drawing.Color.Navy
        Me.lblCerrar.Location = New System.Drawing.Point(828, 38)
        Me.lblCerrar.Name = "lblCerrar"
        Me.lblCerrar.Size = New System.Drawing.Size(53, 15)
        Me.lblCerrar.TabIndex = 6
        Me.lblCerrar.Text = "Cerrar ..."
        '
        'panelProveedores
        '
        Me.panelProveedores.Controls.Add(Me.cbTemporada)
        Me.panelProveedores.Controls.Add(Me.btnAceptarProveedor)
        Me.panelProveedores.Controls.Add(Me.cbProveedor)
        Me.panelProveedores.Location = New System.Drawing.Point(277, 220)
        Me.panelProveedores.Name = "panelProveedores"
        Me.panelProveedores.Size = New System.Drawing.Size(501, 83)
        Me.panelProveedores.TabIndex = 5
        Me.panelProveedores.Visible = False
        '
        'cbTemporada
        '
        Me.cbTemporada.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTemporada.Location = New System.Drawing.Point(12, 46)
        Me.cbTemporada.Name = "cbTemporada"
        Me.cbTemporada.Size = New System.Drawing.Size(185, 21)
        Me.cbTemporada.Sorted = True
        Me.cbTemporada.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTemporada.TabIndex = 367
        Me.cbTemporada.Text = ">> Seleccione temporada <<"
        '
        'btnAceptarProveedor
        '
        Me.btnAceptarProveedor.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAceptarProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptarProveedor.ForeColor = System.Drawing.Color.Navy
        Me.btnAceptarProveedor.Location = New System.Drawing.Point(380, 19)
        Me.btnAceptarProveedor.Name = "btnAceptarProveedor"
        Me.btnAceptarProveedor.Size = New System.Drawing.Size(105, 21)
        Me.btnAceptarProveedor.TabIndex = 366
        Me.btnAceptarProveedor.Text = "Aceptar"
        Me.btnAceptarProveedor.UseVisualStyle = True
        '
        'cbProveedor
        '
        Me.cbProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbProveedor.Location = New System.Drawing.Point(12, 19)
        Me.cbProveedor.Name = "cbProveedor"
        Me.cbProveedor.Size = New System.Drawing.Size(347, 21)
        Me.cbProveedor.Sorted = True
        Me.cbProveedor.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbProveedor.TabIndex = 365
        Me.cbProveedor.Text = ">> Seleccione proveedor <<"
        '
        'PanelTiendas
        '
        Me.PanelTiendas.Controls.Add(Me.btnAceptarTienda)
        Me.PanelTiendas.Controls.Add(Me.cbTiendas)
        Me.PanelTiendas.Location = New System.Drawing.Point(380, 193)
        Me.PanelTiendas.Name = "PanelTiendas"
        Me.PanelTiendas.Size = New System.Drawing.Size(501, 57)
        Me.PanelTiendas.TabIndex = 4
        Me.PanelTiendas.Visible = False
        '
        'btnAceptarTienda
        '
        Me.btnAceptarTienda.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnAceptarTienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptarTienda.ForeColor = System.Drawing.Color.Navy
        Me.btnAceptarTienda.Location = New System.Drawing.Point(380, 19)
        Me.btnAceptarTienda.Name = "btnAceptarTienda"
        Me.btnAceptarTienda.Size = New System.Drawing.Size(105, 21)
        Me.btnAceptarTienda.TabIndex = 366
        Me.btnAceptarTienda.Text = "Aceptar"
        Me.btnAceptarTienda.UseVisualStyle = True
        '
        'cbTiendas
        '
        Me.cbTiendas.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cbTiendas.Location = New System.Drawing.Point(12, 19)
        Me.cbTiendas.Name = "cbTiendas"
        Me.cbTiendas.Size = New System.Drawing.Size(347, 21)
        Me.cbTiendas.Sorted = True
        Me.cbTiendas.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.cbTiendas.TabIndex = 365
        Me.cbTiendas.Text = ">> Seleccione tienda <<"
        '
        'lblDetener
        '
        Me.lblDetener.AutoSize = True
        Me.lblDetener.BackColor = System.Drawing.Color.Transparent
        Me.lblDetener.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetener.ForeColor = System.Drawing.Color.Navy
        Me.lblDetener.Location = New System.Drawing.Point(828, 13)
        Me.lblDetener.Name = "lblDetener"
        Me.lblDetener.Size = New System.Drawing.Size(60, 15)
        Me.lblDetener.TabIndex = 3
        Me.lblDetener.Text = "Detener..."
        '
        'lblDetalle
        '
        Me.lblDetalle.BackColor = System.Drawing.Color.Transparent
        Me.lblDetalle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetalle.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblDetalle.Location = New System.Drawing.Point(3, 151)
        Me.lblDetalle.Name = "lblDetalle"
        Me.lblDetalle.Size = New System.Drawing.Size(894, 29)
        Me.lblDetalle.TabIndex = 2
        Me.lblDetalle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSync
        '
        Me.lblSync.BackColor = System.Drawing.Color.Transparent
        Me.lblSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSync.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblSync.Location = New System.Drawing.Point(3, 101)
        Me.lblSync.Name = "lblSync"
        Me.lblSync.Size = New System.Drawing.Size(894, 196)
        Me.lblSync.TabIndex = 1
        Me.lblSync.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(894, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Espere un momento. Sincronizando datos con prestashop ..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Sincronizar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 348)
        Me.Controls.Add(Me.PanelSync)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Sincronizar"
        Me.Opacity = 0.8R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizar"
        CType(Me.PanelSync, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSync.ResumeLayout(False)
        Me.PanelSync.PerformLayout()
        Me.panelProveedores.ResumeLayout(False)
        CType(Me.cbTemporada, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTiendas.ResumeLayout(False)
        CType(Me.cbTiendas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Each WithEvents field is Nothing until InitializeComponent assigns it, and WithEvents lets
    ''' methods bind to its events with Handles clauses.
    ''' </summary>
    Friend WithEvents PanelSync As Syncfusion.Windows.Forms.Tools.GradientPanel
    ''' <summary>
    ''' lblSync spans y 101 to 297 (101 + 196), so lblDetalle, at y 151 with height 29, lies inside
    ''' its area; both start with no text.
    ''' </summary>
    Friend WithEvents lblSync As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Created with the components container, so components.Dispose in Dispose releases it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblDetalle As System.Windows.Forms.Label
    Friend WithEvents lblDetener As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' PanelTiendas and panelProveedores start with Visible set to False and stay hidden until code
    ''' shows them.
    ''' </summary>
    Friend WithEvents PanelTiendas As System.Windows.Forms.Panel
    Friend WithEvents cbTiendas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents btnAceptarTienda As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents panelProveedores As System.Windows.Forms.Panel
    Friend WithEvents btnAceptarProveedor As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbProveedor As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbTemporada As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents lblCerrar As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnBelvebex As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnGlobalroot As Syncfusion.Windows.Forms.ButtonAdv

    ''' <summary>
    ''' Runs once, after the constructor and before the form is first shown.
    ''' </summary>
    Private Sub Sincronizar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Timer1 is enabled in InitializeComponent with a 1000 ms interval, so it is already
        ' running when this flag is set.
        FlagReloj = 1

    End Sub

End Class
