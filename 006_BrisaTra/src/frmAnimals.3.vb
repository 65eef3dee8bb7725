' Event handlers for four record grids check typed dates and numbers, turn a typed description
' into its stored code using lookup tables, fill default values into new rows and ask before a row
' is deleted. A description column is looked up through the shared Animals recordset on connection
' cn. The lookup first matches the exact padded description; if nothing matches, it uses the code
' that Get_StringCodeList or Get_NumericCodeList returns, which is written into the column to the
' left. CellValidating leaves the found description in Selected_Code, and the CellValidated
' handlers copy it back into the cell, so the two must run in that order. Any accepted change or
' confirmed deletion sets Save_Flag, and text columns are trimmed on CellBeginEdit and passed to
' Grid_SetValue with a width on CellEndEdit.
Option Explicit On

Imports ADODB

Partial Public Class frmAnimals
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the edited cell before the grid commits it, and turns a description typed into a
    ''' lookup column into its code. Each lookup column's code sits one column to the left
    ''' (description 4 to code 3, 6 to 5, 8 to 7, 11 to 10). Setting e.Cancel keeps the user in the
    ''' cell until a valid value is entered.
    ''' </summary>
    Private Sub ClassDataGridView5_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView5.CellValidating
        Dim Find_Code As String

        ' Clears the value left by the previous validation, so a column without a lookup, or an
        ' unchanged cell, leaves Selected_Code empty and CellValidated does nothing.
        Selected_Code = ""

        ' The placeholder new row is skipped; its cells are filled by DefaultValuesNeeded.
        If ClassDataGridView5.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' An unchanged cell runs no query and does not set Save_Flag, so moving through cells
        ' without typing leaves the save state unchanged.
        If ClassDataGridView5.IsCurrentCellDirty = False Then Exit Sub

        Select Case e.ColumnIndex
            Case 1
                ' The date column must parse as a date. For example, "31/02/2020" cancels the
                ' edit, while a valid date lets it through.
                e.Cancel = Not IsDate(e.FormattedValue.ToString)

            Case 4
                ' A blank location is allowed here: it is stored as blank padding instead of being
                ' looked up, unlike column 6, which always queries.
                If Trim(e.FormattedValue.ToString) <> "" Then
                    ' Descriptions are compared as fixed 20-character values. LSet pads "Field"
                    ' with 15 spaces, or cuts a longer entry to 20 characters. Doubling each quote
                    ' keeps a typed apostrophe inside the SQL string literal.
                    Find_Code = "SELECT * FROM [Location Codes] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    ' No exact description match, so the recordset is closed before reuse, because
                    ' an ADO Recordset cannot be opened while already open. The code that
                    ' Get_StringCodeList returns is written to the code cell and searched by
                    ' [Code].
                    If Animals.EOF = True Then
                        Animals.Close()
                        ' The third argument, 6, is the same width as the blank code cells used in
                        ' this grid.
                        ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Location Codes", e.FormattedValue.ToString, 6)
                        Find_Code = "SELECT * FROM [Location Codes] WHERE [Code] = '" & ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value & "'"
                        Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    End If

                    ' The edit is cancelled only when neither the description nor the fallback
                    ' code finds a row.
                    e.Cancel = Animals.EOF
                    If e.Cancel = False Then
                        ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                        ' Keeps the stored padded description so CellValidated can put the
                        ' canonical text back into the cell in place of what was typed.
                        Selected_Code = Animals.Fields("Desc").Value
                    End If
                    Animals.Close()
                Else
                    ' A cleared location writes 6 spaces to the code and 20 to Selected_Code,
                    ' matching the blank widths in DefaultValuesNeeded. Because Selected_Code is
                    ' not empty, the blank description is still written back after validation.
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Space(6)
                    Selected_Code = Space(20)
                End If

            Case 6
                ' Same lookup as column 4, but without the blank check, so an empty entry is
                ' padded to 20 spaces and must match a description in Location Codes or go through
                ' the fallback.
                Find_Code = "SELECT * FROM [Location Codes] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Location Codes", e.FormattedValue.ToString, 6)
                    Find_Code = "SELECT * FROM [Location Codes] WHERE [Code] = '" & ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value & "'"
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()

            ' The haulier column works like column 4: blank clears the pair, and any other text
            ' must resolve through [Haulier Codes].
            Case 8
                If Trim(e.FormattedValue.ToString) <> "" Then
                    Find_Code = "SELECT * FROM [Haulier Codes] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    If Animals.EOF = True Then
                        Animals.Close()
                        ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Haulier Codes", e.FormattedValue.ToString, 6)
                        Find_Code = "SELECT * FROM [Haulier Codes] WHERE [Code] = '" & ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value & "'"
                        Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    End If

                    e.Cancel = Animals.EOF
                    If e.Cancel = False Then
                        ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                        Selected_Code = Animals.Fields("Desc").Value
                    End If
                    Animals.Close()
                Else
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Space(6)
                    Selected_Code = Space(20)
                End If

            Case 11
                ' Movement Status has numeric codes, so the fallback uses Get_NumericCodeList and
                ' compares [Code] without quotes.
                Find_Code = "SELECT * FROM [Movement Status] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Movement Status", e.FormattedValue.ToString, "")
                    ' Val turns the code cell into a number for the SQL text; a non-numeric value
                    ' becomes 0 and is then searched as code 0.
                    Find_Code = "SELECT * FROM [Movement Status] WHERE [Code] = " & Val(ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView5.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()

            ' Columns 5 and 7 hold codes. They pass without a check here, so the only rule left
            ' for them is the Save_Flag line.
            Case 5

            Case 7

        End Select

        ' Any edit that survived validation, including a blank lookup, marks the form as needing a
        ' save.
        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Seeds the grid's new row, one value per column index. String columns get spaces at the
    ''' widths used elsewhere for them, and numeric columns get 0.
    ''' </summary>
    Private Sub ClassDataGridView5_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView5.DefaultValuesNeeded
        Dim i As Short

        ' Loops over the actual cell count, so a grid with fewer columns skips the later cases and
        ' extra columns are left unset.
        For i = 0 To e.Row.Cells.Count - 1
            Select Case i
                ' Column 0 links the row to the current Animal_Number.
                Case 0 : e.Row.Cells(i).Value = Animal_Number
                ' A fixed placeholder date that still passes the IsDate check in CellValidating.
                Case 1 : e.Row.Cells(i).Value = "01/01/1980"
                ' The sequence is taken from Get_Sequence using this grid and column index 2.
                Case 2 : e.Row.Cells(i).Value = Get_Sequence(ClassDataGridView5, i)
                Case 3 : e.Row.Cells(i).Value = Space(6)
                Case 4 : e.Row.Cells(i).Value = Space(20)
                Case 5 : e.Row.Cells(i).Value = Space(6)
                Case 6 : e.Row.Cells(i).Value = Space(20)
                Case 7 : e.Row.Cells(i).Value = Space(6)
                Case 8 : e.Row.Cells(i).Value = Space(20)
                Case 9 : e.Row.Cells(i).Value = Space(15)
                Case 10 : e.Row.Cells(i).Value = 0
                Case 11 : e.Row.Cells(i).Value = Space(20)
                Case 12 : e.Row.Cells(i).Value = Space(30)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Asks before removing a committed row; cancelling leaves the row and Save_Flag unchanged.
    ''' </summary>
    Private Sub ClassDataGridView5_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView5.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub

        ' A Yes answer lets the deletion go ahead, and any other answer keeps the row.
        e.Cancel = (MessageBox.Show("Please confirm the deletion of this Movement ?",
                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No)
        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Free-text columns 9, 10 and 15 are trimmed when editing starts, so the user does not edit
    ''' trailing padding.
    ''' </summary>
    Private Sub ClassDataGridView6_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView6.CellBeginEdit
        If ClassDataGridView6.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            Case 9, 10, 15
                ' Runs on CurrentCell, which is the cell entering edit mode when this event fires.
                ClassDataGridView6.CurrentCell.Value = Trim(ClassDataGridView6.CurrentCell.Value)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' After editing, the free-text column is handed to Grid_SetValue with the width its default
    ''' uses: column 9 is 10, column 10 is 20, and column 15 is 30.
    ''' </summary>
    Private Sub ClassDataGridView6_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView6.CellEndEdit
        If ClassDataGridView6.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            Case 9
                Grid_SetValue(ClassDataGridView6, 10)

            Case 10
                Grid_SetValue(ClassDataGridView6, 20)

            Case 15
                Grid_SetValue(ClassDataGridView6, 30)

        End Select

    End Sub

    ''' <summary>
    ''' Runs after CellValidating has accepted the value, and replaces what was typed in a lookup
    ''' column with the description found in the table.
    ''' </summary>
    Private Sub ClassDataGridView6_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView6.CellValidated

        ' An empty Selected_Code means no lookup ran for this edit, so the typed value stays.
        If Selected_Code = "" Then Exit Sub

        Select Case e.ColumnIndex
            ' These are the four columns that CellValidating resolves through a table; code
            ' columns 5 and 7 are left as they are.
            Case 4, 6, 8, 14
                ClassDataGridView6.CurrentCell.Value = Selected_Code

            Case 5

            Case 7

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as grid 5's validation: the code columns are 3, 5, 7 and 13, sitting left of
    ''' description columns 4, 6, 8 and 14, and columns 11 and 12 are extra dates.
    ''' </summary>
    Private Sub ClassDataGridView6_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView6.CellValidating
        Dim Find_Code As String

        Selected_Code = ""

        If ClassDataGridView6.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If ClassDataGridView6.IsCurrentCellDirty = False Then Exit Sub

        Select Case e.ColumnIndex
            Case 1
                e.Cancel = Not IsDate(e.FormattedValue.ToString)

            Case 4
                ' Service Type uses numeric codes, so the fallback goes through
                ' Get_NumericCodeList and Val.
                Find_Code = "SELECT * FROM [Service Type] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Service Type", e.FormattedValue.ToString, "")
                    Find_Code = "SELECT * FROM [Service Type] WHERE [Code] = " & Val(ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()

            Case 6
                ' Bulls are matched on [Ear Number] padded to 10 characters, the width column 6
                ' gets in DefaultValuesNeeded, in place of the 20-character [Desc].
                Find_Code = "SELECT * FROM [Bull Records] WHERE [Ear Number] = '" & Replace(LSet(e.FormattedValue.ToString, 10), "'", "''") & "'"
                ' Records with [Bull Type] 2 are left out, so they can never be chosen by ear
                ' number.
                Find_Code = Find_Code & " AND [Bull Type] <> 2"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ' The same Bull Type filter is passed to the fallback list, so its choices
                    ' follow the same rule as the first query.
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("Bull Records", e.FormattedValue.ToString, " WHERE [Bull Type] <> 2")
                    ' The fallback searches by [Animal Number], and that value, not a [Code]
                    ' field, is what column 5 stores.
                    Find_Code = "SELECT * FROM [Bull Records] WHERE [Animal Number] = " & Val(ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ' Column 5 receives the bull's Animal Number, and Selected_Code receives the
                    ' ear number that goes back into column 6.
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Animal Number").Value
                    Selected_Code = Animals.Fields("Ear Number").Value
                End If
                Animals.Close()

            Case 8
                ' Inseminator works like the location column in grid 5: blank clears the pair with
                ' 6 and 20 spaces, and any other text must match [Inseminator Records].
                If Trim(e.FormattedValue.ToString) <> "" Then
                    Find_Code = "SELECT * FROM [Inseminator Records] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    If Animals.EOF = True Then
                        Animals.Close()
                        ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_StringCodeList("Inseminator Records", e.FormattedValue.ToString, 6)
                        Find_Code = "SELECT * FROM [Inseminator Records] WHERE [Code] = '" & ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value & "'"
                        Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                    End If

                    e.Cancel = Animals.EOF
                    If e.Cancel = False Then
                        ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                        Selected_Code = Animals.Fields("Desc").Value
                    End If
                    Animals.Close()
                Else
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Space(6)
                    Selected_Code = Space(20)
                End If

            ' Both extra date columns use the same IsDate rule as column 1.
            Case 11, 12
                e.Cancel = Not IsDate(e.FormattedValue.ToString)

            Case 14
                ' PD Results uses numeric codes, with the same fallback steps as Service Type.
                Find_Code = "SELECT * FROM [PD Results] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("PD Results", e.FormattedValue.ToString, "")
                    Find_Code = "SELECT * FROM [PD Results] WHERE [Code] = " & Val(ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView6.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()

            ' These columns pass without a check, so any change to them only sets Save_Flag.
            Case 5

            Case 7

            Case 9

            Case 10

            Case 13

        End Select

        ' Marks the form for saving after any accepted change in this grid.
        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Seeds a new row: code columns 3, 5 and 13 start at 0, dates 1, 11 and 12 start at the
    ''' placeholder date, and text columns are padded to their widths.
    ''' </summary>
    Private Sub ClassDataGridView6_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView6.DefaultValuesNeeded
        Dim i As Short

        For i = 0 To e.Row.Cells.Count - 1
            Select Case i
                Case 0 : e.Row.Cells(i).Value = Animal_Number
                Case 1 : e.Row.Cells(i).Value = "01/01/1980"
                Case 2 : e.Row.Cells(i).Value = Get_Sequence(ClassDataGridView6, i)
                Case 3 : e.Row.Cells(i).Value = 0
                Case 4 : e.Row.Cells(i).Value = Space(20)
                Case 5 : e.Row.Cells(i).Value = 0
                ' 10 spaces, the same width the bull ear-number lookup pads to.
                Case 6 : e.Row.Cells(i).Value = Space(10)
                Case 7 : e.Row.Cells(i).Value = Space(6)
                Case 8 : e.Row.Cells(i).Value = Space(20)
                Case 9 : e.Row.Cells(i).Value = Space(10)
                Case 10 : e.Row.Cells(i).Value = Space(20)
                Case 11 : e.Row.Cells(i).Value = "01/01/1980"
                Case 12 : e.Row.Cells(i).Value = "01/01/1980"
                Case 13 : e.Row.Cells(i).Value = 0
                Case 14 : e.Row.Cells(i).Value = Space(20)
                Case 15 : e.Row.Cells(i).Value = Space(30)
            End Select
        Next

    End Sub

    Private Sub ClassDataGridView6_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView6.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub

        e.Cancel = (MessageBox.Show("Please confirm the deletion of this Service ?",
                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No)
        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Only the free-text column 9 is trimmed before editing in this grid.
    ''' </summary>
    Private Sub ClassDataGridView7_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView7.CellBeginEdit
        If ClassDataGridView7.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            Case 9
                ClassDataGridView7.CurrentCell.Value = Trim(ClassDataGridView7.CurrentCell.Value)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Column 9 is passed to Grid_SetValue with width 30, the same as its default of 30 spaces.
    ''' </summary>
    Private Sub ClassDataGridView7_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView7.CellEndEdit
        If ClassDataGridView7.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            Case 9
                ' Other columns are left as entered.
                Grid_SetValue(ClassDataGridView7, 30)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Only column 4 is a lookup column in this grid, so only it takes the found description.
    ''' </summary>
    Private Sub ClassDataGridView7_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView7.CellValidated

        If Selected_Code = "" Then Exit Sub

        Select Case e.ColumnIndex
            Case 4
                ClassDataGridView7.CurrentCell.Value = Selected_Code
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Checks edits in this grid: column 1 and column 8 are dates, columns 5 to 7 must be numeric,
    ''' and column 4 is resolved through [PD Results] into code column 3.
    ''' </summary>
    Private Sub ClassDataGridView7_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView7.CellValidating
        Dim Find_Code As String

        Selected_Code = ""

        If ClassDataGridView7.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If ClassDataGridView7.IsCurrentCellDirty = False Then Exit Sub

        Select Case e.ColumnIndex
            Case 1
                e.Cancel = Not IsDate(e.FormattedValue.ToString)

            Case 4
                ' Same numeric-code lookup as the PD Results column in grid 6, writing the code
                ' one column to the left.
                Find_Code = "SELECT * FROM [PD Results] WHERE [Desc] = '" & Replace(LSet(e.FormattedValue.ToString, 20), "'", "''") & "'"
                Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Animals.EOF = True Then
                    Animals.Close()
                    ClassDataGridView7.CurrentRow.Cells(e.ColumnIndex - 1).Value = Get_NumericCodeList("PD Results", e.FormattedValue.ToString, "")
                    Find_Code = "SELECT * FROM [PD Results] WHERE [Code] = " & Val(ClassDataGridView7.CurrentRow.Cells(e.ColumnIndex - 1).Value)
                    Animals.Open(Find_Code, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                End If

                e.Cancel = Animals.EOF
                If e.Cancel = False Then
                    ClassDataGridView7.CurrentRow.Cells(e.ColumnIndex - 1).Value = Animals.Fields("Code").Value
                    Selected_Code = Animals.Fields("Desc").Value
                End If
                Animals.Close()

            ' IsNumeric accepts text such as "12" or "3.5" and rejects blank text, so these cells
            ' cannot be cleared.
            Case 5, 6, 7
                e.Cancel = Not IsNumeric(e.FormattedValue.ToString)

            ' A second date column, with the same rule as column 1.
            Case 8
                e.Cancel = Not IsDate(e.FormattedValue.ToString)

        End Select

        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Seeds a new row: numeric columns 3 and 5 to 7 start at 0, so they pass IsNumeric until
    ''' edited, and both date columns get the placeholder.
    ''' </summary>
    Private Sub ClassDataGridView7_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView7.DefaultValuesNeeded
        Dim i As Short

        For i = 0 To e.Row.Cells.Count - 1
            Select Case i
                Case 0 : e.Row.Cells(i).Value = Animal_Number
                Case 1 : e.Row.Cells(i).Value = "01/01/1980"
                Case 2 : e.Row.Cells(i).Value = Get_Sequence(ClassDataGridView7, i)
                Case 3 : e.Row.Cells(i).Value = 0
                Case 4 : e.Row.Cells(i).Value = Space(20)
                Case 5 : e.Row.Cells(i).Value = 0
                Case 6 : e.Row.Cells(i).Value = 0
                Case 7 : e.Row.Cells(i).Value = 0
                Case 8 : e.Row.Cells(i).Value = "01/01/1980"
                Case 9 : e.Row.Cells(i).Value = Space(30)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Same confirm-before-delete rule as the other grids, with a message that names the record
    ''' type.
    ''' </summary>
    Private Sub ClassDataGridView7_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView7.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub

        e.Cancel = (MessageBox.Show("Please confirm the deletion of this PD Result ?",
                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No)
        If e.Cancel = False Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Trims the free-text columns of the wide grid before editing; the columns come in groups of
    ''' two (12/13, 24/25 and 36/37) plus column 58.
    ''' </summary>
    Private Sub ClassDataGridView8_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView8.CellBeginEdit
        If ClassDataGridView8.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            Case 12, 13, _
                 24, 25, _
                 36, 37, _
                 58
                ' Trim takes the cell value as a string, so each listed column is expected to hold
                ' text.
                ClassDataGridView8.CurrentCell.Value = Trim(ClassDataGridView8.CurrentCell.Value)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Passes a trimmed column to Grid_SetValue with its width: columns 12, 24 and 36 use 10,
    ''' columns 13, 25 and 37 use 20, and column 58 uses 30.
    ''' </summary>
    Private Sub ClassDataGridView8_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView8.CellEndEdit
        If ClassDataGridView8.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Select Case e.ColumnIndex
            ' The three column groups share one width each, so a change to one group's layout
            ' needs the same change here.
            Case 12, 24, 36
                Grid_SetValue(ClassDataGridView8, 10)

            Case 13, 25, 37
                Grid_SetValue(ClassDataGridView8, 20)

            ' Column 58 uses the widest setting, 30, the same width used for the last text columns
            ' of grids 6 and 7.
            Case 58
                Grid_SetValue(ClassDataGridView8, 30)

            Case Else

        End Select

    End Sub

End Class
