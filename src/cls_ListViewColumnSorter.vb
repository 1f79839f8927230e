''' <summary>
''' Sortiert die Zeilen einer ListView nach den Texten der Spalte SortColumn, Zahlen nach ihrem Wert.
''' Descending kehrt die Reihenfolge um, None lässt sie, wie sie ist.
''' </summary>
Public Class cls_ListViewColumnSorter
    Implements IComparer

    Public Property SortColumn As Integer = 0
    Public Property Order As SortOrder = SortOrder.None

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        If Order = SortOrder.None Then Return 0

        Dim a As String = ColumnText(DirectCast(x, ListViewItem)), b As String = ColumnText(DirectCast(y, ListViewItem))
        Dim result As Integer
        If IsNumeric(a) AndAlso IsNumeric(b) Then
            result = CDbl(a).CompareTo(CDbl(b))
        Else
            result = String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
        End If
        If Order = SortOrder.Descending Then Return -result
        Return result

    End Function

    ''' <summary>
    ''' Text der Spalte SortColumn; eine Zeile, der diese Spalte noch fehlt, gilt als leer.
    ''' </summary>
    Private Function ColumnText(item As ListViewItem) As String
        If SortColumn < item.SubItems.Count Then Return item.SubItems(SortColumn).Text
        Return ""
    End Function

End Class
