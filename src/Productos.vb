' Partial form class for editing products: a constructor that builds the controls, a Dispose
' override, and fields for the controls and the editing state. The controls include a Prestashop
' tab with its text boxes and checkbox, a photo tab with six picture slots, previous and next
' record buttons, a timer and a brand combo box. The private flags and strings below start as
' False or Nothing, and other parts of the class set them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Productos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before anything uses the WithEvents fields, because until then
    ''' every control field is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form still releases its handle and child controls even
        ' if disposing the component container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True). The
            ' Nothing check covers forms that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Holds non-visual components so the Dispose override can release them together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents stock As System.Windows.Forms.ColumnHeader
    Friend WithEvents Prestashop As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_18 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_17 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_16 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_15 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ckPrestashop As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_13 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_02 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnFichaSiguiente As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnFichaAnterior As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnIntroducirEnTiendas As System.Windows.Forms.ToolStripButton
    Friend WithEvents Fotos As Syncfusion.Windows.Forms.Tools.TabPageAdv
    ''' <summary>
    ''' Each photo slot pairs a PictureBox with a Mas button and a Menos button, numbered 1 to 6.
    ''' </summary>
    Friend WithEvents MenosFoto6 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto6 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto6 As System.Windows.Forms.PictureBox
    Friend WithEvents MenosFoto5 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto5 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto5 As System.Windows.Forms.PictureBox
    Friend WithEvents MenosFoto4 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto4 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenosFoto3 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto3 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto3 As System.Windows.Forms.PictureBox
    Friend WithEvents MenosFoto2 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto2 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto2 As System.Windows.Forms.PictureBox
    Friend WithEvents MenosFoto1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents MasFoto1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Foto1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cbMarcas As Syncfusion.Windows.Forms.Tools.ComboBoxAdv

    Private m_TextBoxExt As ArrayControles(Of TextBox)
    Private m_CurrencyTextBox As ArrayControles(Of TextBox)

    ''' <summary>
    ''' A Dim at class level is Private, so this flag is visible only inside the form, like the
    ''' flags that follow.
    ''' </summary>
    Dim blnIgnora As Boolean

    Private blnHayCambios As Boolean

    Private blnNuevoRegistro As Boolean
    Private FlagPVP As Boolean
    Private FlagOperaciones As Boolean

    Private cProducto As clsProductos

    Private nGrupos As Integer
    Private FlagDibujar As Boolean
    Private FlagAlgunaSeleccion As Boolean
    ''' <summary>
    ''' These arrays are declared without a size, so they stay Nothing until assigned and must be
    ''' checked before they are indexed.
    ''' </summary>
    Private LosGAtributos() As String
    Private LosAtributos() As String
    Private LaDescripcion As String
    Private LaCategoria As String

End Class
