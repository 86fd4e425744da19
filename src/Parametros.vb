' Part of a Windows Forms form class: it declares the form's labels, its Syncfusion check boxes,
' text boxes and combo box, a Boolean flag, the constructor and the Dispose override. The
' constructor calls InitializeComponent, and Dispose releases the components container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Parametros
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers bind to these controls with Handles clauses, and lets code
    ''' in the same assembly reach each control.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ckAlquiler As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ckRefEnVentas As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ckDobleTicket As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents TextBoxExt_19 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbIdioma As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExt_24 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_23 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_22 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_21 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_20 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_27 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_26 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxExt_25 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents ckMarcas As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ckRedondearDTOs As Syncfusion.Windows.Forms.Tools.CheckBoxAdv

    ''' <summary>
    ''' Dim at class level makes this field Private, and it starts as False.
    ''' </summary>
    Dim FlagErrorRuta As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, not on the finalizer path,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
