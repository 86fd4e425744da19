' Stand-in for the enumerations of Microsoft.Office.Interop.Excel that the program names (Excel,
' driven through COM, is not available here). Only the values the code uses, with Excel's numbers.
Namespace Microsoft.Office.Interop.Excel

    Public Enum XlWindowState
        xlMinimized = -4140
    End Enum

    Public Enum XlFileFormat
        xlCSV = 6
    End Enum

    Public Enum XlHAlign
        xlHAlignRight = -4152
    End Enum

    Public Enum Constants
        xlTop = -4160
        xlCenter = -4108
    End Enum

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum

    Public Enum XlSortOn
        xlSortOnValues = 0
    End Enum

    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum

    Public Enum XlSortDataOption
        xlSortNormal = 0
    End Enum

    Public Enum XlSortOrientation
        xlSortColumns = 1
    End Enum

    Public Enum XlSortMethod
        xlPinYin = 1
    End Enum

    Public Enum XlYesNoGuess
        xlYes = 1
        xlNo = 2
    End Enum

End Namespace
