Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEtiquetas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtReferencia As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnRebajados As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents pvpdto As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Makes pszPrinter the default printer through the print spooler's SetDefaultPrinter. It
    ''' returns True on success. The new default applies to the whole user session, not just this
    ''' form, and stays in place after the form closes.
    ''' </summary>
    Public Function SetDefaultPrinter(ByVal pszPrinter As String) As Boolean
        Return Winspool.SetDefaultPrinter(pszPrinter)
    End Function

    Private prtSettings As PrinterSettings
    ''' <summary>
    ''' Friend rather than Private, so other code in the assembly can reach the print document
    ''' directly.
    ''' </summary>
    Friend prtDoc As PrintDocument
    Private prtFont As Font
    Private prtFont1 As Font
    Private prtFont2 As Font
    Private prtFont3 As Font
    Private prtFontEan As Font
    Private prtFontPVP As Font
    Private prtFontDTO As Font

    Private ItemLvActual As Integer
    Private Capsalera As String
    Private FuentePredeterminada As Integer
    ''' <summary>
    ''' Starts at 0 explicitly. The other Integer fields also start at 0, and the String, Font and
    ''' print fields start as Nothing until assigned.
    ''' </summary>
    Private TipoEtiquetas As Integer = 0
    Private ImpresoraPredeterminada As String
    ''' <summary>
    ''' Unlike prtSettings, this instance exists as soon as the form is constructed. A new
    ''' PrinterSettings refers to the Windows default printer.
    ''' </summary>
    Private ConfImpresion As New System.Drawing.Printing.PrinterSettings
    Private FlagDescrip As Boolean

    ''' <summary>
    ''' Field initializers run before this body. The controls declared above remain Nothing until
    ''' InitializeComponent creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added no container-owned components.
            ' Fonts and the print document are not in it and are not released here.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
