' Stand-in for the Syncfusion Windows Forms library (not available here): ComboBoxAdv and its bases
' ComboBoxBaseDataBound and ComboDropDown (the designers cast to both). All are the WinForms ComboBox;
' Style and the per-item image indexes (no image list is ever given) are kept and not drawn.

Imports System.ComponentModel

Namespace Syncfusion.Windows.Forms.Tools

    Public Class ComboDropDown
        Inherits ComboBox
        Implements ISupportInitialize

        Public Property Style As VisualStyle = VisualStyle.Office2007

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ComboBoxBaseDataBound
        Inherits ComboDropDown
    End Class

    Public Class ComboBoxAdv
        Inherits ComboBoxBaseDataBound

        Private ReadOnly m_Indices As New List(Of ImageIndexItem)

        Public ReadOnly Property ItemsImageIndexes As List(Of ImageIndexItem)
            Get
                Return m_Indices
            End Get
        End Property

        ' Ties an item of the list (by its text) to an image index.
        Public Class ImageIndexItem
            Public Property Owner As ComboBoxAdv
            Public Property Text As String
            Public Property ImageIndex As Integer = -1

            Public Sub New(ByVal owner As ComboBoxAdv, ByVal text As String)
                Me.Owner = owner
                Me.Text = text
            End Sub
        End Class
    End Class

End Namespace
