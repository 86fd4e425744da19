' Stand-in for the Syncfusion Windows Forms library (not available here): the plain containers and
' labels of Syncfusion.Windows.Forms.Tools. Each is the WinForms control the program treats it as
' (GradientPanel a Panel, AutoLabel and GradientLabel Labels, CheckBoxAdv a CheckBox, TabControlAdv and
' TabPageAdv a TabControl and TabPage, ToolStripEx a ToolStrip, ProgressBarAdv a ProgressBar,
' BorderLayout a Component). Gradient backgrounds are painted; the other look settings are only kept.

Imports System.ComponentModel
Imports Syncfusion.Drawing

Namespace Syncfusion.Windows.Forms.Tools

    Public Class GradientPanel
        Inherits Panel
        Implements ISupportInitialize

        Private m_Fondo As BrushInfo

        Public Property BackgroundColor As BrushInfo
            Get
                Return m_Fondo
            End Get
            Set(ByVal value As BrushInfo)
                m_Fondo = value
                Invalidate()
            End Set
        End Property

        Public Property Border3DStyle As Border3DStyle = Border3DStyle.Sunken
        Public Property IgnoreThemeBackground As Boolean
        Public Property ThemesEnabled As Boolean

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If m_Fondo Is Nothing Then
                MyBase.OnPaintBackground(e)
            Else
                m_Fondo.Fill(e.Graphics, ClientRectangle)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AutoLabel
        Inherits Label
    End Class

    Public Class GradientLabel
        Inherits Label

        Private m_Fondo As BrushInfo

        Public Property BackgroundColor As BrushInfo
            Get
                Return m_Fondo
            End Get
            Set(ByVal value As BrushInfo)
                m_Fondo = value
                Invalidate()
            End Set
        End Property

        Public Property BorderSides As Border3DSide = Border3DSide.All

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If m_Fondo Is Nothing Then
                MyBase.OnPaintBackground(e)
            Else
                m_Fondo.Fill(e.Graphics, ClientRectangle)
            End If
        End Sub
    End Class

    Public Class CheckBoxAdv
        Inherits CheckBox
        Implements ISupportInitialize

        Public Property Style As CheckBoxAdvStyle
        Public Property ShadowColor As Color
        Public Property ThemesEnabled As Boolean
        Public Property TextContentAlignment As ContentAlignment = ContentAlignment.MiddleLeft
        ' When set, the user can't change the mark by clicking; code still can.
        Public Property ReadOnlyMode As Boolean

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If ReadOnlyMode Then Exit Sub
            MyBase.OnClick(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' Only named through GetType(...) as TabControlAdv.TabStyle.
    Public Class OneNoteStyleRenderer
    End Class

    Public Class TabControlAdv
        Inherits TabControl
        Implements ISupportInitialize

        Public Property ActiveTabFont As Font
        Public Property TabStyle As Type
        Public Property TextAlignment As StringAlignment = StringAlignment.Center

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TabPageAdv
        Inherits TabPage

        Public Property Image As Image
        Public Property ImageSize As Size = New Size(16, 16)
        Public Property ThemesEnabled As Boolean
    End Class

    Public Class ToolStripEx
        Inherits ToolStrip

        Public Property Image As Image
        Public Property LauncherStyle As LauncherStyle

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Public Class ProgressBarAdv
        Inherits ProgressBar
        Implements ISupportInitialize

        Public Property BackGradientEndColor As Color
        Public Property BackGradientStartColor As Color
        Public Property BackMultipleColors As Color()
        Public Property BackSegments As Boolean
        Public Property BackTubeEndColor As Color
        Public Property BackTubeStartColor As Color
        Public Property BorderColor As Color
        Public Property CustomText As String
        Public Property CustomWaitingRender As Boolean
        Public Property FontColor As Color
        Public Property ForegroundImage As Image
        Public Property ForeSegments As Boolean
        Public Property GradientEndColor As Color
        Public Property GradientStartColor As Color
        Public Property MultipleColors As Color()
        Public Property SegmentWidth As Integer
        Public Property ThemesEnabled As Boolean
        Public Property TubeEndColor As Color
        Public Property TubeStartColor As Color
        Public Property WaitingGradientWidth As Integer

        Private m_Estilo As ProgressBarStyles

        ' WaitingGradient is a bar that only shows work going on: the WinForms marquee bar.
        Public Property ProgressStyle As ProgressBarStyles
            Get
                Return m_Estilo
            End Get
            Set(ByVal value As ProgressBarStyles)
                m_Estilo = value
                ' Every style other than WaitingGradient becomes the plain block bar, and none of
                ' the colour, tube, segment or image settings is drawn, whereas Syncfusion's
                ' ProgressBarAdv paints each ProgressStyle its own way.
                Style = If(value = ProgressBarStyles.WaitingGradient, ProgressBarStyle.Marquee, ProgressBarStyle.Blocks)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' A layout helper the designers create but never attach to a container here; it keeps its gaps.
    Public Class BorderLayout
        Inherits Component
        Implements ISupportInitialize

        Public Property HGap As Integer
        Public Property VGap As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
