' Orders ListView items by the text of one subitem column, for use as an item sorter; the
' direction follows the owning ListView's Sorting property, with Ascending comparing in place and
' any other value swapping the operands.
Option Strict On
Option Explicit On 

Public Class C_SortListView
    Implements System.Collections.IComparer

    Private Column As Integer

    Sub New(ByVal aColumn As Integer)
        Column = aColumn
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim Item1 As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
        Dim Item2 As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)

        ' Plain string order, so "10" sorts before "9".
        If Item1.ListView.Sorting = System.Windows.Forms.SortOrder.Ascending Then
            Return Item1.SubItems(Column).Text.CompareTo(Item2.SubItems(Column).Text)
        Else
            Return Item2.SubItems(Column).Text.CompareTo(Item1.SubItems(Column).Text)
        End If
    End Function
End Class
