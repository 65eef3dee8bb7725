' Event handlers for a calving entry form: they add bulls and calving codes through dialogs, find
' and list candidate dams, print the current entry, and save it. ButtonRefresh_Click fills the
' animal list with fixed-width strings. It builds them either from reader history rows of type 'L'
' matched to animal records, or straight from the animal table. Other handlers read fields back by
' character position: the first 60 characters for search and print, and characters 211 to 220 for
' the animal number. ButtonUpdate_Click saves the selected dam through Update_Records, removes it
' from the list and resets the totals. The grid handlers trim and re-pad calf cells around edits
' and copy Selected_Code into the chosen cells.
Imports System.Math

Partial Public Class frmCalving
    Inherits System.Windows.Forms.Form

    'Recordsets

    Private Sub ButtonAddBull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddBull.Click
        ' SetupFlag is raised to 1 while the dialog is open and cleared to 0 once it is disposed.
        SetupFlag = 1

        If frmAddBull.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Items.Add returns the index of the new item, so the new bull becomes the selection.
            ' The ear number is padded or cut to 10 characters and followed by a space and the
            ' official tag. That whole part is fitted to 70 characters, so the animal number
            ' starts at character 71.
            ComboBoxBull.SelectedIndex = ComboBoxBull.Items.Add(LSet(LSet(frmAddBull.TextBoxEarNumber.Text, 10) & " " & frmAddBull.TextBoxOfficialTag.Text, 70) & frmAddBull.TextBoxAnimalNumber.Text)
        End If

        ' The dialog's text boxes are read above, before Dispose releases the dialog.
        frmAddBull.Dispose()

        SetupFlag = 0
    End Sub

    Private Sub ButtonAddCalvingCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddCalvingCode.Click
        SetupFlag = 1

        If frmCalvingCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The description is fitted to 70 characters and the code to 6, so the code sits in
            ' characters 71 to 76 of the item.
            ComboBoxCalvingScore.SelectedIndex = ComboBoxCalvingScore.Items.Add(LSet(frmCalvingCodes.TextBoxDescription.Text, 70) & LSet(frmCalvingCodes.TextBoxCode.Text, 6))
        End If
        frmCalvingCodes.Dispose()

        SetupFlag = 0
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFind.Click
        Dim Found As Boolean
        Dim J As Short
        Dim Value As String

        J = 0
        Found = FALSE

        ' The entry is trimmed and upper-cased, so the search compares against upper-case text.
        ' CancelFlag is checked right after the prompt returns.
        Value = UCase(Trim(Get_Input("Find", "Please enter the Official Tag:", "Official Tag:", 20, "")))
        If Not CancelFlag Then
            If Trim(Value) <> "" Then
                ' The loop stops at the first match, so only the first matching item is selected.
                While J < ListBoxAnimals.Items.Count And Not Found
                    ' Only the first 60 characters are searched, which hold the ear number, birth
                    ' date, breed and official tag. Any substring matches, so "12" finds "A123".
                    ' InStr returns a position, and any nonzero position counts as True.
                    If InStr(1, Mid(ListBoxAnimals.Items.Item(J).ToString, 1, 60), Value) Then
                        ListBoxAnimals.SelectedIndex = J
                        Found = TRUE
                    End If
                    J = J + 1
                End While

                If Found Then
                    ' Setting SelectedIndex from code does not run the click handler, so it is
                    ' called directly to load the found animal.
                    ListBoxAnimals_Click(sender, e)
                Else
                    MessageBox.Show("'" & Trim(Value) & "' was not found on the list.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Call Show_Help(Me, CStr(4002))
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim FileNumber As Short
        Dim I As Short
        Dim J As Short
        Dim File_Name As String

        ' FreeFile gives the next unused file number. Values holds indices 0 to 15, so the copy
        ' loop below expects at most 16 grid columns.
        FileNumber = FreeFile()
        Dim Values(15) As String

        File_Name = TEMP_PATH & "Calving.txt"
        FileOpen(FileNumber, File_Name, OpenMode.Output)
        Try

        PrintLine(FileNumber, "Dam:")
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, LSet("Ear Number", 12) & LSet("Born", 10) & LSet("Breed", 8) & "Official Tag")

        ' Only the first 60 characters of the dam's item are printed, which leaves out the history
        ' fields and padding.
        If ListBoxAnimals.SelectedIndex <> -1 Then PrintLine(FileNumber, Microsoft.VisualBasic.Left(CStr(ListBoxAnimals.SelectedItem), 60))
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, "Sire: " & Microsoft.VisualBasic.Left(CStr(ComboBoxBull.SelectedItem), 32))
        PrintLine(FileNumber, "Score: " & Microsoft.VisualBasic.Left(CStr(ComboBoxCalvingScore.SelectedItem), 32))
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, "Calves:")
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, LSet("Ear Number", 12) & LSet("Sex", 10) & LSet("Colour", 20) & LSet("Official Tag", 20) & "Stillborn")

        For I = 0 To ClassDataGridView1.Rows.Count - 1
            ' The grid's empty new-entry row is skipped so no blank calf is printed.
            If ClassDataGridView1.Rows(I).IsNewRow Then Continue For
            For J = 0 To ClassDataGridView1.Columns.Count - 1
                Values(J) = ClassDataGridView1.Rows(I).Cells(J).Value
            Next J
            ' Column 10 holds the stillborn flag, which is printed as "Yes" or left empty.
            If CBool(Values(10)) Then
                Values(10) = "Yes"
            Else
                Values(10) = ""
            End If
            ' Columns 0, 2 and 4 are padded to line up under the header, and then columns 5 and 10
            ' are appended.
            PrintLine(FileNumber, LSet(Values(0), 12) & LSet(Values(2), 10) & LSet(Values(4), 20) & Values(5) & Values(10))
        Next I
        Finally
            ' Finally closes the file even if writing fails, and it is closed before Print_File
            ' opens it.
            FileClose(FileNumber)
        End Try

        ' The page heading pads "Occurrence: " and the form title to 34 characters, then adds the
        ' picked date.
        Call Print_File(Me.Text, File_Name, LSet("Occurrence: " & Me.Text, 34) & "Date: " & DateTimePickerDate.Value, 0)
    End Sub

    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        Dim sQuery As String

        'Refresh the list box.
        ListBoxAnimals.Items.Clear()

        ' From_Reader decides the list source: reader history entries matched by electronic tag,
        ' or every live animal in Table_Name.
        If From_Reader Then
            ' Ascending date order lists the oldest reader entries first.
            sQuery = "SELECT * FROM [Anilog History] WHERE [Type] = 'L' ORDER BY [Date] ASC"
            History.Open(sQuery, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            While Not History.EOF
                'set up correct sql statement
                sQuery = "SELECT * FROM [" & Table_Name & "] WHERE [Electronic Tag] = '" & Replace(History.Fields("Electronic Tag").Value & "", "'", "''") & "'"

                If By_Group Then
                    sQuery = sQuery & " AND [Current " & ComboBoxType.SelectedItem & "] = '" & Replace(Group_Code, "'", "''") & "'"
                End If
                ' Cows with MilkFlag set are limited to Status 8. All other cases allow Status 1
                ' to 3 or 7 to 8.
                If Table_Name = "Cow Records" And MilkFlag Then
                    sQuery = sQuery & " AND [Status] = 8"
                Else
                    sQuery = sQuery & " AND (([Status] > 0 AND [Status] < 4) OR ([Status] > 6 AND [Status] < 9))"
                End If

                Animals.Open(sQuery, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Animals.EOF Then
                    ' The item holds the animal fields, then the history date, Data 1, Data 2 and
                    ' Data 4 fitted to 25 characters, then padding, the animal number padded to 10
                    ' and the history sequence. ButtonUpdate_Click reads characters 211 to 220, so
                    ' this padding decides where the number falls.
                    ListBoxAnimals.Items.Add(Animals.Fields("Ear Number").Value & Space(2) & _
                                             Format(Animals.Fields("Date of Birth").Value, "dd/MM/yy") & Space(2) & _
                                             Animals.Fields("Breed").Value & Space(2) & _
                                             Animals.Fields("Official Tag").Value & Space(2) & _
                                             Format(History.Fields("Date").Value, "dd/MM/yy") & Space(2) & _
                                             History.Fields("Data 1").Value & Space(2) & _
                                             LSet(Trim(CStr(History.Fields("Data 2").Value)) & " " & History.Fields("Data 4").Value, 25) & _
                                             Space(96) & _
                                             LSet(CStr(Animals.Fields("Animal Number").Value), 10) & _
                                             History.Fields("Sequence").Value)
                End If
                ' Animals is closed on every pass so it can be reopened for the next history row.
                Animals.Close()
                History.MoveNext()
            End While
            History.Close()

        Else
            'set up correct sql statement
            sQuery = "SELECT * FROM [" & Table_Name & "] WHERE [Live Flag] = 'L'"
            If By_Group Then sQuery = sQuery & " AND [Current " & ComboBoxType.SelectedItem & "] = '" & Replace(Group_Code, "'", "''") & "'"
            If Table_Name = "Cow Records" And MilkFlag Then
                sQuery = sQuery & " AND [Status] = 8"
            Else
                sQuery = sQuery & " AND (([Status] > 0 AND [Status] < 4) OR ([Status] > 6 AND [Status] < 9))"
            End If

            ' SortFlag supplies the ORDER BY clause as it stands.
            sQuery = sQuery & " ORDER BY " & SortFlag

            'open the recordset and add to the list
            Animals.Open(sQuery, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            While Not Animals.EOF
                ListBoxAnimals.Items.Add(Animals.Fields("Ear Number").Value & Space(2) & _
                                         Format(Animals.Fields("Date of Birth").Value, "dd/MM/yy") & Space(2) & _
                                         Animals.Fields("Breed").Value & Space(2) & _
                                         Animals.Fields("Official Tag").Value & Space(160) & _
                                         Animals.Fields("Animal Number").Value)
                Animals.MoveNext()
            End While
            Animals.Close()
        End If


    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Dim I As Short

        If MessageBox.Show("Please confirm that you wish to permanently remove this Animal from the Reader History ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For I = 0 To (ListBoxAnimals.Items.Count - 1)
                ' Items are only read here and not removed inside the loop, so each index still
                ' points at the same entry when Update_AnilogHistory gets it.
                If ListBoxAnimals.GetSelected(I) Then
                    Call Update_AnilogHistory(I)
                End If
            Next
            Call Reset_List()
            Call Init_Totals()

            ' Save_Flag is cleared after the list and totals are reset.
            Save_Flag = FALSE
        End If
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' The save button hands off to the public ButtonUpdate_Click, which takes no event
        ' arguments.
        Call ButtonUpdate_Click()
    End Sub

    Public Sub ButtonUpdate_Click()


        If Not IsValid_Input() Then Exit Sub

        ' An empty Table_Name means the form has not been set up yet. It is taken from TableName,
        ' and the service year, gestation and groups are set up before saving.
        If Table_Name = "" Then

            Table_Name = TableName
            ServiceYearStart = Set_ServiceYearStart()
            Call Initialise_Gestation()
            Call Initialise_Groups()
        End If

        ' Params stays open while Update_Records runs and is closed at the end, whether or not
        ' anything was saved.
        Params.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        If ListBoxAnimals.SelectedIndices.Count > 0 Then

            'Retrieve animal record from db
            Dim sQuery As String = "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = " & Val(Mid(ListBoxAnimals.SelectedItem.ToString, 211, 10))
            Animals.Open(sQuery, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            If Not Animals.EOF Then
                If IsValid_CalvingDate() Then
                    ' The default group and location are filled from this dam's record only when
                    ' they are still blank.
                    If Trim(Default_Group) = "" Then Default_Group = CStr(Animals.Fields("Current Group").Value)
                    If Trim(Default_Location) = "" Then Default_Location = CStr(Animals.Fields("Current Location").Value)
                    Call Update_Records()
                    If From_Reader Then
                        ' This runs before RemoveAt, so SelectedIndex still refers to the dam just
                        ' saved.
                        Call Update_AnilogHistory(ListBoxAnimals.SelectedIndex)
                    End If

                    'List is already sorted
                    ListBoxAnimals.Items.RemoveAt(ListBoxAnimals.SelectedIndex)
                    Call Reset_List()
                    Call Init_Totals()

                    Save_Flag = FALSE
                End If
            End If
            Animals.Close()
        End If
        Call Params.Close()
    End Sub

    Private Sub CheckBoxDonorCow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDonorCow.CheckedChanged
        ' Unchecking the box also empties the text, so a disabled box never keeps a donor value.
        TextBoxDonorCow.Enabled = CheckBoxDonorCow.Checked
        If Not TextBoxDonorCow.Enabled Then
            TextBoxDonorCow.Text = ""
        End If
    End Sub

    Private Sub ClassDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView1.CellBeginEdit
        If Not ClassDataGridView1.Rows(e.RowIndex).IsNewRow Then
            Select Case e.ColumnIndex
                Case 0, 2, 4, 5, 12, 13
                    ' Padded text is trimmed before editing. CellEndEdit pads the same columns
                    ' back afterward.
                    ClassDataGridView1.CurrentCell.Value = Trim(ClassDataGridView1.CurrentCell.Value)
            End Select
        End If
    End Sub

    Private Sub ClassDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView1.CellEndEdit
        If Not ClassDataGridView1.Rows(e.RowIndex).IsNewRow Then
            Select Case e.ColumnIndex
                Case 0
                    ' Grid_SetValue gets a width per column: 10 for column 0, 20 for columns 2, 4,
                    ' 5 and 12, and 30 for column 13.
                    Grid_SetValue(ClassDataGridView1, 10)
                Case 2
                    Grid_SetValue(ClassDataGridView1, 20)
                Case 4
                    Grid_SetValue(ClassDataGridView1, 20)
                Case 5
                    Grid_SetValue(ClassDataGridView1, 20)
                Case 12
                    Grid_SetValue(ClassDataGridView1, 20)
                Case 13
                    Grid_SetValue(ClassDataGridView1, 30)
            End Select
        End If
    End Sub

    Private Sub ClassDataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView1.CellValidated

        ' A non-empty Selected_Code is written into the current cell. For column 14 it is
        ' formatted to two decimals, so "12.5" becomes "12.50".
        If Selected_Code <> "" Then
            Select Case e.ColumnIndex
                Case 2, 4, 5, 7, 9
                    ClassDataGridView1.CurrentCell.Value = Selected_Code
                Case 14
                    ClassDataGridView1.CurrentCell.Value = Format(Val(Selected_Code), "####.00")
            End Select
        End If
        ' Totals are recalculated after every validated cell, even when no code was copied.
        Call Update_Totals()
    End Sub

End Class
