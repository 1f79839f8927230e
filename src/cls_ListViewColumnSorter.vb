''' <summary>
''' Sortiert die Zeilen einer ListView nach den Texten der Spalte SortColumn. Descending kehrt die
''' Reihenfolge um, None lässt sie, wie sie ist.
''' </summary>
Public Class cls_ListViewColumnSorter
    Implements IComparer

    Public Property SortColumn As Integer = 0
    Public Property Order As SortOrder = SortOrder.None

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        If Order = SortOrder.None Then Return 0

        Dim result As Integer = String.Compare(DirectCast(x, ListViewItem).SubItems(SortColumn).Text,
                                               DirectCast(y, ListViewItem).SubItems(SortColumn).Text, StringComparison.CurrentCultureIgnoreCase)
        If Order = SortOrder.Descending Then Return -result
        Return result

    End Function

End Class
