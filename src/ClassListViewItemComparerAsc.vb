''' <summary>
''' Ordenación ascendente de un ListView por la columna pulsada. Los valores numéricos (tal como
''' los escribe Format en la cultura actual: "1.234,56", "-5,00") se comparan como números y van
''' delante; el resto se compara como texto.
''' </summary>
Public Class ClassListViewItemComparerAsc
    Implements IComparer

    Private col As Integer

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As String = Texto(x), b As String = Texto(y)
        Dim na, nb As Decimal
        Dim esNumA As Boolean = Decimal.TryParse(a, Globalization.NumberStyles.Currency, Globalization.CultureInfo.CurrentCulture, na)
        Dim esNumB As Boolean = Decimal.TryParse(b, Globalization.NumberStyles.Currency, Globalization.CultureInfo.CurrentCulture, nb)
        If esNumA AndAlso esNumB Then Return Decimal.Compare(na, nb)
        If esNumA <> esNumB Then Return If(esNumA, -1, 1)
        Return String.Compare(a, b)
    End Function

    Private Function Texto(ByVal item As Object) As String
        Dim lvi As ListViewItem = DirectCast(item, ListViewItem)
        If col < lvi.SubItems.Count Then Return lvi.SubItems(col).Text
        Return ""
    End Function
End Class
