Imports ADODB
Imports BrisaTra.DataSetAnimalsTableAdapters

''' <summary>
''' The record's controls as they change (each change marks the record to be saved), and the history grids 1 to 4
''' (ReTaggings, Premiums, Health, Groups) checked and looked up as grids 5 to 9 are.
''' </summary>
Partial Public Class frmAnimals

    Private Sub Record_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        DateTimePickerBESBirthDate.TextChanged, DateTimePickerDateCastrated.TextChanged, DateTimePickerDateNotified.TextChanged,
        DateTimePickerDateOfBirth.TextChanged, DateTimePickerDateRegistered.TextChanged, DateTimePickerDateReplaced.TextChanged,
        DateTimePickerDriedOff.TextChanged, DateTimePickerFirstPremium.TextChanged, DateTimePickerSecondPremium.TextChanged,
        DateTimePickerSlaughterPremiumDate.TextChanged,
        TextBoxBESBirthRefNo.TextChanged, TextBoxBESDisposalRefNo.TextChanged, TextBoxComment.TextChanged, TextBoxElectronicTag.TextChanged,
        TextBoxGeneticDam.TextChanged, TextBoxGeneticDamTag.TextChanged, TextBoxGeneticSire.TextChanged, TextBoxGeneticSireTag.TextChanged,
        TextBoxGrade.TextChanged, TextBoxHerdBookNo.TextChanged, TextBoxName.TextChanged, TextBoxOfficialTag.TextChanged,
        TextBoxPurchaseInvoiceNumber.TextChanged, TextBoxReplacedBy.TextChanged, TextBoxSalesInvoiceNumber.TextChanged,
        TextBoxSurrogateDam.TextChanged, TextBoxSurrogateDamTag.TextChanged,
        RadioButtonCTSStylePassport.CheckedChanged, RadioButtonCulled.CheckedChanged, RadioButtonElectronically.CheckedChanged,
        RadioButtonManually.CheckedChanged, RadioButtonNewStylePassport.CheckedChanged, RadioButtonOldStylePassport.CheckedChanged,
        RadioButtonSold.CheckedChanged, CheckBoxOmitBull.CheckStateChanged, CheckBoxSlaughterPremium.CheckStateChanged,
        CheckBoxUndoSale.CheckStateChanged, ComboBoxHorn.SelectedIndexChanged, ComboBoxPremiumStatus.SelectedIndexChanged,
        ComboBoxSex.SelectedIndexChanged, ComboBoxSocietyStatus.SelectedIndexChanged
        Save_Flag = True
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        TextBoxBESBirthRefNo.Enter, TextBoxBESDisposalRefNo.Enter, TextBoxComment.Enter, TextBoxElectronicTag.Enter,
        TextBoxGeneticDam.Enter, TextBoxGeneticDamTag.Enter, TextBoxGeneticSire.Enter, TextBoxGeneticSireTag.Enter, TextBoxGrade.Enter,
        TextBoxHerdBookNo.Enter, TextBoxName.Enter, TextBoxOfficialTag.Enter, TextBoxPurchaseInvoiceNumber.Enter, TextBoxReplacedBy.Enter,
        TextBoxSalesInvoiceNumber.Enter, TextBoxSurrogateDam.Enter, TextBoxSurrogateDamTag.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>Enter moves on to the next field, as it does in the grids.</summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TextBoxBESBirthRefNo.KeyPress, TextBoxBESDisposalRefNo.KeyPress, TextBoxComment.KeyPress, TextBoxElectronicTag.KeyPress,
        TextBoxGeneticDam.KeyPress, TextBoxGeneticDamTag.KeyPress, TextBoxGeneticSire.KeyPress, TextBoxGeneticSireTag.KeyPress,
        TextBoxGrade.KeyPress, TextBoxHerdBookNo.KeyPress, TextBoxName.KeyPress, TextBoxOfficialTag.KeyPress,
        TextBoxPurchaseInvoiceNumber.KeyPress, TextBoxReplacedBy.KeyPress, TextBoxSalesInvoiceNumber.KeyPress,
        TextBoxSurrogateDam.KeyPress, TextBoxSurrogateDamTag.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>A reference number is kept as a number.</summary>
    Private Sub TextBoxRefNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBESBirthRefNo.Leave, TextBoxBESDisposalRefNo.Leave
        CType(sender, TextBox).Text = CStr(Val(CType(sender, TextBox).Text))
    End Sub

    Private Sub ComboBoxColour_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxColour.SelectedIndexChanged
        Colour_Code = LSet(Mid(ComboBoxColour.SelectedItem, 71, 6), 6)
        Save_Flag = True
    End Sub

    Private Sub ComboBoxCullCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxCullCode.SelectedIndexChanged
        Cull_Code = LSet(Mid(ComboBoxCullCode.SelectedItem, 71, 6), 6)
        Save_Flag = True
    End Sub

    Private Sub ComboBoxStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxStatus.SelectedIndexChanged
        Animal_Status = Val(Mid(ComboBoxStatus.SelectedItem, 71))
        Save_Flag = True
    End Sub

    ''' <summary>Another animal chosen: the one shown is offered for saving first, and kept when the user cancels.</summary>
    Private Sub ComboBoxEarNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEarNumber.SelectedIndexChanged
        If ComboBoxEarNumber.SelectedIndex < 0 Or ComboBoxEarNumber.SelectedIndex = OldIndex Then Exit Sub
        If Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs)) Then
            ComboBoxEarNumber.SelectedIndex = OldIndex
            Exit Sub
        End If
        OldIndex = ComboBoxEarNumber.SelectedIndex
        Animal_Number = Val(Mid(ComboBoxEarNumber.SelectedItem, 71))
        New_Flag = False
        Show_Record()
        ' The ear number at the start of the item is what shows, not the Animal Number at its end.
        ComboBoxEarNumber.Select(0, 0)
    End Sub

    ''' <summary>Enter on a typed ear number: a new animal's moves on, else the list goes to the first at or after it.</summary>
    Private Sub ComboBoxEarNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxEarNumber.KeyPress
        If e.KeyChar <> ChrW(Keys.Return) Then Exit Sub
        e.Handled = True
        If New_Flag Then
            SelectNextControl(ComboBoxEarNumber, True, True, True, True)
        Else
            List_Seek(ComboBoxEarNumber, Trim(ComboBoxEarNumber.Text), True, False)
        End If
    End Sub

    ''' <summary>Each tab shows the ear number of the animal.</summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim Ear_Number As String = Trim(Microsoft.VisualBasic.Left(ComboBoxEarNumber.Text, 10))
        For Each Box In {TextBoxTagsEarNumber, TextBoxPremiumEarNumber, TextBoxSocietyEarNumber, TextBoxRecordingEarNumber, TextBoxHealthEarNumber,
                         TextBoxMovementsEarNumber, TextBoxServicesEarNumber, TextBoxPDsEarNumber, TextBoxCalvingsEarNumber, TextBoxWeighingsEarNumber, TextBoxSalesEarNumber}
            Box.Text = Ear_Number
        Next
        ' Mono's grid shows its rows as they were when its tab was last shown: the grids shown read theirs again (with
        ' no row for new records meanwhile, as in Show_Record).
        For I = 0 To 8
            If Grids()(I).Parent Is TabControl1.SelectedTab Then
                End_Edit(I)
                Grids()(I).AllowUserToAddRows = False
                Sources()(I).ResetBindings(False)
                Grids()(I).AllowUserToAddRows = True
            End If
        Next
    End Sub

    Private Sub CheckBoxShowSCPS_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxShowSCPS.CheckStateChanged
        ClassDataGridView2.Visible = CheckBoxShowSCPS.Checked
    End Sub

    ''' <summary>The Movements tab shows the movements between locations, or else the group changes.</summary>
    Private Sub CheckBoxShowMovements_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxShowMovements.CheckStateChanged
        ClassDataGridView5.Visible = CheckBoxShowMovements.Checked
        ClassDataGridView4.Visible = Not CheckBoxShowMovements.Checked
    End Sub

    ''' <summary>The calving's details and its calves (columns 3 to 47) show beside the yields; their codes stay hidden.</summary>
    Private Sub CheckBoxShowCalves_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxShowCalves.CheckStateChanged
        For Each Column As DataGridViewColumn In ClassDataGridView8.Columns
            If Column.Index >= 3 And Column.Index <= 47 Then
                Column.Visible = CheckBoxShowCalves.Checked And Not (Column.HeaderText Like "*Code" Or Column.DataPropertyName = "Bull Used")
            End If
        Next
    End Sub

    '=== History grids ===

    ' The text columns typed in the grids and the widths they are kept at (a description is 20 wide).
    Private Shared ReadOnly Text_Widths As New Dictionary(Of String, Integer) From {
        {"Health Code", 6}, {"Drug Code", 6}, {"Moved From", 6}, {"Moved To", 6}, {"Haulier", 6},
        {"Previous Tag", 20}, {"Batch Number", 20}, {"Person", 10}, {"Vehicle Number", 15}, {"Comment", 30}}

    Private Function Grid_Adapter(ByVal Grid As Object) As TableAdapterBase
        Return Adapters()(Array.IndexOf(Grids(), Grid))
    End Function

    ''' <summary>A text value is edited trimmed and kept at its width.</summary>
    Private Sub History_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles _
        ClassDataGridView1.CellBeginEdit, ClassDataGridView2.CellBeginEdit, ClassDataGridView3.CellBeginEdit, ClassDataGridView4.CellBeginEdit, ClassDataGridView5.CellBeginEdit
        Dim Grid As DataGridView = sender
        If Grid.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If Text_Widths.ContainsKey(Grid.Columns(e.ColumnIndex).DataPropertyName) Then Grid.CurrentCell.Value = Trim(Grid.CurrentCell.Value & "")
    End Sub

    Private Sub History_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
        ClassDataGridView1.CellEndEdit, ClassDataGridView2.CellEndEdit, ClassDataGridView3.CellEndEdit, ClassDataGridView4.CellEndEdit, ClassDataGridView5.CellEndEdit
        Dim Grid As DataGridView = sender
        Dim Name As String = Grid.Columns(e.ColumnIndex).DataPropertyName
        If Grid.Rows(e.RowIndex).IsNewRow Then Exit Sub
        If Text_Widths.ContainsKey(Name) Then Grid_SetValue(Grid, Text_Widths(Name))
    End Sub

    ''' <summary>A description looked up replaces what was typed.</summary>
    Private Sub History_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
        ClassDataGridView1.CellValidated, ClassDataGridView2.CellValidated, ClassDataGridView3.CellValidated, ClassDataGridView4.CellValidated, ClassDataGridView5.CellValidated
        Dim Grid As DataGridView = sender
        If Selected_Code <> "" AndAlso Grid_Adapter(Grid).Lookup_Table(Grid.Columns(e.ColumnIndex).DataPropertyName) <> "" Then Grid.CurrentCell.Value = Selected_Code
    End Sub

    ''' <summary>A date must be a date, a number a number, and a description one of its code table's.</summary>
    Private Sub History_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles _
        ClassDataGridView1.CellValidating, ClassDataGridView2.CellValidating, ClassDataGridView3.CellValidating, ClassDataGridView4.CellValidating
        Dim Grid As classDataGridView = sender
        Dim Name As String = Grid.Columns(e.ColumnIndex).DataPropertyName
        Dim Table As String = Grid_Adapter(Grid).Lookup_Table(Name)

        Selected_Code = ""
        If Grid.Rows(e.RowIndex).IsNewRow Or Not Grid.IsCurrentCellDirty Then Exit Sub
        If Table <> "" Then
            Look_Up(Grid, e, Table)
        ElseIf BrisaTra.DataSetAnimals.Column_Type(Name) Is GetType(Date) Then
            e.Cancel = Not IsDate(e.FormattedValue.ToString)
        ElseIf BrisaTra.DataSetAnimals.Column_Type(Name) IsNot GetType(String) Then
            e.Cancel = Not IsNumeric(e.FormattedValue.ToString)
        End If
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' The code of a description typed in a grid, its code column on its left: found by description, else chosen from
    ''' the code list; a blank text code is cleared. The description found goes to CellValidated in Selected_Code.
    ''' </summary>
    Private Sub Look_Up(ByVal Grid As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs, ByVal Table As String)
        Dim Code As DataGridViewCell = Grid.CurrentRow.Cells(e.ColumnIndex - 1)
        Dim Text_Code As Boolean = BrisaTra.DataSetAnimals.Column_Type(Grid.Columns(e.ColumnIndex - 1).DataPropertyName) Is GetType(String)
        Dim Typed As String = e.FormattedValue.ToString

        If Text_Code And Trim(Typed) = "" Then
            Code.Value = Space(6)
            Selected_Code = Space(20)
            Exit Sub
        End If
        Animals.Open(New_Command(cn, "SELECT * FROM [" & Table & "] WHERE [Desc] = ?", LSet(Typed, 20)), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Animals.EOF Then
            Animals.Close()
            Code.Value = If(Text_Code, LSet(Get_StringCodeList(Table, Typed, 6), 6), Get_NumericCodeList(Table, Typed, ""))
            Animals.Open(New_Command(cn, "SELECT * FROM [" & Table & "] WHERE [Code] = ?", Code.Value), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End If
        e.Cancel = Animals.EOF
        If e.Cancel = False Then
            Code.Value = Animals.Fields("Code").Value
            Selected_Code = Animals.Fields("Desc").Value
        End If
        Animals.Close()
    End Sub

    ''' <summary>A new row belongs to the animal shown, with the next sequence and each column blank at its width.</summary>
    Private Sub History_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles _
        ClassDataGridView1.DefaultValuesNeeded, ClassDataGridView2.DefaultValuesNeeded, ClassDataGridView3.DefaultValuesNeeded, ClassDataGridView4.DefaultValuesNeeded
        Dim Grid As DataGridView = sender
        For Each Cell As DataGridViewCell In e.Row.Cells
            Dim Name As String = Grid.Columns(Cell.ColumnIndex).DataPropertyName
            If Name = "Animal Number" Then
                Cell.Value = Animal_Number
            ElseIf Name = "Sequence" Then
                Cell.Value = Get_Sequence(Grid, Cell.ColumnIndex)
            ElseIf BrisaTra.DataSetAnimals.Column_Type(Name) Is GetType(Date) Then
                Cell.Value = No_Date
            ElseIf BrisaTra.DataSetAnimals.Column_Type(Name) Is GetType(String) Then
                Cell.Value = Space(If(Text_Widths.ContainsKey(Name), Text_Widths(Name), 20))
            Else
                Cell.Value = 0
            End If
        Next
    End Sub

    Private Sub History_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles _
        ClassDataGridView1.UserDeletingRow, ClassDataGridView2.UserDeletingRow, ClassDataGridView3.UserDeletingRow, ClassDataGridView4.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub
        e.Cancel = (MessageBox.Show("Please confirm the deletion of this " & Grid_Items(Array.IndexOf(Grids(), sender)) & " ?",
                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No)
        If e.Cancel = False Then Save_Flag = True
    End Sub

End Class
