Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ventas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the non-visual components, such as Timer1. Dispose releases it, so anything
    ''' placed in it is freed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnGuardarListaReserva As CButtonLib.CButton
    Friend WithEvents btnCargarLista As CButtonLib.CButton
    Friend WithEvents btnCerrarPanelListaReserva As CButtonLib.CButton
    Friend WithEvents btnVerContenidoLista As CButtonLib.CButton
    Friend WithEvents lvListaContenido As ListView
    Friend WithEvents Descripcion As ColumnHeader
    Friend WithEvents PVP As ColumnHeader
    Friend WithEvents CodBarras As ColumnHeader
    Friend WithEvents btnExportarLista As CButtonLib.CButton
    Friend WithEvents panelTipoTarjeta As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnVisaCaixabank As CButtonLib.CButton
    Friend WithEvents btnSabadellAmex As CButtonLib.CButton
    Friend WithEvents btnVisaSabadell As CButtonLib.CButton
    Friend WithEvents btn_VisaAmex As CButtonLib.CButton

    ''' <summary>
    ''' Declared with TextBox as the element type, so every control added to these collections must
    ''' be usable as a TextBox.
    ''' </summary>
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    Private m_CurrencyTextBox As ArrayControles(Of TextBox)
    Dim FocoActivo As String                'Control que tiene el foco
    ''' <summary>
    ''' Starts False, so nothing counts as done until an operation sets it.
    ''' </summary>
    Dim FlagOperacionRealizada As Boolean = False 'Flag para saber si hay una operacion realizada 
    Dim FlagTipoOperacion As String         'Flag que indica el tipo de operacion
    ''' <summary>
    ''' Starts False, like any Boolean field left uninitialised.
    ''' </summary>
    Dim FlagVentaTest As Boolean
    Dim EsAMEX As Boolean                   'Flag para saber si se usará o no la parte de AMEX

    ''' <summary>
    ''' The controls and WithEvents fields are Nothing until InitializeComponent runs. Any code
    ''' added to this constructor that touches them must come after the call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Makes the debugger step over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class dispose even if releasing the components throws, so the
        ' window handle and child controls are still freed.
        Try
            ' Managed components are released only when disposing is True, meaning Dispose was
            ' called explicitly. During finalization other managed objects may already be gone.
            ' components can be Nothing when the form has no components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last so the base form tears down its own resources after the components it may
            ' still reference.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Disable Warning IDE1006 ' Estilos de nombres
End Class
#Enable Warning IDE1006 ' Estilos de nombres
