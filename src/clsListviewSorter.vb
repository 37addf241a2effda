''' <summary>
''' Compares the player list's rows by the text of one column: whole numbers as numbers, other
''' text as text ignoring case.
''' </summary>
Public Class clsListviewSorter
    Implements IComparer

    Private ReadOnly m_ColumnNumber As Integer
    Private ReadOnly m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim strX As String = DirectCast(x, ListViewItem).SubItems(m_ColumnNumber).Text
        Dim strY As String = DirectCast(y, ListViewItem).SubItems(m_ColumnNumber).Text
        Dim intX, intY, intResult As Integer

        If Integer.TryParse(strX, intX) AndAlso Integer.TryParse(strY, intY) Then
            intResult = intX.CompareTo(intY)
        Else
            intResult = String.Compare(strX, strY, StringComparison.CurrentCultureIgnoreCase)
        End If

        If m_SortOrder = SortOrder.Descending Then
            Return -intResult
        End If
        Return intResult
    End Function

End Class
