' Designer-generated partial class for a Windows Forms window that declares edit, tools and help
' menu items, a folder browser dialog and an import menu item as fields, plus private state used
' by the rest of the class. The constructor hands control setup to InitializeComponent, and
' Dispose releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handler methods in the class can attach through Handles clauses; each
    ''' field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeshacerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RehacerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CortarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PegarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeleccionartodoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HerramientasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonalizarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContenidoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÍndiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuscarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AcercadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImportacionMayoralMuchos As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Keeps a list row reference between calls; it is Nothing until assigned.
    ''' </summary>
    Private lwItemActual As ListViewItem
    Private cProducto As clsProductos

    ''' <summary>
    ''' Boolean fields start False, so each of these flags is off until code sets it.
    ''' </summary>
    Private FlagCargado As Boolean
    ''' <summary>
    ''' Unlike the other flags this one is a String, so it can carry more than two states and starts
    ''' as Nothing.
    ''' </summary>
    Private FlagImportacion As String
    Private FlagCrearEnTienda As Boolean
    Private FlagDetener As Boolean
    Private FlagAutomatizar As Boolean
    Private FlagPregunta As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, not when disposing is
            ' False from finalization, and only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its resources even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
