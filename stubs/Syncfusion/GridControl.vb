' Stand-in for the Syncfusion Windows Forms grid (not available here): GridControl, a Control that keeps
' a table of cells and paints it. Row 0 holds the column headers and column 0 the row headers; the data
' rows are 1..RowCount and the columns 0..ColCount. grid(r, c) / grid.Item(r, c) give the kept cell
' (GridStyleInfo: CellValue and its Text). A click on a cell makes it the current cell and raises
' CellClick; Selections highlights whole rows; ScrollCellInView scrolls a row into sight.

Imports System.ComponentModel
Imports System.Globalization

Namespace Syncfusion.Windows.Forms.Grid

    ' One cell: CellValue is what was stored (a string when written through Text).
    Public Class GridStyleInfo
        ''' <summary>
        ''' Cells live in per-row lists that the two-index indexer grows on demand, and every read
        ''' through it invalidates the control, so a loop that fills the grid queues repaints
        ''' instead of painting at once. The first shown data row (Primera) is moved by the scroll
        ''' bar, the mouse wheel and ScrollCellInView; its setter clamps it to 1..RowCount and keeps
        ''' the bar in step. OnPaint draws row 0 and then the data rows from that first one, and a
        ''' click is mapped back to a cell by the same walk. Removing rows shifts the stored row
        ''' heights so that each height stays with its row.
        ''' </summary>
        Public Property CellValue As Object
        Public ReadOnly Property Font As New GridFontInfo

        Public Property Text As String
            Get
                If CellValue Is Nothing OrElse TypeOf CellValue Is DBNull Then Return ""
                Return Convert.ToString(CellValue, CultureInfo.CurrentCulture)
            End Get
            Set(ByVal value As String)
                CellValue = value
            End Set
        End Property
    End Class

    Public Class GridFontInfo
        Public Property Bold As Boolean
    End Class

    Public Class GridBaseStyle
        Public ReadOnly Property StyleInfo As New GridStyleInfo
    End Class

    ' Named styles of the grid ("Header" is the one the program sets).
    Public Class GridBaseStylesMap
        Private ReadOnly m_Estilos As New Dictionary(Of String, GridBaseStyle)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal nombre As String) As GridBaseStyle
            Get
                If Not m_Estilos.ContainsKey(nombre) Then m_Estilos(nombre) = New GridBaseStyle
                Return m_Estilos(nombre)
            End Get
        End Property
    End Class

    Public Class GridModelRowOperations
        Private ReadOnly m_Grid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            m_Grid = grid
        End Sub

        ' Removes the data rows desde..hasta (both included); the rows below move up.
        Public Sub RemoveRange(ByVal desde As Integer, ByVal hasta As Integer)
            m_Grid.QuitarFilas(desde, hasta)
        End Sub
    End Class

    Public Class GridModel
        Public ReadOnly Property Rows As GridModelRowOperations
        Public ReadOnly Property BaseStylesMap As New GridBaseStylesMap

        Friend Sub New(ByVal grid As GridControl)
            Rows = New GridModelRowOperations(grid)
        End Sub
    End Class

    Public Class GridProperties
        Private ReadOnly m_Grid As GridControl
        Private m_Color As Color = Color.Silver

        Friend Sub New(ByVal grid As GridControl)
            m_Grid = grid
        End Sub

        Public Property GridLineColor As Color
            Get
                Return m_Color
            End Get
            Set(ByVal value As Color)
                m_Color = value
                m_Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class GridCurrentCell
        Public Property RowIndex As Integer
    End Class

    ' A block of cells; the program only uses whole rows (GridRangeInfo.Row).
    Public Class GridRangeInfo
        Public ReadOnly Property Top As Integer
        Public ReadOnly Property Bottom As Integer

        Private Sub New(ByVal top As Integer, ByVal bottom As Integer)
            Me.Top = top
            Me.Bottom = bottom
        End Sub

        Public Shared Function Row(ByVal fila As Integer) As GridRangeInfo
            Return New GridRangeInfo(fila, fila)
        End Function

        Public Function Contains(ByVal fila As Integer) As Boolean
            Return fila >= Top AndAlso fila <= Bottom
        End Function
    End Class

    Public Class GridRangeInfoList
        Private ReadOnly m_Grid As GridControl
        Private ReadOnly m_Lista As New List(Of GridRangeInfo)

        Friend Sub New(ByVal grid As GridControl)
            m_Grid = grid
        End Sub

        Public Sub Add(ByVal rango As GridRangeInfo)
            m_Lista.Add(rango)
            m_Grid.Invalidate()
        End Sub

        Public Sub Clear()
            m_Lista.Clear()
            m_Grid.Invalidate()
        End Sub

        Public Function Contains(ByVal fila As Integer) As Boolean
            For Each r In m_Lista
                If r.Contains(fila) Then Return True
            Next
            Return False
        End Function
    End Class

    ' ColWidths / RowHeights: a size per index, the grid's default where none was given.
    Public Class GridSizeList
        Private ReadOnly m_Grid As GridControl
        Private ReadOnly m_Filas As Boolean
        Private ReadOnly m_Tamanyos As New Dictionary(Of Integer, Integer)

        Friend Sub New(ByVal grid As GridControl, ByVal filas As Boolean)
            m_Grid = grid
            m_Filas = filas
        End Sub

        Default Public Property Item(ByVal i As Integer) As Integer
            Get
                Dim t As Integer
                If m_Tamanyos.TryGetValue(i, t) Then Return t
                Return If(m_Filas, m_Grid.DefaultRowHeight, m_Grid.DefaultColWidth)
            End Get
            Set(ByVal value As Integer)
                m_Tamanyos(i) = value
                m_Grid.Invalidate()
            End Set
        End Property

        Friend Sub Quitar(ByVal desde As Integer, ByVal hasta As Integer)
            Dim nuevos As New Dictionary(Of Integer, Integer)
            For Each par In m_Tamanyos
                If par.Key < desde Then
                    nuevos(par.Key) = par.Value
                ElseIf par.Key > hasta Then
                    nuevos(par.Key - (hasta - desde + 1)) = par.Value
                End If
            Next
            m_Tamanyos.Clear()
            For Each par In nuevos
                m_Tamanyos(par.Key) = par.Value
            Next
        End Sub
    End Class

    Public Class GridCellClickEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub GridCellClickEventHandler(ByVal sender As Object, ByVal e As GridCellClickEventArgs)

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        ' m_Filas(r)(c) is the cell at row r, column c; row 0 the headers.
        Private ReadOnly m_Filas As New List(Of List(Of GridStyleInfo))
        Private m_Columnas As Integer = 1
        Private m_Primera As Integer = 1
        Private ReadOnly m_Barra As New VScrollBar

        Public ReadOnly Property ColWidths As GridSizeList
        Public ReadOnly Property RowHeights As GridSizeList
        Public ReadOnly Property Model As GridModel
        Public ReadOnly Property Properties As GridProperties
        Public ReadOnly Property Selections As GridRangeInfoList
        Public ReadOnly Property CurrentCell As New GridCurrentCell
        Public Property DefaultColWidth As Integer = 65
        Public Property DefaultRowHeight As Integer = 18
        ''' <summary>
        ''' These three are only kept: nothing here reads them, so selection, cell borders and
        ''' floating text do not follow them, unlike Syncfusion, where they set those behaviours.
        ''' </summary>
        Public Property AllowSelection As Integer
        Public Property DefaultGridBorderStyle As Integer
        Public Property FloatCellsMode As GridFloatCellsMode

        Public Event CellClick As GridCellClickEventHandler

        Public Sub New()
            ColWidths = New GridSizeList(Me, False)
            RowHeights = New GridSizeList(Me, True)
            Model = New GridModel(Me)
            Properties = New GridProperties(Me)
            Selections = New GridRangeInfoList(Me)
            m_Filas.Add(New List(Of GridStyleInfo))
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
            m_Barra.Dock = DockStyle.Right
            AddHandler m_Barra.ValueChanged, Sub() Primera = m_Barra.Value + 1
            Controls.Add(m_Barra)
            AjustarBarra()
        End Sub

        ' Number of data rows (rows 1..RowCount); growing adds empty rows, shrinking drops the last ones.
        Public Property RowCount As Integer
            Get
                Return m_Filas.Count - 1
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                While m_Filas.Count - 1 < value
                    m_Filas.Add(New List(Of GridStyleInfo))
                End While
                If m_Filas.Count - 1 > value Then m_Filas.RemoveRange(value + 1, m_Filas.Count - 1 - value)
                If CurrentCell.RowIndex > value Then CurrentCell.RowIndex = value
                AjustarBarra()
                Invalidate()
            End Set
        End Property

        ' Last column index (columns 0..ColCount).
        Public Property ColCount As Integer
            Get
                Return m_Columnas
            End Get
            Set(ByVal value As Integer)
                m_Columnas = Math.Max(0, value)
                Invalidate()
            End Set
        End Property

        ' The cell at row fila, column columna. Outside the grid a loose cell is returned and nothing is kept.
        Default Public ReadOnly Property Item(ByVal fila As Integer, ByVal columna As Integer) As GridStyleInfo
            Get
                If fila < 0 OrElse fila >= m_Filas.Count OrElse columna < 0 Then Return New GridStyleInfo
                Dim f As List(Of GridStyleInfo) = m_Filas(fila)
                While f.Count <= columna
                    f.Add(New GridStyleInfo)
                End While
                Invalidate()
                Return f(columna)
            End Get
        End Property

        Friend Sub QuitarFilas(ByVal desde As Integer, ByVal hasta As Integer)
            desde = Math.Max(1, desde)
            hasta = Math.Min(RowCount, hasta)
            If hasta < desde Then Exit Sub
            m_Filas.RemoveRange(desde, hasta - desde + 1)
            RowHeights.Quitar(desde, hasta)
            If CurrentCell.RowIndex > RowCount Then CurrentCell.RowIndex = RowCount
            AjustarBarra()
            Invalidate()
        End Sub

        ' Scrolls so that the first row of the range is in sight.
        Public Sub ScrollCellInView(ByVal rango As GridRangeInfo)
            Dim fila As Integer = rango.Top
            If fila < 1 OrElse fila > RowCount Then Exit Sub
            If fila < m_Primera Then
                Primera = fila
            Else
                While fila >= m_Primera + FilasVisibles() AndAlso m_Primera < fila
                    Primera = m_Primera + 1
                End While
            End If
        End Sub

        Private Property Primera As Integer
            Get
                Return m_Primera
            End Get
            Set(ByVal value As Integer)
                m_Primera = Math.Max(1, Math.Min(value, Math.Max(1, RowCount)))
                If m_Barra.Value <> m_Primera - 1 AndAlso m_Primera - 1 <= m_Barra.Maximum Then m_Barra.Value = m_Primera - 1
                Invalidate()
            End Set
        End Property

        ' Data rows that fit wholly below the header row from the first shown one.
        Private Function FilasVisibles() As Integer
            Dim alto As Integer = ClientSize.Height - RowHeights(0)
            Dim n As Integer = 0
            Dim r As Integer = m_Primera
            While r <= RowCount
                alto -= RowHeights(r)
                If alto < 0 Then Exit While
                n += 1
                r += 1
            End While
            Return Math.Max(1, n)
        End Function

        Private Sub AjustarBarra()
            m_Barra.Minimum = 0
            m_Barra.Maximum = Math.Max(0, RowCount - 1)
            m_Barra.LargeChange = 1
            If m_Primera > Math.Max(1, RowCount) Then Primera = RowCount
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            Primera = m_Primera - Math.Sign(e.Delta) * 3
            MyBase.OnMouseWheel(e)
        End Sub

        ' Row and column under a point of the client area; -1 where there is none.
        Private Function CeldaEn(ByVal p As Point, ByRef fila As Integer, ByRef columna As Integer) As Boolean
            fila = -1 : columna = -1
            Dim y As Integer = RowHeights(0)
            If p.Y < y Then
                fila = 0
            Else
                Dim r As Integer = m_Primera
                While r <= RowCount
                    If p.Y < y + RowHeights(r) Then fila = r : Exit While
                    y += RowHeights(r)
                    r += 1
                End While
            End If
            Dim x As Integer = 0
            For c As Integer = 0 To m_Columnas
                If ColWidths(c) > 0 AndAlso p.X >= x AndAlso p.X < x + ColWidths(c) Then columna = c : Exit For
                x += ColWidths(c)
            Next
            Return fila >= 0 AndAlso columna >= 0
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            Dim fila, columna As Integer
            If CeldaEn(e.Location, fila, columna) Then
                If fila > 0 Then
                    CurrentCell.RowIndex = fila
                    Invalidate()
                End If
                ' In this stub the arguments carry no row or column, and Cancel is never read
                ' back, unlike Syncfusion, whose CellClick arguments give RowIndex and ColIndex.
                ' Here only CurrentCell.RowIndex tells the row, and it changes only when a data
                ' row is clicked, not a header.
                RaiseEvent CellClick(Me, New GridCellClickEventArgs())
            End If
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim ancho As Integer = ClientSize.Width - If(m_Barra.Visible, m_Barra.Width, 0)
            Dim fuenteCabecera As Font = If(Model.BaseStylesMap("Header").StyleInfo.Font.Bold, New Font(Font, FontStyle.Bold), Font)
            Using lapiz As New Pen(Properties.GridLineColor), cabecera As New SolidBrush(SystemColors.Control), marca As New SolidBrush(SystemColors.Highlight)
                Dim y As Integer = 0
                Dim r As Integer = 0
                While r <= RowCount AndAlso y < ClientSize.Height
                    Dim alto As Integer = RowHeights(r)
                    Dim seleccionada As Boolean = r > 0 AndAlso Selections.Contains(r)
                    Dim x As Integer = 0
                    For c As Integer = 0 To m_Columnas
                        Dim w As Integer = ColWidths(c)
                        If w > 0 AndAlso x < ancho Then
                            Dim celda As New Rectangle(x, y, w, alto)
                            If r = 0 OrElse c = 0 Then
                                g.FillRectangle(cabecera, celda)
                            ElseIf seleccionada Then
                                g.FillRectangle(marca, celda)
                            End If
                            g.DrawRectangle(lapiz, celda)
                            Dim t As String = If(c < m_Filas(r).Count, m_Filas(r)(c).Text, "")
                            If t <> "" Then
                                Dim fmt As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine Or
                                    If(r = 0, TextFormatFlags.HorizontalCenter, If(TypeOf m_Filas(r)(c).CellValue Is String, TextFormatFlags.Left, TextFormatFlags.Right))
                                TextRenderer.DrawText(g, t, If(r = 0, fuenteCabecera, Font), celda, If(seleccionada AndAlso c > 0, SystemColors.HighlightText, ForeColor), fmt)
                            End If
                        End If
                        x += w
                    Next
                    y += alto
                    r = If(r = 0, m_Primera, r + 1)
                End While
            End Using
            MyBase.OnPaint(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
