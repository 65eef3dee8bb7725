' Orders ListView items by one column's text, which is read as a date, a decimal or a plain string
' according to a type code fixed at construction. Column 0 reads the item's own Text and any other
' column reads that subitem. Descending order flips the sign of the result.
Imports System.Windows.Forms
Imports System.Collections

Public Class ListViewSort
    Implements IComparer

    Private mSortColumn As Integer
    Private mSortOrder As SortOrder
    ''' <summary>
    ''' 0 compares as Date, 1 as String and 2 as Decimal; any other value leaves the result 0, so
    ''' all items compare equal.
    ''' </summary>
    Private mSortType As Integer

    Public Sub New(ByVal sortColumn As Integer, ByVal sortOrder As SortOrder, ByVal sortType As Integer)
        mSortColumn = sortColumn
        mSortOrder = sortOrder
        mSortType = sortType
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim CompareResult As Integer
        Dim ListViewX As ListViewItem
        Dim ListViewY As ListViewItem

        ListViewX = CType(x, ListViewItem)
        ListViewY = CType(y, ListViewItem)

        If mSortColumn = 0 Then
            Select Case mSortType
                Case 0
                    ' CDate and CDec throw on text they can't convert, so types 0 and 2 need every
                    ' cell in the column to parse.
                    CompareResult = Date.Compare(CDate(ListViewX.Text), _
                      CDate(ListViewY.Text))
                Case 1
                    CompareResult = ListViewX.Text.CompareTo(ListViewY.Text)
                Case 2
                    CompareResult = Decimal.Compare(CDec(ListViewX.Text), _
                      CDec(ListViewY.Text))
            End Select
        Else
            Select Case mSortType
                Case 0
                    CompareResult = Date.Compare(CDate(ListViewX.SubItems(mSortColumn).Text), _
                      CDate(ListViewY.SubItems(mSortColumn).Text))
                Case 1
                    CompareResult = ListViewX.SubItems(mSortColumn). _
                        Text.CompareTo(ListViewY.SubItems(mSortColumn).Text)
                Case 2
                    CompareResult = Decimal.Compare(CDec(ListViewX.SubItems(mSortColumn).Text), _
                      CDec(ListViewY.SubItems(mSortColumn).Text))
            End Select
        End If
        If mSortOrder = SortOrder.Descending Then
            ' A result of 1 becomes -1, so the larger value sorts first; SortOrder.None is left
            ' ascending.
            CompareResult = -CompareResult
        End If
        Return CompareResult
    End Function
End Class
