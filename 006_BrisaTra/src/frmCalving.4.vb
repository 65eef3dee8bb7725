''' <summary>
''' The calving screen's start and choices: the lists it offers, the defaults it reads once, the
''' grid's code look-ups and the closing prompt.
''' </summary>
Partial Public Class frmCalving
    Inherits System.Windows.Forms.Form

    Private Sub frmCalving_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The menu's table and group are kept before a code look-up (Get_StringCodeList,
        ' Get_NumericCodeList) overwrites the globals.
        Table_Name = TableName
        Dim Group_Name As String = GroupName

        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)

        ServiceYearStart = Set_ServiceYearStart()
        Call Initialise_Groups()
        Call Init_Totals()

        Load_Animals("Bull Records", ComboBoxBull, True)
        ComboBoxBull.SelectedIndex = 0
        Load_Codes("Calving Codes", ComboBoxCalvingScore, "", True, False)
        ComboBoxCalvingScore.SelectedIndex = 0
        ComboBoxCowDocility.Items.Add("(Please Select)")
        Load_Codes("Cow Docility", ComboBoxCowDocility, "", False, False)
        ComboBoxCowDocility.SelectedIndex = 0

        ' The dams: all, those in the menu's group or location, or those in the reader's history.
        ComboBoxType.Items.Clear()
        ComboBoxType.Items.AddRange(New Object() {"All", "Import", Group_Name})
        ComboBoxType.SelectedIndex = 0

        Save_Flag = False

    End Sub

    Private Sub frmCalving_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Save_It(Save_Flag, AddressOf ButtonUpdate_Click)
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged

        From_Reader = (ComboBoxType.SelectedItem & "" = "Import")
        By_Group = ComboBoxType.SelectedIndex > 0 And Not From_Reader
        Label4.Visible = Not From_Reader
        Label5.Visible = From_Reader
        ButtonRemove.Enabled = From_Reader

        Call Load_Include(ComboBoxGroup, ComboBoxType.SelectedItem & " Codes", By_Group)

    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged

        If ComboBoxGroup.SelectedIndex = -1 Then Exit Sub
        Group_Code = Mid(ComboBoxGroup.SelectedItem.ToString, 71, 6)
        Call ButtonRefresh_Click(ButtonRefresh, New System.EventArgs())

    End Sub

    Private Sub ComboBoxBull_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBull.SelectedIndexChanged
        Call Initialise_Gestation()
        Save_Flag = True
    End Sub

    Private Sub ComboBoxCalvingScore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxCalvingScore.SelectedIndexChanged
        If ComboBoxCalvingScore.SelectedIndex > 0 Then Calving_Code = Mid(ComboBoxCalvingScore.SelectedItem.ToString, 71, 6) Else Calving_Code = ""
        Save_Flag = True
    End Sub

    Private Sub ListBoxAnimals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBoxAnimals.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Call ListBoxAnimals_Click(sender, e)
        End If
    End Sub

    Private Sub NumericBoxTotalAnimals_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericBoxTotalAnimals.Enter
        NumericBoxTotalAnimals.Select(0, NumericBoxTotalAnimals.Text.Length)
    End Sub

    Private Sub NumericBoxTotalAnimals_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericBoxTotalAnimals.ValueChanged
        Call Set_CalfRows()
        Save_Flag = True
    End Sub

    Private Sub TextBoxDonorCow_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDonorCow.Enter
        TextBoxDonorCow.SelectAll()
    End Sub

    Private Sub TextBoxDonorCow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxDonorCow.KeyPress
        Save_Flag = True
        ' Enter moves on to the next field.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.SelectNextControl(TextBoxDonorCow, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' A description typed in a code column is looked up (else picked from the code list); its
    ''' code goes in the column to its left and the description to Selected_Code, which
    ''' CellValidated writes back. The official tag is kept in capitals and the weight must be a
    ''' number.
    ''' </summary>
    Private Sub ClassDataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView1.CellValidating

        Selected_Code = ""
        ' Only a changed cell is looked up. (Compared by value: Mono's grid never reports a cell
        ' as dirty.)
        If e.FormattedValue.ToString = ClassDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue & "" Then Exit Sub
        Select Case e.ColumnIndex
            Case 2
                e.Cancel = Not Find_Code("Sex", True, e.FormattedValue.ToString)
            Case 4
                e.Cancel = Not Find_Code("Colour Codes", False, e.FormattedValue.ToString)
            Case 5
                Selected_Code = UCase(e.FormattedValue.ToString)
            Case 7
                e.Cancel = Not Find_Code("Calf Vigour", True, e.FormattedValue.ToString)
            Case 9
                e.Cancel = Not Find_Code("Calf Size", True, e.FormattedValue.ToString)
            Case 14
                e.Cancel = Not IsNumeric(e.FormattedValue.ToString)
                If Not e.Cancel Then Selected_Code = e.FormattedValue.ToString
        End Select
        If Not e.Cancel Then Save_Flag = True

    End Sub

    ''' <summary>
    ''' Looks Desc up in a code table with numeric or six-character codes, by description and
    ''' else by the code picked from the list. False when neither finds one.
    ''' </summary>
    Private Function Find_Code(ByVal TableX As String, ByVal Numeric As Boolean, ByVal Desc As String) As Boolean

        Dim Code As DataGridViewCell = ClassDataGridView1.CurrentRow.Cells(ClassDataGridView1.CurrentCell.ColumnIndex - 1)

        Codes.Open(New_Command(cn, "SELECT * FROM [" & TableX & "] WHERE [Desc] = ?", LSet(Desc, 20)), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Codes.EOF Then
            Codes.Close()
            If Numeric Then Code.Value = Get_NumericCodeList(TableX, Desc, "") Else Code.Value = Get_StringCodeList(TableX, Desc, 6)
            Codes.Open(New_Command(cn, "SELECT * FROM [" & TableX & "] WHERE [Code] = ?", If(Numeric, Val(Code.Value & ""), LSet(Code.Value & "", 6))), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        Find_Code = Not Codes.EOF
        If Find_Code Then
            Code.Value = Codes.Fields("Code").Value
            Selected_Code = Codes.Fields("Desc").Value
        End If
        Codes.Close()

    End Function

    ''' <summary>
    ''' The Stillborn and Aborted boxes take effect as soon as they are ticked.
    ''' </summary>
    Private Sub ClassDataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassDataGridView1.CurrentCellDirtyStateChanged
        If ClassDataGridView1.CurrentCell.ColumnIndex = 10 Or ClassDataGridView1.CurrentCell.ColumnIndex = 11 Then
            If ClassDataGridView1.IsCurrentCellDirty Then
                ClassDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Call Update_Totals()
                Save_Flag = True
            End If
        End If
    End Sub

    Private Sub ClassDataGridView1_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView1.DefaultValuesNeeded
        Call Set_CalfDefaults(e.Row)
    End Sub

    Private Sub ClassDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView1.UserDeletingRow
        e.Cancel = MessageBox.Show("Please confirm the deletion of this Calf ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No
        If e.Cancel = False Then Save_Flag = True
    End Sub

End Class
