Namespace Repair
''' <summary>
''' Sorts list view rows by the text of one column, in the order it is given.
''' </summary>
Public Class clsListViewSorter
    Implements IComparer

    Public Enum colType
        NullType
        Strings
    End Enum

    Private m_Column As Integer
    Private m_Type As colType
    Private m_Order As SortOrder

    Public Sub New(ByVal column As Integer, ByVal type As colType, ByVal order As SortOrder)
        m_Column = column
        m_Type = type
        m_Order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer = String.Compare(ColumnText(x), ColumnText(y), StringComparison.CurrentCultureIgnoreCase)
        If m_Order = SortOrder.Descending Then Return -result
        If m_Order = SortOrder.None Then Return 0
        Return result
    End Function

    ''' <summary>A row without that column sorts as empty text.</summary>
    Private Function ColumnText(ByVal row As Object) As String
        Dim item As ListViewItem = CType(row, ListViewItem)
        If m_Column < item.SubItems.Count Then Return item.SubItems(m_Column).Text
        Return ""
    End Function
End Class
End Namespace
