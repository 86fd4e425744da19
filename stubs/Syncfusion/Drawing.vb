' Stand-in for the Syncfusion Windows Forms library (not available here): Syncfusion.Drawing.BrushInfo,
' a gradient (style and two colours) that the designers give to panels and labels as their background;
' it paints itself with an ordinary GDI+ brush.

Imports System.Drawing.Drawing2D

Namespace Syncfusion.Drawing

    Public Enum GradientStyle
        None = 0
        Horizontal = 1
        Vertical = 2
        ForwardDiagonal = 3
        BackwardDiagonal = 4
        DarkHorizontal = 5
    End Enum

    Public Class BrushInfo
        Public ReadOnly Property Style As GradientStyle
        Public ReadOnly Property BackColor As Color
        Public ReadOnly Property ForeColor As Color

        Public Sub New(ByVal style As GradientStyle, ByVal color1 As Color, ByVal color2 As Color)
            Me.Style = style
            Me.BackColor = color1
            Me.ForeColor = color2
        End Sub

        ' Fills rect with the gradient; a Horizontal gradient runs from left to right.
        Public Sub Fill(ByVal g As Graphics, ByVal rect As Rectangle)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Exit Sub
            Dim modo As LinearGradientMode
            Select Case Style
                Case GradientStyle.Vertical : modo = LinearGradientMode.Vertical
                Case GradientStyle.ForwardDiagonal : modo = LinearGradientMode.ForwardDiagonal
                Case GradientStyle.BackwardDiagonal : modo = LinearGradientMode.BackwardDiagonal
                Case Else : modo = LinearGradientMode.Horizontal
            End Select
            Using b As New LinearGradientBrush(rect, BackColor, ForeColor, modo)
                g.FillRectangle(b, rect)
            End Using
        End Sub
    End Class

End Namespace
