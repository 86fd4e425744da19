' Declares a Windows Forms form whose constructor builds its controls through InitializeComponent
' and whose Dispose releases the designer's component container before the base form. The fields
' hold its Syncfusion and standard controls, including ListView1 with five column headers, plus
' editing state: control arrays, payment and VAT keys, flags and the current list item.
Imports CajonDesastre
Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows.Forms.Tools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not from finalization, and
            ' only when the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents TextBoxExt_17 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_16 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents CPostal As System.Windows.Forms.ColumnHeader
    Friend WithEvents Poblacion As System.Windows.Forms.ColumnHeader
    Friend WithEvents Provincia As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuscar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents TextBoxExt_21 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents cbCampo As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents cbSelector As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents TextBoxExt_22 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents lblPuntos As System.Windows.Forms.Label
    Friend WithEvents btnModificarPuntos As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CurrencyTextBox_00 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox

#Region "Declaraciones"
    Private m_TextBoxExt As ArrayControles(Of TextBox)
    Private m_PercentTextBox As ArrayControles(Of TextBox)
    Private m_IntegerTextBox As ArrayControles(Of TextBox)
    Private ClaveFormaPago As String
    Private ClaveTipoIva As Integer
    ''' <summary>
    ''' All three flags start False when the form is constructed.
    ''' </summary>
    Private blnIgnora, blnHayCambios, blnNuevoRegistro As Boolean
    Private cCliente As clsClientes
    ''' <summary>
    ''' Holds Nothing until a list item is assigned, so code reading it must check first.
    ''' </summary>
    Private lwItemActual As ListViewItem
    ''' <summary>
    ''' Friend, unlike the private flags, so other code in the assembly can set it.
    ''' </summary>
    Friend FlagNuevo As Boolean
#End Region
End Class
