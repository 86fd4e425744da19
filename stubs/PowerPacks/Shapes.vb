' Stand-in for Microsoft.VisualBasic.PowerPacks (not available here): the line and rectangle shapes of
' the designers. ShapeContainer is a transparent control laid over its parent that draws the Shapes
' given to it (LineShape from X1,Y1 to X2,Y2; RectangleShape at Location with Size) in their BorderColor.

Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits Component

        Private m_Color As Color = SystemColors.WindowText

        Public Property Name As String
        Public Property Parent As ShapeContainer
        Public Property Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left

        Public Property BorderColor As Color
            Get
                Return m_Color
            End Get
            Set(ByVal value As Color)
                m_Color = value
                Redibujar()
            End Set
        End Property

        Protected Sub Redibujar()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Friend MustOverride Sub Dibujar(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Private m_X1, m_Y1, m_X2, m_Y2 As Integer

        Public Property X1 As Integer
            Get
                Return m_X1
            End Get
            Set(ByVal value As Integer)
                m_X1 = value : Redibujar()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return m_Y1
            End Get
            Set(ByVal value As Integer)
                m_Y1 = value : Redibujar()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return m_X2
            End Get
            Set(ByVal value As Integer)
                m_X2 = value : Redibujar()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return m_Y2
            End Get
            Set(ByVal value As Integer)
                m_Y2 = value : Redibujar()
            End Set
        End Property

        Friend Overrides Sub Dibujar(ByVal g As Graphics)
            ' Always draws with a one-pixel solid pen, while the library's LineShape also has
            ' BorderWidth and BorderStyle to change the pen.
            Using p As New Pen(BorderColor)
                g.DrawLine(p, m_X1, m_Y1, m_X2, m_Y2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private m_Lugar As Point
        Private m_Tamanyo As Size = New Size(75, 23)

        Public Property Location As Point
            Get
                Return m_Lugar
            End Get
            Set(ByVal value As Point)
                m_Lugar = value : Redibujar()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return m_Tamanyo
            End Get
            Set(ByVal value As Size)
                m_Tamanyo = value : Redibujar()
            End Set
        End Property

        ''' <summary>
        ''' Only the outline is drawn here, while the library's RectangleShape can also fill its
        ''' inside (FillColor, FillStyle, BackStyle) and has a BorderWidth.
        ''' </summary>
        Friend Overrides Sub Dibujar(ByVal g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawRectangle(p, New Rectangle(m_Lugar, m_Tamanyo))
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits Collection(Of Shape)

        Private ReadOnly m_Dueno As ShapeContainer

        Friend Sub New(ByVal dueno As ShapeContainer)
            m_Dueno = dueno
        End Sub

        Public Sub AddRange(ByVal formas As Shape())
            For Each f In formas
                Add(f)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            item.Parent = m_Dueno
            MyBase.InsertItem(index, item)
            m_Dueno.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each f In Shapes
                f.Dibujar(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
