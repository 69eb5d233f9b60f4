''' <summary>
''' Orders list rows by the text of SortColumn, ignoring case. Descending reverses; None keeps the
''' order.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer
    Public SortColumn As Integer
    Public Order As SortOrder

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If Order = SortOrder.None Then Return 0
        Compare = String.Compare(CType(x, ListViewItem).SubItems(SortColumn).Text, CType(y, ListViewItem).SubItems(SortColumn).Text, True)
        If Order = SortOrder.Descending Then Compare = -Compare
    End Function
End Class
