' Stand-in for Microsoft.Office.Interop.Excel (Worksheet, Range, Font, Interior, PageSetup, Sort):
' Excel, driven through COM, is not available here, so the cells are those of the NPOI sheet. As
' through COM, Value gives Nothing for an empty cell, a Double for a number, a Date for a number in
' a date format and a String for text; assigning Nothing or "" empties the cell. A format given to
' whole columns or rows also reaches cells made later; on any other big block (such as A1:J65000)
' only the cells that exist get it.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    Public Class Worksheet
        Friend Const MaxFilas As Integer = 1048576, MaxColumnas As Integer = 16384
        Friend ReadOnly Libro As Workbook
        Friend ReadOnly Datos As ISheet

        Friend Sub New(libro As Workbook, hoja As ISheet)
            Me.Libro = libro
            Datos = hoja
            PageSetup = New PageSetup(hoja)
        End Sub

        Public ReadOnly Property PageSetup As PageSetup
        Public ReadOnly Property Sort As New Sort()

        ' Cells(fila, columna) and Cells.Item(fila, columna), counted from 1.
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxFilas, MaxColumnas)
            End Get
        End Property

        ' An address such as "C6", "A1:E1", "A:D" or "5:5".
        Public ReadOnly Property Range(Cell1 As Object) As Range
            Get
                Dim partes = CStr(Cell1).Replace("$", "").Split(":"c)
                Dim a = Punto(partes(0), False), b = Punto(partes(partes.Length - 1), True)
                Return New Range(Me, a(0), a(1), b(0), b(1))
            End Get
        End Property

        ' Columns("M") or Columns(3).
        Public ReadOnly Property Columns(Index As Object) As Range
            Get
                If TypeOf Index Is String Then Return Range(Index)
                Return New Range(Me, 1, CInt(Index), MaxFilas, CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Rows(Index As Object) As Range
            Get
                Return New Range(Me, CInt(Index), 1, CInt(Index), MaxColumnas)
            End Get
        End Property

        ' Excel would show the sheet ready to print; here the workbook is shown as a visible one is.
        Public Sub PrintPreview(Optional EnableChanges As Object = Nothing)
            Libro.Mostrar()
        End Sub

        ' {fila, columna} of one end of an address; a missing row or column spans the whole sheet.
        Private Shared Function Punto(texto As String, final As Boolean) As Integer()
            Dim letras = New String(texto.TakeWhile(AddressOf Char.IsLetter).ToArray()).ToUpperInvariant()
            Dim cifras = texto.Substring(letras.Length)
            Return {If(cifras = "", If(final, MaxFilas, 1), CInt(cifras)),
                    If(letras = "", If(final, MaxColumnas, 1), letras.Aggregate(0, Function(n, l) n * 26 + AscW(l) - 64))}
        End Function

        Friend Function Celda(fila As Integer, columna As Integer, crear As Boolean) As ICell
            Dim f = If(Datos.GetRow(fila - 1), If(crear, Datos.CreateRow(fila - 1), Nothing))
            If f Is Nothing Then Return Nothing
            Dim c = f.GetCell(columna - 1)
            If c Is Nothing AndAlso crear Then
                c = f.CreateCell(columna - 1)
                Dim estilo = If(f.IsFormatted, f.RowStyle, Datos.GetColumnStyle(columna - 1))
                If estilo IsNot Nothing Then c.CellStyle = estilo
            End If
            Return c
        End Function
    End Class

    ' A rectangle of cells, rows F1 to F2 and columns C1 to C2 counted from 1.
    Public Class Range
        Friend ReadOnly Hoja As Worksheet
        Friend ReadOnly F1, C1, F2, C2 As Integer

        Friend Sub New(hoja As Worksheet, f1 As Integer, c1 As Integer, f2 As Integer, c2 As Integer)
            Me.Hoja = hoja
            Me.F1 = f1
            Me.C1 = c1
            Me.F2 = f2
            Me.C2 = c2
        End Sub

        ' The cell at (RowIndex, ColumnIndex) counted from the top left of this range.
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                ' Unlike Excel, which counts a single index left to right and then down across the
                ' range, this stub always takes the first column, so Item(n) is row n, column 1.
                Dim f = F1 + CInt(RowIndex) - 1, c = C1 + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1
                Return New Range(Hoja, f, c, f, c)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        ' The value of the top left cell; assigning fills every cell of the range.
        Public Property Value As Object
            Get
                ' For a range of several cells Excel's Value gives a two-dimensional array, while
                ' this stub gives only the top left cell's value.
                Dim celda = Hoja.Celda(F1, C1, False)
                If celda Is Nothing Then Return Nothing
                Select Case If(celda.CellType = CellType.Formula, celda.CachedFormulaResultType, celda.CellType)
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(celda) Then Return celda.DateCellValue
                        Return celda.NumericCellValue
                    Case CellType.String
                        Return celda.StringCellValue
                    Case CellType.Boolean
                        Return celda.BooleanCellValue
                End Select
                Return Nothing
            End Get
            Set(value As Object)
                If TypeOf value Is Range Then value = CType(value, Range).Value
                For f = F1 To F2
                    For c = C1 To C2
                        Escribir(Hoja.Celda(f, c, True), value)
                    Next
                Next
                Hoja.Libro.Marcar()
            End Set
        End Property

        Private Sub Escribir(celda As ICell, v As Object)
            Dim tipo = If(v Is Nothing, TypeCode.Empty, Type.GetTypeCode(v.GetType()))
            If tipo = TypeCode.Empty OrElse tipo = TypeCode.DBNull OrElse "".Equals(v) Then
                celda.SetBlank()
            ElseIf tipo = TypeCode.DateTime Then
                celda.SetCellValue(CDate(v))
                If celda.CellStyle.DataFormat = 0 Then celda.CellStyle = Hoja.Libro.Estilo(celda.CellStyle, "fecha", Sub(s) s.DataFormat = Hoja.Libro.Datos.CreateDataFormat().GetFormat("dd/mm/yyyy"))
            ElseIf tipo = TypeCode.Boolean Then
                celda.SetCellValue(CBool(v))
            ElseIf tipo >= TypeCode.SByte AndAlso tipo <= TypeCode.Decimal Then
                celda.SetCellValue(CDbl(v))
            Else
                ' Excel turns a String that reads as a number or date into that number or date
                ' when it is assigned to Value; this stub stores any String as text.
                celda.SetCellValue(v.ToString())
            End If
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public WriteOnly Property NumberFormat As Object
            Set(value As Object)
                Formatear("formato " & value, Sub(s) s.DataFormat = Hoja.Libro.Datos.CreateDataFormat().GetFormat(CStr(value)))
            End Set
        End Property

        Public WriteOnly Property HorizontalAlignment As Object
            Set(value As Object)
                ' Any value other than xlCenter gives right alignment here, so xlLeft aligns
                ' right, unlike Excel.
                Formatear("horizontal " & value, Sub(s) s.Alignment = If(CInt(value) = Constants.xlCenter, NPOI.SS.UserModel.HorizontalAlignment.Center, NPOI.SS.UserModel.HorizontalAlignment.Right))
            End Set
        End Property

        Public WriteOnly Property VerticalAlignment As Object
            Set(value As Object)
                ' Any value other than xlTop gives centred alignment here, so xlBottom centres,
                ' unlike Excel.
                Formatear("vertical " & value, Sub(s) s.VerticalAlignment = If(CInt(value) = Constants.xlTop, NPOI.SS.UserModel.VerticalAlignment.Top, NPOI.SS.UserModel.VerticalAlignment.Center))
            End Set
        End Property

        ' In characters, as Excel counts it.
        Public WriteOnly Property ColumnWidth As Object
            Set(value As Object)
                For c = C1 To C2
                    Hoja.Datos.SetColumnWidth(c - 1, CInt(Math.Min(CDbl(value), 255) * 256))
                Next
            End Set
        End Property

        ' In points.
        Public WriteOnly Property RowHeight As Object
            Set(value As Object)
                For f = F1 To F2
                    Dim fila = If(Hoja.Datos.GetRow(f - 1), Hoja.Datos.CreateRow(f - 1))
                    fila.HeightInPoints = CSng(value)
                Next
            End Set
        End Property

        ' Each column as wide as its longest shown text.
        Public Sub AutoFit()
            Dim formato As New DataFormatter()
            For c = C1 To C2
                Dim columna = c
                Dim largo = Enumerable.Range(1, Hoja.Datos.LastRowNum + 1).Select(Function(f) formato.FormatCellValue(Hoja.Celda(f, columna, False)).Length).DefaultIfEmpty(0).Max()
                If largo > 0 Then Hoja.Datos.SetColumnWidth(c - 1, Math.Min(largo + 2, 255) * 256)
            Next
        End Sub

        Public Sub Merge(Optional Across As Object = Nothing)
            ' Across is ignored: Excel with Across True merges each row of the range apart, while
            ' this stub always makes one merged block.
            Hoja.Datos.AddMergedRegion(New CellRangeAddress(F1 - 1, F2 - 1, C1 - 1, C2 - 1))
        End Sub

        ' Rows(n).Delete(): the rows go and those below move up.
        Public Sub Delete(Optional Shift As Object = Nothing)
            ' Shift is ignored. For a partial range Excel deletes only those cells and shifts them
            ' as Shift says; this stub removes the whole rows F1 to F2 and always moves the rows
            ' below up.
            For f = F1 To F2
                Dim fila = Hoja.Datos.GetRow(f - 1)
                If fila IsNot Nothing Then Hoja.Datos.RemoveRow(fila)
            Next
            If F2 <= Hoja.Datos.LastRowNum Then Hoja.Datos.ShiftRows(F2, Hoja.Datos.LastRowNum, F1 - F2 - 1)
            Hoja.Libro.Marcar()
        End Sub

        ' Gives every cell of the range its style changed by 'cambio'.
        Friend Sub Formatear(clave As String, cambio As Action(Of ICellStyle))
            Dim libro = Hoja.Libro
            Dim nuevo = Function(viejo As ICellStyle) libro.Estilo(If(viejo, libro.Datos.GetCellStyleAt(0)), clave, cambio)
            Dim columnas = F1 = 1 AndAlso F2 = Worksheet.MaxFilas, filas = C1 = 1 AndAlso C2 = Worksheet.MaxColumnas
            If columnas AndAlso Not filas Then
                For c = C1 To C2
                    Hoja.Datos.SetDefaultColumnStyle(c - 1, nuevo(Hoja.Datos.GetColumnStyle(c - 1)))
                Next
            ElseIf filas AndAlso Not columnas Then
                For f = F1 To F2
                    Dim fila = If(Hoja.Datos.GetRow(f - 1), Hoja.Datos.CreateRow(f - 1))
                    fila.RowStyle = nuevo(fila.RowStyle)
                Next
            End If
            Dim crear = Not columnas AndAlso Not filas AndAlso CLng(F2 - F1 + 1) * (C2 - C1 + 1) <= 10000
            For f = F1 To If(crear, F2, Math.Min(F2, Hoja.Datos.LastRowNum + 1))
                Dim fila = Hoja.Datos.GetRow(f - 1)
                If fila Is Nothing AndAlso Not crear Then Continue For
                For c = C1 To If(crear, C2, Math.Min(C2, CInt(fila.LastCellNum)))
                    Dim celda = Hoja.Celda(f, c, crear)
                    If celda IsNot Nothing Then celda.CellStyle = nuevo(celda.CellStyle)
                Next
            Next
        End Sub

        ' Gives the cells of the range a copy of their font with one change.
        Friend Sub Fuente(clave As String, cambio As Action(Of IFont))
            Dim libro = Hoja.Libro.Datos
            Formatear("fuente " & clave, Sub(s)
                                             Dim vieja = s.GetFont(libro), nueva = libro.CreateFont()
                                             nueva.FontName = vieja.FontName
                                             nueva.FontHeightInPoints = vieja.FontHeightInPoints
                                             nueva.IsBold = vieja.IsBold
                                             nueva.Underline = vieja.Underline
                                             nueva.Color = vieja.Color
                                             cambio(nueva)
                                             s.SetFont(nueva)
                                         End Sub)
        End Sub

        ' A System.Drawing.Color, or an Excel colour number (&HBBGGRR), as NPOI colour (.xlsx only).
        Friend Shared Function Rgb(color As Object) As XSSFColor
            Dim c = If(TypeOf color Is Color, CType(color, Color), ColorTranslator.FromOle(CInt(color)))
            Return New XSSFColor(New Byte() {c.R, c.G, c.B})
        End Function
    End Class

    Public Class Font
        Private ReadOnly m_Rango As Range

        Friend Sub New(rango As Range)
            m_Rango = rango
        End Sub

        Public WriteOnly Property Bold As Boolean
            Set(value As Boolean)
                m_Rango.Fuente("negrita " & value, Sub(f) f.IsBold = value)
            End Set
        End Property

        Public WriteOnly Property Size As Double
            Set(value As Double)
                m_Rango.Fuente("tamaño " & value, Sub(f) f.FontHeightInPoints = value)
            End Set
        End Property

        Public WriteOnly Property Name As String
            Set(value As String)
                m_Rango.Fuente("nombre " & value, Sub(f) f.FontName = value)
            End Set
        End Property

        Public WriteOnly Property Underline As Object
            Set(value As Object)
                m_Rango.Fuente("subrayado " & value, Sub(f) f.Underline = If(CBool(value), FontUnderlineType.Single, FontUnderlineType.None))
            End Set
        End Property

        Public WriteOnly Property Color As Object
            Set(value As Object)
                ' An .xls workbook has no XSSFFont, so there the font keeps its colour, while
                ' Excel would apply the colour.
                m_Rango.Fuente("color " & value.ToString(), Sub(f) If TypeOf f Is XSSFFont Then CType(f, XSSFFont).SetColor(Range.Rgb(value)))
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly m_Rango As Range

        Friend Sub New(rango As Range)
            m_Rango = rango
        End Sub

        Public WriteOnly Property Color As Object
            Set(value As Object)
                m_Rango.Formatear("fondo " & value.ToString(), Sub(s)
                                                                   ' An .xls workbook has no XSSFCellStyle, so there
                                                                   ' the fill is left unchanged, while Excel would
                                                                   ' apply the colour.
                                                                   If Not TypeOf s Is XSSFCellStyle Then Return
                                                                   CType(s, XSSFCellStyle).SetFillForegroundColor(Range.Rgb(value))
                                                                   s.FillPattern = FillPattern.SolidForeground
                                                               End Sub)
            End Set
        End Property
    End Class

    ' Margins in points, as Excel takes them.
    Public Class PageSetup
        Private ReadOnly m_Hoja As ISheet

        Friend Sub New(hoja As ISheet)
            m_Hoja = hoja
        End Sub

        Public WriteOnly Property TopMargin As Double
            Set(value As Double)
                m_Hoja.SetMargin(MarginType.TopMargin, value / 72)
            End Set
        End Property

        Public WriteOnly Property LeftMargin As Double
            Set(value As Double)
                m_Hoja.SetMargin(MarginType.LeftMargin, value / 72)
            End Set
        End Property
    End Class

    ' Orders the rows of a range by its sort fields in turn: numbers before text, blanks last.
    Public Class Sort
        Private m_Rango As Range
        Public ReadOnly Property SortFields As New SortFields()
        Public Property Header As XlYesNoGuess
        Public Property MatchCase As Boolean
        Public Property Orientation As XlSortOrientation
        Public Property SortMethod As XlSortMethod

        Public Sub SetRange(Rng As Range)
            m_Rango = Rng
        End Sub

        Public Sub Apply()
            Dim r = m_Rango, primera = r.F1 + If(Header = XlYesNoGuess.xlYes, 1, 0)
            ' Unlike Excel, which moves whole cells with their formats and formulas, this stub
            ' rewrites only values, so styles stay in place. Header xlGuess counts as no header,
            ' and Orientation and SortMethod are ignored.
            Dim filas = Enumerable.Range(primera, r.F2 - primera + 1).Select(Function(f) Enumerable.Range(r.C1, r.C2 - r.C1 + 1).Select(Function(c) CType(r.Hoja.Cells(f, c), Range).Value).ToArray())
            Dim orden = filas.OrderBy(Function(x) x, Comparer(Of Object()).Create(AddressOf Comparar)).ToList()
            For i = 0 To orden.Count - 1
                For j = 0 To orden(i).Length - 1
                    r.Hoja.Cells(primera + i, r.C1 + j) = orden(i)(j)
                Next
            Next
        End Sub

        Private Function Comparar(a As Object(), b As Object()) As Integer
            For Each campo In SortFields.Campos
                Dim x = a(campo.Key - m_Rango.C1), y = b(campo.Key - m_Rango.C1), n As Integer
                If x Is Nothing OrElse y Is Nothing Then
                    n = If(x Is Nothing, 1, 0) - If(y Is Nothing, 1, 0)
                ElseIf Numero(x) IsNot Nothing AndAlso Numero(y) IsNot Nothing Then
                    n = Numero(x).Value.CompareTo(Numero(y).Value)
                ElseIf Numero(x) IsNot Nothing OrElse Numero(y) IsNot Nothing Then
                    n = If(Numero(x) IsNot Nothing, -1, 1)
                Else
                    n = String.Compare(x.ToString(), y.ToString(), Not MatchCase)
                End If
                If campo.Value AndAlso x IsNot Nothing AndAlso y IsNot Nothing Then n = -n
                If n <> 0 Then Return n
            Next
            Return 0
        End Function

        Private Shared Function Numero(v As Object) As Double?
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            If TypeOf v Is Double Then Return CDbl(v)
            Return Nothing
        End Function
    End Class

    Public Class SortFields
        ' Column of the key and whether it goes in descending order.
        Friend ReadOnly Campos As New List(Of KeyValuePair(Of Integer, Boolean))

        Public Sub Clear()
            Campos.Clear()
        End Sub

        Public Sub Add(Key As Range, Optional SortOn As XlSortOn = XlSortOn.xlSortOnValues, Optional Order As XlSortOrder = XlSortOrder.xlAscending,
                       Optional DataOption As XlSortDataOption = XlSortDataOption.xlSortNormal)
            Campos.Add(New KeyValuePair(Of Integer, Boolean)(Key.C1, Order = XlSortOrder.xlDescending))
        End Sub
    End Class

End Namespace
