' Stand-in for the Syncfusion Windows Forms library (not available here): ButtonAdv, an ordinary WinForms
' Button that also accepts the look settings (Appearance, UseVisualStyle, colour scheme, button type) the
' designers give it; they only change its look in the original, so here they are kept and not drawn, but for
' the Black colour scheme's dark face, which the designers' white text is written for.

Namespace Syncfusion.Windows.Forms

    Public Class ButtonAdv
        Inherits Button

        Public Property Appearance As ButtonAppearance = ButtonAppearance.Standard
        Public Property UseVisualStyle As Boolean
        Private esquema As Office2007Theme = Office2007Theme.Blue
        Public Property Office2007ColorScheme As Office2007Theme
            Get
                Return esquema
            End Get
            Set(value As Office2007Theme)
                esquema = value
                If value = Office2007Theme.Black Then BackColor = Color.FromArgb(45, 45, 48)
            End Set
        End Property
        Public Property ButtonType As Tools.ButtonTypes = Tools.ButtonTypes.Normal
    End Class

End Namespace
