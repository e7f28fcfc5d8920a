' Orders ListView items by the text of the sub-item at the shared ColumnIndex, reversing the
' result unless the owning list sorts Ascending.
Imports System.Windows.Forms
Imports System.Collections


Public Class Sorter

    Implements IComparer

    ''' <summary>
    ''' Shared by all instances; 1 selects the second column, and too large an index throws.
    ''' </summary>
    Public Shared ColumnIndex As Int32 = 1

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements IComparer.Compare
        Dim lResult As Integer
        Dim lItemX As ListViewItem
        Dim lItemY As ListViewItem

        lItemX = CType(x, ListViewItem)
        lItemY = CType(y, ListViewItem)

        Dim lSO As SortOrder
        lSO = lItemX.ListView.Sorting

        ' Uses the Option Compare text rules; Sorting None takes the descending results.
        If lItemX.SubItems(ColumnIndex).Text > lItemY.SubItems(ColumnIndex).Text Then
            lResult = CType(IIf(lSO = SortOrder.Ascending, 1, -1), Integer)
        ElseIf lItemX.SubItems(ColumnIndex).Text < lItemY.SubItems(ColumnIndex).Text Then
            lResult = CType(IIf(lSO = SortOrder.Ascending, -1, 1), Integer)
        ElseIf lItemX.SubItems(ColumnIndex).Text = lItemY.SubItems(ColumnIndex).Text Then
            lResult = 0
        End If

        Return lResult

    End Function
End Class
