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
        Compare = String.Compare(ColumnText(x), ColumnText(y), True)
        If Order = SortOrder.Descending Then Compare = -Compare
    End Function

    ''' <summary>
    ''' The row's text in SortColumn, "" while the row is being added and has no such column yet.
    ''' </summary>
    Private Function ColumnText(ByVal Row As ListViewItem) As String
        If SortColumn < Row.SubItems.Count Then Return Row.SubItems(SortColumn).Text
        Return ""
    End Function
End Class
