''' <summary>
''' Orders ListViewItems by the text of one sub-item column, for use as a ListView's item sorter.
''' The sort order set at construction decides whether results are reversed.
''' </summary>
Class ListViewComparer
    Implements IComparer

    ' Column number to use in comparisons.
    Private m_ColumnNumber As Integer

    ' Sort order for comparisons.
    Private m_SortOrder As SortOrder

    ' Constructor.
    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    ' Compare the items in the appropriate column
    ' for objects x and y.
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements System.Collections.IComparer.Compare

        Dim item_x As System.Windows.Forms.ListViewItem = CType(x, ListViewItem)
        Dim item_y As System.Windows.Forms.ListViewItem = CType(y, ListViewItem)

        ' Get the sub-item values.
        Dim string_x As String
        ' Items with fewer sub-items than the column index count as empty text, so in ascending
        ' order they sort first.
        If item_x.SubItems.Count <= m_ColumnNumber Then
            string_x = ""
        Else
            string_x = item_x.SubItems(m_ColumnNumber).Text
        End If

        Dim string_y As String
        If item_y.SubItems.Count <= m_ColumnNumber Then
            string_y = ""
        Else
            string_y = item_y.SubItems(m_ColumnNumber).Text
        End If

        ' Compare them.
        If m_SortOrder = SortOrder.Ascending Then
            Return String.Compare(string_x, string_y)
        Else
            ' Swapping the arguments reverses the order, and every SortOrder other than Ascending,
            ' None included, sorts descending. The comparison is textual, so "10" comes before
            ' "9".
            Return String.Compare(string_y, string_x)
        End If
    End Function
End Class
