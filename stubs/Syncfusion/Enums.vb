' Stand-in for the Syncfusion Windows Forms library (not available here): the enumerations that the
' program's designers and code assign. Only the values the program names; plain Integer values, since the
' designers also write numbers such as CType(2, OnValidationFailed).

Namespace Syncfusion.Windows.Forms

    Public Enum ButtonAppearance
        Standard = 0
        Office2007 = 1
        Office2007Toolbar = 2
        Hyperlink = 3
        Image = 4
        Office12 = 5
        Status = 6
        Office2010 = 7
        Office2010Black = 8
        Metro = 9
        MetroButton = 10
    End Enum

    Public Enum VisualStyle
        Office2007 = 0
        Office2007Blue = 1
        Office2007Black = 2
        Office2010 = 3
        Office2010Black = 4
        Metro = 5
    End Enum

    Public Enum Office2007Theme
        Blue = 0
        Silver = 1
        Black = 2
    End Enum

End Namespace

Namespace Syncfusion.Windows.Forms.Tools

    ' What a numeric text box does with a text that is not a number or is out of range when it loses the focus.
    Public Enum OnValidationFailed
        Cancel = 0
        [Continue] = 1
        ResetToPreviousValue = 2
        RevertToNullString = 3
        UseNullString = 4
        SetToMinValue = 5
        Block = 6
        CauseValidation = 7
        Text = 8
        ResetForeColor = 9
        RefreshText = 10
        EventClear = 11
        SkipAllValidationMessages = 12
        None = 13
    End Enum

    Public Enum LauncherStyle
        Office2007 = 0
        Office12 = 1
        StartScreen = 2
    End Enum

    Public Enum CheckBoxAdvStyle
        Plain = 0
        Office2007 = 1
        Office2010 = 2
        Metro = 3
        Windows8 = 4
    End Enum

    Public Enum ProgressBarStyles
        Constant = 0
        WaitingGradient = 1
    End Enum

    Public Enum ButtonTypes
        Normal = 0
        Previous = 1
        [Next] = 2
    End Enum

End Namespace

Namespace Syncfusion.Windows.Forms.Grid

    Public Enum GridBorderStyle
        None = 0
        Solid = 1
        FlatSolid = 2
        Raised = 3
    End Enum

    Public Enum GridFloatCellsMode
        None = 0
        OnDemandCalculation = 1
    End Enum

End Namespace
