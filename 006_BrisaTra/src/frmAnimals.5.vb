Partial Public Class frmAnimals

    ''' <summary>
    ''' The sequence number for a new row of a grid: one more than the highest in column Col of
    ''' the rows already in the grid, saved or not (the new row itself is left out).
    ''' </summary>
    Private Function Get_Sequence(ByVal Grid As DataGridView, ByVal Col As Integer) As Integer
        Dim Highest As Integer = 0

        For Each Row As DataGridViewRow In Grid.Rows
            If Not Row.IsNewRow AndAlso Val(Row.Cells(Col).Value & "") > Highest Then Highest = CInt(Val(Row.Cells(Col).Value & ""))
        Next
        Return Highest + 1

    End Function

End Class
