' Handles editing events for two grids on the animal form and for several combo boxes. It turns
' typed descriptions into stored codes and marks the form as changed through Save_Flag. For lookup
' columns, CellValidating queries the matching code table through the shared Animals recordset on
' cn, writes the code found into the cell just left of the edited one and keeps the description in
' Selected_Code. CellValidated, which the grid raises after validation succeeds, then writes that
' description back into the edited cell. DefaultValuesNeeded seeds new rows with the current
' Animal_Number, a sequence value from Get_Sequence and space-filled text of the widths the
' lookups compare against.
Imports ADODB
Partial Public Class frmAnimals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after CellValidating has accepted the cell. Selected_Code is non-empty only when that
    ''' handler has just matched a lookup row, so the typed text is replaced by the description as
    ''' stored in the table. The listed columns are the same description columns that CellValidating
    ''' looks up.
    ''' </summary>
    Private Sub ClassDataGridView8_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView8.CellValidated
        If Selected_Code <> "" Then
            Select Case e.ColumnIndex
                Case 5, 7, 9, 15, 17, 19, 21, 23, 27, 29, 31, 33, 35, 39, 41, 43, 45, 47
                    ClassDataGridView8.CurrentCell.Value = Selected_Code
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Validates the cell being left and, for lookup columns, resolves its text to a code. Each
    ''' lookup first tries an exact match on the description. If that fails, it passes the typed
    ''' text to a code-list helper, writes what the helper returns into the code cell and looks the
    ''' row up again by that code. If neither query finds a row, e.Cancel keeps the user in the
    ''' cell. The code always goes to column e.ColumnIndex - 1, so description 5 pairs with code 4
    ''' and calf 2 sex at 27 pairs with 26.
    ''' </summary>
    Private Sub ClassDataGridView8_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView8.CellValidating
        Dim SQL As String

        ' Cleared before the early exits so that CellValidated never copies a description left
        ' over from an earlier cell into this one.
        Selected_Code = ""
        ' New rows and cells whose value has not changed are neither checked nor flagged for
        ' saving.
        If ClassDataGridView8.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If ClassDataGridView8.IsCurrentCellDirty = False Then Exit Sub
        Select Case e.ColumnIndex
            Case 1 'Calving Date
                e.Cancel = Not (IsDate(e.FormattedValue.ToString))
            Case 3 'Expected Cycle Length
                e.Cancel = Not IsNumeric(e.FormattedValue.ToString)
            Case 5 'Calving Ease
                ' LSet pads or cuts the text to 20 characters, so "Easy" is compared as "Easy"
                ' followed by 16 spaces, matching fixed-width stored descriptions. Single quotes
                ' are doubled so that a quote in the text does not end the SQL literal.
                SQL = "SELECT * FROM [Calving Codes] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                ' Animals is shared by every lookup in this file, so each branch closes it before
                ' the fallback query and again at the end before any other lookup can reopen it.
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ' Calving ease codes are text, so the string variant of the code-list helper
                    ' is used with width 6 and the fallback query quotes the code. Appending "" to
                    ' the cell value turns Nothing into an empty string.
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Calving Codes", e.FormattedValue.ToString, 6)
                    SQL = "SELECT * FROM [Calving Codes] WHERE [Code] = '" & Replace(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value & "", "'", "''") & "'"
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                ' EOF reflects whichever query ran last, so a failed description match followed by
                ' a found code still accepts the cell.
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            Case 7 'Sire.
                ' Sires are matched on the ear number padded to 10 characters, and rows whose Bull
                ' Type is 2 are excluded; the same filter is passed to the code-list helper.
                SQL = "SELECT * FROM [Bull Records] WHERE [Ear Number] = '" & Replace(LSet(e.FormattedValue.ToString, 10), "'", "''") & "'"
                SQL &= " AND [Bull Type] <> 2"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Bull Records", e.FormattedValue.ToString, " WHERE [Bull Type] <> 2")
                    ' Val turns the returned cell value into a number for the unquoted Animal
                    ' Number comparison. Text that does not start with digits becomes 0.
                    SQL = "SELECT * FROM [Bull Records] WHERE [Animal Number] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ' The sire's animal number is stored in column 6, and its ear number becomes
                    ' the text shown in column 7.
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Animal Number").Value
                    Selected_Code = Animals.Fields("Ear Number").Value
                End If
                Animals.Close()
            ' From here on, the code tables have numeric codes, so Get_NumericCodeList is used and
            ' the fallback compares the code without quotes, unlike calving ease and colour.
            Case 9 'Cow Docility
                SQL = "SELECT * FROM [Cow Docility] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Cow Docility", e.FormattedValue.ToString, "")
                    SQL = "SELECT * FROM [Cow Docility] WHERE [Code] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            ' The three calf groups repeat every 12 columns: calves 1, 2 and 3 use 15, 27 and 39
            ' for sex, and the same step applies to colour, vigour, size and status.
            Case 15, 27, 39 'Calf Sex
                SQL = "SELECT * FROM [Sex] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Sex", e.FormattedValue.ToString, "")
                    SQL = "SELECT * FROM [Sex] WHERE [Code] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            ' Colour codes are text, like calving ease codes, which matches the six-space default
            ' given to code columns 16, 28 and 40.
            Case 17, 29, 41 'Calf Colour
                SQL = "SELECT * FROM [Colour Codes] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Colour Codes", e.FormattedValue.ToString, 6)
                    SQL = "SELECT * FROM [Colour Codes] WHERE [Code] = '" & Replace(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value & "", "'", "''") & "'"
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            Case 19, 31, 43 'Calf Vigour
                SQL = "SELECT * FROM [Calf Vigour] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Calf Vigour", e.FormattedValue.ToString, "")
                    SQL = "SELECT * FROM [Calf Vigour] WHERE [Code] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            Case 21, 33, 45 'Calf Size
                SQL = "SELECT * FROM [Calf Size] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Calf Size", e.FormattedValue.ToString, "")
                    SQL = "SELECT * FROM [Calf Size] WHERE [Code] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            Case 23, 35, 47 'Calf Status
                SQL = "SELECT * FROM [Calf Status] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Calf Status", e.FormattedValue.ToString, "")
                    SQL = "SELECT * FROM [Calf Status] WHERE [Code] = " & Val(ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView8.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()
            ' Columns 48 to 56 only have to parse as numbers; no lookup is made.
            Case 48 To 56 'Numerics
                e.Cancel = Not IsNumeric(e.FormattedValue.ToString)
            Case 57 'Date dried off
                e.Cancel = Not IsDate(e.FormattedValue.ToString)
                If e.Cancel = False Then
                    ' With the new-row placeholder at Rows.Count - 1, index Rows.Count - 2 is the
                    ' last real row. With 5 rows, for example, editing row 3 also sets
                    ' DateTimePickerDriedOff, while edits to earlier rows leave it alone.
                    If ClassDataGridView8.CurrentRow.Index = ClassDataGridView8.Rows.Count - 2 Then DateTimePickerDriedOff.Value = CDate(e.FormattedValue.ToString)
                End If
        End Select
        ' Every accepted lookup, and any column not listed above, reaches this point with Cancel
        ' false and marks the form as needing a save.
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' Fills each cell of the row the user starts to add. Text cells get spaces of the widths used
    ''' elsewhere: 6 for text codes, 10 for ear and tag numbers, 20 for descriptions and 30 for
    ''' comments. Numeric cells get 0. Dates start at 01/01/1980, the same value the BES combo
    ''' handlers reset their dates to.
    ''' </summary>
    Private Sub ClassDataGridView8_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView8.DefaultValuesNeeded
        Dim Col As Short

        For Col = 0 To e.Row.Cells.Count - 1
            Select Case Col
                Case 0 'Animal Number
                    e.Row.Cells(Col).Value = Animal_Number
                Case 1 'Calving Date
                    e.Row.Cells(Col).Value = "01/01/1980"
                Case 2 'Sequence Number
                    ' Get_Sequence is given this grid and column 2 to produce the new row's
                    ' sequence value.
                    e.Row.Cells(Col).Value = Get_Sequence(ClassDataGridView8, Col)
                Case 3 'Days to next Calving
                    e.Row.Cells(Col).Value = 0
                Case 4 'Calving Ease Code
                    e.Row.Cells(Col).Value = Space(6)
                Case 5 'Ease of calving
                    e.Row.Cells(Col).Value = Space(20)
                Case 6 'Sire Animal Number
                    e.Row.Cells(Col).Value = 0
                Case 7 'Sire Tag Number
                    e.Row.Cells(Col).Value = Space(10)
                Case 8 'Cow Docility Code
                    e.Row.Cells(Col).Value = 0
                Case 9 'Cow Docility
                    e.Row.Cells(Col).Value = Space(10)
                Case 10 'Milk Yield in lbs yearly
                    e.Row.Cells(Col).Value = 0
                Case 11 'Milk yield in lbs weekly
                    e.Row.Cells(Col).Value = 0
                Case 12 'Colour of animal at birth
                    e.Row.Cells(Col).Value = Space(10)
                Case 13 'Pregancy diagnoses
                    e.Row.Cells(Col).Value = Space(20)
                Case 14 'Calf 1 Sex Code
                    e.Row.Cells(Col).Value = 0
                Case 15 'Calf 1 Sex
                    e.Row.Cells(Col).Value = Space(20)
                Case 16 'Calf 1 Colour Code
                    e.Row.Cells(Col).Value = Space(6)
                Case 17 'Calf 1 Colour
                    e.Row.Cells(Col).Value = Space(20)
                Case 18 'Calf 1 Vigour Code
                    e.Row.Cells(Col).Value = 0
                Case 19 'Calf 1 Vigour
                    e.Row.Cells(Col).Value = Space(20)
                Case 20 'Calf 1 Size Code
                    e.Row.Cells(Col).Value = 0
                Case 21 'Calf 1 size at birth. 10 Days
                    e.Row.Cells(Col).Value = Space(20)
                Case 22 'Calf 1 Status Code
                    e.Row.Cells(Col).Value = 0
                Case 23 'Calf 1 Final Status
                    e.Row.Cells(Col).Value = Space(20)
                Case 24 'Calf 2 tag number
                    e.Row.Cells(Col).Value = Space(10)
                Case 25
                    e.Row.Cells(Col).Value = Space(20)
                Case 26 'Calf 2 Sex Code
                    e.Row.Cells(Col).Value = 0
                Case 27 'Calf 2 Sex
                    e.Row.Cells(Col).Value = Space(20)
                Case 28 'Calf 2 Colour Code
                    e.Row.Cells(Col).Value = Space(6)
                Case 29 'Calf 2 Colour
                    e.Row.Cells(Col).Value = Space(20)
                Case 30 'Calf 2 Vigour Code
                    e.Row.Cells(Col).Value = 0
                Case 31 'Calf 2 Vigour
                    e.Row.Cells(Col).Value = Space(20)
                Case 32 'Calf 2 Size Code
                    e.Row.Cells(Col).Value = 0
                Case 33 'Calf 2 Size
                    e.Row.Cells(Col).Value = Space(20)
                Case 34 'Calf 2 Status Code
                    e.Row.Cells(Col).Value = 0
                Case 35 'Calf 2 final status
                    e.Row.Cells(Col).Value = Space(20)
                Case 36 'Calf 3 status 10 Days
                    e.Row.Cells(Col).Value = Space(10)
                Case 37
                    e.Row.Cells(Col).Value = Space(20)
                Case 38 'Calf 3 Sex Code
                    e.Row.Cells(Col).Value = 0
                Case 39 'Calf 3 Sex
                    e.Row.Cells(Col).Value = Space(20)
                Case 40 'Calf 3 Colour Code
                    e.Row.Cells(Col).Value = Space(6)
                Case 41 'Calf 3 Colour
                    e.Row.Cells(Col).Value = Space(20)
                Case 42 'Calf 3 Vigour Code
                    e.Row.Cells(Col).Value = 0
                Case 43 'Calf 3 Vigour
                    e.Row.Cells(Col).Value = Space(20)
                Case 44 'Calf 3 Size Code
                    e.Row.Cells(Col).Value = 0
                Case 45 'Calf 3 Size
                    e.Row.Cells(Col).Value = Space(20)
                Case 46 'Calf 3 Status Code
                    e.Row.Cells(Col).Value = 0
                Case 47 'Calf 3 final status
                    e.Row.Cells(Col).Value = Space(20)
                Case 48 'Bull Type 1
                    e.Row.Cells(Col).Value = 0
                Case 49 'Straw cont. 2
                    e.Row.Cells(Col).Value = 0
                Case 50 'Bull Type 2
                    e.Row.Cells(Col).Value = 0
                Case 51 'Straw cont. 3
                    e.Row.Cells(Col).Value = 0
                Case 52 'Bull Type 3
                    e.Row.Cells(Col).Value = 0
                Case 53 'Full Housed Weeks
                    e.Row.Cells(Col).Value = 0
                Case 54 'Grazing Weeks
                    e.Row.Cells(Col).Value = 0
                Case 55 'Housed & Grazing
                    e.Row.Cells(Col).Value = 0
                Case 56 'Day of Calving
                    e.Row.Cells(Col).Value = 0
                Case 57 'Date dried off
                    e.Row.Cells(Col).Value = "01/01/1980"
                Case 58 'User Comments
                    e.Row.Cells(Col).Value = Space(30)
            End Select
        Next Col
    End Sub

    ''' <summary>
    ''' Columns 10 and 11 are committed as soon as they become dirty, so their new value reaches the
    ''' cell and sets Save_Flag without waiting for the user to leave the cell.
    ''' </summary>
    Private Sub ClassDataGridView8_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassDataGridView8.CurrentCellDirtyStateChanged
        If ClassDataGridView8.CurrentCell.ColumnIndex = 10 Or ClassDataGridView8.CurrentCell.ColumnIndex = 11 Then
            If ClassDataGridView8.IsCurrentCellDirty Then
                ClassDataGridView8.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Save_Flag = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The placeholder new row is removed without asking. For a real row, answering No cancels the
    ''' delete, and Yes marks the form for saving.
    ''' </summary>
    Private Sub ClassDataGridView8_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView8.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub
        e.Cancel = MessageBox.Show("Please confirm the deletion of this Calving ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' Trims the space-padded comment, whose default is 30 spaces, before the user starts editing
    ''' it.
    ''' </summary>
    Private Sub ClassDataGridView9_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView9.CellBeginEdit
        If ClassDataGridView9.Rows(e.RowIndex).IsNewRow Then Exit Sub
        Select Case e.ColumnIndex
            Case 7 'Comments
                ClassDataGridView9.CurrentCell.Value = Trim(ClassDataGridView9.CurrentCell.Value)
        End Select
    End Sub

    ''' <summary>
    ''' When editing of the comment ends, Grid_SetValue is called with width 30, the same width as
    ''' the comment default.
    ''' </summary>
    Private Sub ClassDataGridView9_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView9.CellEndEdit
        If ClassDataGridView9.Rows(e.RowIndex).IsNewRow Then Exit Sub
        Select Case e.ColumnIndex
            Case 7 'Comments
                Grid_SetValue(ClassDataGridView9, 30)
        End Select
    End Sub

    ''' <summary>
    ''' Same hand-off as in the calving grid: only column 4 is a lookup here, and the matched Weight
    ''' Type description replaces the typed text.
    ''' </summary>
    Private Sub ClassDataGridView9_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView9.CellValidated
        If Selected_Code <> "" Then
            Select Case e.ColumnIndex
                Case 4 'Desc
                    ClassDataGridView9.CurrentCell.Value = Selected_Code
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Validates the weighing grid. The date and weight must parse, and column 4 resolves a weight
    ''' type description to its numeric code in column 3 with the same two-step lookup used in the
    ''' calving grid.
    ''' </summary>
    Private Sub ClassDataGridView9_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView9.CellValidating
        Dim SQL As String

        Selected_Code = ""
        If ClassDataGridView9.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If ClassDataGridView9.IsCurrentCellDirty = False Then Exit Sub
        Select Case e.ColumnIndex
            Case 1 'Date
                e.Cancel = Not (IsDate(e.FormattedValue.ToString))
            Case 4 'Desc
                SQL = "SELECT * FROM [Weight Type] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF Then
                    Animals.Close()
                    ClassDataGridView9.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Weight Type", e.FormattedValue.ToString, "")
                    ' Val gives 0 when the helper's returned value is not numeric, and the query
                    ' then looks for code 0.
                    SQL = "SELECT * FROM [Weight Type] WHERE [Code] = " & Val(ClassDataGridView9.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If
                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView9.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                ' Closed whether or not a row was found, so Animals is ready for the next lookup
                ' in either grid.
                Animals.Close()
            Case 5 'Weight
                e.Cancel = Not IsNumeric(e.FormattedValue.ToString)
        End Select
        ' Date, description and weight edits that pass, and edits to unlisted columns, flag the
        ' form for saving.
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' The Group column is committed as soon as it changes, marking the form for saving without
    ''' waiting for validation.
    ''' </summary>
    Private Sub ClassDataGridView9_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassDataGridView9.CurrentCellDirtyStateChanged
        If ClassDataGridView9.CurrentCell.ColumnIndex = 6 Then 'Group
            If ClassDataGridView9.IsCurrentCellDirty Then
                ClassDataGridView9.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Save_Flag = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Seeds a new weighing row in the same way as the calving grid, with column 0 set to the
    ''' current Animal_Number and column 2 to the Get_Sequence value.
    ''' </summary>
    Private Sub ClassDataGridView9_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView9.DefaultValuesNeeded
        Dim Col As Short

        For Col = 0 To e.Row.Cells.Count - 1
            Select Case Col
                Case 0 'Animal Number
                    e.Row.Cells(Col).Value = Animal_Number
                Case 1 'Weight Date
                    e.Row.Cells(Col).Value = "01/01/1980"
                Case 2 'Weight Sequence
                    e.Row.Cells(Col).Value = Get_Sequence(ClassDataGridView9, Col)
                Case 3 'Days since last weighing
                    e.Row.Cells(Col).Value = 0
                Case 4 'Description
                    ' Padding "Individual" to 20 characters gives it the same fixed-width form
                    ' that the Weight Type lookup compares against.
                    e.Row.Cells(Col).Value = LSet("Individual", 20)
                Case 5 'Weight kgs
                    e.Row.Cells(Col).Value = 0
                Case 6 'Group
                    e.Row.Cells(Col).Value = 0
                Case 7 'Comments
                    e.Row.Cells(Col).Value = Space(30)
            End Select
        Next Col
    End Sub

    ''' <summary>
    ''' Same confirmation as for calvings: No keeps the row, Yes flags the form for saving, and the
    ''' placeholder new row is skipped.
    ''' </summary>
    Private Sub ClassDataGridView9_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView9.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub
        e.Cancel = MessageBox.Show("Please confirm the deletion Of this Weighing ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' Any change of alert selection only marks the form for saving.
    ''' </summary>
    Private Sub ComboBoxAlert_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAlert.SelectedIndexChanged
        Save_Flag = True
    End Sub

    ''' <summary>
    ''' Choosing index 0 resets the birth date and reference number to 01/01/1980 and 0. Any
    ''' selection marks the form for saving.
    ''' </summary>
    Private Sub ComboBoxBESBirthStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBESBirthStatus.SelectedIndexChanged
        If ComboBoxBESBirthStatus.SelectedIndex = 0 Then
            DateTimePickerBESBirthDate.Value = "01/01/1980"
            TextBoxBESBirthRefNo.Text = 0
        End If
        Save_Flag = True
    End Sub

    ''' <summary>
    ''' Same rule for disposal: index 0 resets the disposal date to 01/01/1980 and the reference
    ''' number to 0.
    ''' </summary>
    Private Sub ComboBoxBESDisposalStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBESDisposalStatus.SelectedIndexChanged
        If ComboBoxBESDisposalStatus.SelectedIndex = 0 Then
            DateTimePickerBESDisposalDate.Value = "01/01/1980"
            TextBoxBESDisposalRefNo.Text = 0
        End If
        Save_Flag = True
    End Sub

    ''' <summary>
    ''' Takes characters 71 to 76 of the selected item as the breed code. LSet pads the result to 6,
    ''' so an item only 72 characters long gives its last 2 characters plus 4 spaces, and a shorter
    ''' item gives 6 spaces.
    ''' </summary>
    Private Sub ComboBoxBreed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBreed.SelectedIndexChanged
        Breed_Code = LSet(Mid(ComboBoxBreed.SelectedItem, 71, 6), 6)
        Save_Flag = True
    End Sub

End Class
