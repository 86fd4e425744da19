' Stand-in for the Syncfusion Windows Forms library (not available here): DateTimePickerAdv, the WinForms
' DateTimePicker (Value, Format, ValueChanged ...). Its drop-down calendar settings (Calendar, with its
' None and Today buttons) are kept in a calendar object that is never shown: the WinForms picker drops
' down its own calendar.

Imports System.ComponentModel
Imports System.Globalization
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Namespace Syncfusion.Windows.Forms.Tools

    Public Class MonthCalendarAdv
        Inherits Control
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property AllowMultipleSelection As Boolean
        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
        Public Property DaysFont As Font
        Public Property GridLines As GridBorderStyle
        Public Property HeaderEndColor As Color
        Public Property HeaderFont As Font
        Public Property HeaderHeight As Integer = 20
        Public Property HeaderStartColor As Color
        Public Property HeadForeColor As Color
        Public Property HeadGradient As Boolean
        Public Property ScrollButtonSize As Size
        Public Property SelectedDates As Date() = New Date() {}
        Public Property SizeToFit As Boolean
        Public Property Style As VisualStyle
        Public Property WeekFont As Font
        Public Property WeekInterior As BrushInfo
        Public ReadOnly Property NoneButton As New ButtonAdv With {.Text = "None"}
        Public ReadOnly Property TodayButton As New ButtonAdv With {.Text = "Today"}
    End Class

    Public Class DateTimePickerAdv
        Inherits DateTimePicker
        Implements ISupportInitialize

        Public ReadOnly Property Calendar As New MonthCalendarAdv
        Public Property Border3DStyle As Border3DStyle = Border3DStyle.Sunken
        Public Property BorderColor As Color
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
        Public Property DigitYear As Integer = 2000
        Public Property DropDownImage As Image
        ' Kept only: the WinForms picker can't go below 1753 (MinDate), and the designers give year 1.
        Public Property MinValue As Date = Date.MinValue
        Public Property Style As VisualStyle
        Public Property ThemesEnabled As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
