' Stand-in for the outside library CButtonLib (not available here): CButton, a WinForms Button that
' raises ClickButtonArea(sender, MouseEventArgs) whenever it is clicked (by the mouse or PerformClick),
' after Click, and draws its SideImage (SideImageSize, at SideImageAlign) over the button face. The
' gradient settings (ColorFillBlend, FocalPoints, trackers, text shadow) are kept and not drawn.

Imports System.Drawing.Text

Namespace CButtonLib

    Public Class CButton
        Inherits Button

        Private m_Imagen As Image
        Private m_TamanyoImagen As Size = New Size(16, 16)
        Private m_Alineacion As ContentAlignment = ContentAlignment.MiddleLeft

        Public Event ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs)

        Public Property BorderColor As Color = Color.Black
        Public Property CenterPtTracker As DesignerRectTracker = New DesignerRectTracker
        Public Property FocusPtTracker As DesignerRectTracker = New DesignerRectTracker
        Public Property ColorFillBlend As cBlendItems = New cBlendItems
        Public ReadOnly Property FocalPoints As New cFocalPoints
        Public Property TextMargin As Padding
        Public Property TextShadow As Color = Color.Gray
        Public Property TextShadowShow As Boolean
        Public Property TextSmoothingMode As TextRenderingHint = TextRenderingHint.SystemDefault

        Public Property SideImage As Image
            Get
                Return m_Imagen
            End Get
            Set(ByVal value As Image)
                m_Imagen = value
                Invalidate()
            End Set
        End Property

        Public Property SideImageSize As Size
            Get
                Return m_TamanyoImagen
            End Get
            Set(ByVal value As Size)
                m_TamanyoImagen = value
                Invalidate()
            End Set
        End Property

        Public Property SideImageAlign As ContentAlignment
            Get
                Return m_Alineacion
            End Get
            Set(ByVal value As ContentAlignment)
                m_Alineacion = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Dim m As MouseEventArgs = TryCast(e, MouseEventArgs)
            If m Is Nothing Then m = New MouseEventArgs(MouseButtons.Left, 1, Width \ 2, Height \ 2, 0)
            RaiseEvent ClickButtonArea(Me, m)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Imagen Is Nothing Then Exit Sub
            Dim w As Integer = m_TamanyoImagen.Width, h As Integer = m_TamanyoImagen.Height
            Dim x As Integer = 4, y As Integer = 4
            Select Case m_Alineacion
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    x = (Width - w) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = Width - w - 4
            End Select
            Select Case m_Alineacion
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    y = (Height - h) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = Height - h - 4
            End Select
            e.Graphics.DrawImage(m_Imagen, New Rectangle(x, y, w, h))
        End Sub
    End Class

    ' Where the gradient of the button face is centred and focused (fractions of the size).
    Public Class cFocalPoints
        Public Property CenterPtX As Single = 0.5F
        Public Property CenterPtY As Single = 0.5F
        Public Property FocusPtX As Single
        Public Property FocusPtY As Single
    End Class

    ' A design-time handle of the original; only kept.
    Public Class DesignerRectTracker
        Public Property IsActive As Boolean
        Public Property TrackerRectangle As RectangleF
    End Class

    ' The colours (iColor) and their positions (iPoint, 0 to 1) of the button's gradient.
    Public Class cBlendItems
        Public Property iColor As Color()
        Public Property iPoint As Single()
    End Class

End Namespace
