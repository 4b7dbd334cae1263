''' <summary>
''' Sorts ListView items by a plain string comparison of one subitem column, column 0 by default; an
''' index past an item's subitems makes Compare throw.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer
    Private col As Integer
    Public Sub New()
        col = 0
    End Sub
    Public Sub New(ByVal column As Integer)
        col = column
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        'compare the content in the column
        Return String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
    End Function
End Class
