''' <summary>
''' Array de controles de un formulario: reúne los controles de tipo T cuyo nombre es
''' "&lt;prefijo&gt;_NN" (TextBoxExt_00, CurrencyTextBox_01, ...), también dentro de paneles y
''' pestañas, ordenados por NN. La posición en el array es el índice que usan los formularios,
''' aunque falten números (Productos no tiene TextBoxExt_04 a _07).
''' </summary>
Public Class ArrayControles(Of T As Control)
    Implements IEnumerable(Of T)

    Private m_Controles As New List(Of T)

    Public Sub New(ByVal prefijo As String, ByVal formulario As Control)
        Dim encontrados As New SortedList(Of Integer, T)
        Buscar(formulario, New System.Text.RegularExpressions.Regex("^" & prefijo & "_(\d+)$"), encontrados)
        m_Controles.AddRange(encontrados.Values)
    End Sub

    Private Sub Buscar(ByVal contenedor As Control, ByVal patron As System.Text.RegularExpressions.Regex, ByVal encontrados As SortedList(Of Integer, T))
        For Each c As Control In contenedor.Controls
            Dim m = patron.Match(c.Name)
            If m.Success AndAlso TypeOf c Is T Then encontrados(CInt(m.Groups(1).Value)) = DirectCast(c, T)
            Buscar(c, patron, encontrados)
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal indice As Integer) As T
        Get
            Return m_Controles(indice)
        End Get
    End Property

    ''' <summary>Posición del control (sender de un evento) en el array; -1 si no está.</summary>
    Public Function Index(ByVal control As Object) As Integer
        Return m_Controles.IndexOf(TryCast(control, T))
    End Function

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return m_Controles.GetEnumerator()
    End Function

    Private Function GetEnumerador() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_Controles.GetEnumerator()
    End Function
End Class
