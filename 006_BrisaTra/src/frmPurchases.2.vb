''' <summary>
''' The purchases screen's events: the lists it opens with, the Add buttons (the code-maintenance
''' windows in add mode), the buttons acting on the grid of animals bought, the animals brought in
''' (Type Import: a file or the reader history; Type All: a passport's ID scanned or typed), the
''' save and the close. List items carry the description padded to 70, then the code.
''' </summary>
Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ' The ribbon's number for Purchases (RiButO14*): its rows of [Import Settings] and its help
    ' topic (4000 + number - 1, as Calving, occurrence 3, has 4002).
    Private Const Purchases_Occurrence As Short = 14
    ' The animal Sex values (1 Male, 2 Female, 3 Bull), as the calving screen and the code list
    ' name them.
    Private Sex() As String = {"", "Male", "Female", "Bull"}

    Private Sub frmPurchases_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The menu's table is kept now: the code-list picker overwrites TableName.
        Table_Name = TableName

        Call Load_Codes("Location Codes", ComboBoxFrom, "", True, False)
        Call Load_Codes("Location Codes", ComboBoxTo, "", True, False)
        Call Load_Codes("Group Codes", ComboBoxGroupTo, "", True, False)
        Call Load_Codes("Haulier Codes", ComboBoxHaulier, "", True, False)
        ComboBoxGroup.Items.AddRange(New Object() {"File", "Reader"})
        ComboBoxFrom.SelectedIndex = 0
        ComboBoxTo.SelectedIndex = 0
        ComboBoxGroupTo.SelectedIndex = 0
        ComboBoxHaulier.SelectedIndex = 0
        ComboBoxType.SelectedIndex = 0
        DateTimePickerDate.Value = Today

        Save_Flag = False
    End Sub

    Private Sub frmPurchases_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs()))
    End Sub

    '=== Add buttons: a code added in its maintenance window is listed and chosen ===

    Private Sub ButtonAddFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddFrom.Click
        Call frmCodeTable.Add_Code(frmLocationCodes, ComboBoxFrom)
    End Sub

    Private Sub ButtonAddTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddTo.Click
        Call frmCodeTable.Add_Code(frmLocationCodes, ComboBoxTo)
    End Sub

    Private Sub ButtonAddGroupTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddGroupTo.Click
        Call frmCodeTable.Add_Code(frmGroupCodes, ComboBoxGroupTo)
    End Sub

    Private Sub ButtonAddHaulier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddHaulier.Click
        Call frmCodeTable.Add_Code(frmHaulierCodes, ComboBoxHaulier)
    End Sub

    '=== Buttons ===

    Private Sub ButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If Grid_Delete(ClassDataGridView1, "Animal", Me.Text) Then
            Save_Flag = True
            Call Update_Totals()
        End If
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Call Show_Help(Me, CStr(4000 + Purchases_Occurrence - 1))
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        Call Grid_New(ClassDataGridView1, 0)
        ClassDataGridView1.Focus()
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        Call Grid_Next(ClassDataGridView1)
    End Sub

    Private Sub ButtonPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevious.Click
        Call Grid_Previous(ClassDataGridView1)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim FileNumber As Short = FreeFile()
        Dim File_Name As String = TEMP_PATH & "Purchases.txt"

        FileOpen(FileNumber, File_Name, OpenMode.Output)
        PrintLine(FileNumber, "From: " & Microsoft.VisualBasic.Left(CStr(ComboBoxFrom.SelectedItem), 32))
        PrintLine(FileNumber, "To: " & Microsoft.VisualBasic.Left(CStr(ComboBoxTo.SelectedItem), 32))
        PrintLine(FileNumber, "Haulier: " & Microsoft.VisualBasic.Left(CStr(ComboBoxHaulier.SelectedItem), 32) & " " & TextBoxVehicleNumber.Text)
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, LSet("Ear Number", 12) & LSet("Born", 12) & LSet("Sex", 8) & LSet("Breed", 8) & "Official Tag")
        For Each Row As DataGridViewRow In ClassDataGridView1.Rows
            If Not Row.IsNewRow Then
                PrintLine(FileNumber, LSet(Cell(Row, 0), 12) & LSet(Format(Row.Cells(1).Value, "dd/MM/yyyy"), 12) & LSet(Cell(Row, 3), 8) & LSet(Cell(Row, 4), 8) & Cell(Row, 8))
            End If
        Next
        FileClose(FileNumber)

        Call Print_File(Me.Text, File_Name, LSet("Occurrence: " & Me.Text, 34) & "Date: " & DateTimePickerDate.Value, 0)
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        If Not IsValid_Input() Then Exit Sub

        Call Update_Records()
        Call Update_Totals()
        ' Animals left in the grid were not saved (the licence's limit was reached).
        Save_Flag = ClassDataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(Row) Not Row.IsNewRow)
    End Sub

    ''' <summary>
    ''' The form's accept button, so that a scanner ending the passport's ID with Enter scans it: the
    ''' ID (its official tag) starts a grid row for that animal, and the box is ready for the next.
    ''' </summary>
    Private Sub ButtonScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonScan.Click
        Dim Official_Tag As String = UCase(Replace(Trim(TextBoxPassportID.Text), " ", ""))
        Dim Row As Integer

        If Official_Tag = "" Then Exit Sub

        Row = ClassDataGridView1.Rows.Add(New_Row())
        ClassDataGridView1.Rows(Row).Cells(8).Value = LSet(Official_Tag, 20)
        ClassDataGridView1.CurrentCell = ClassDataGridView1.Rows(Row).Cells(0)
        TextBoxPassportID.Text = ""
        TextBoxPassportID.Focus()
        Save_Flag = True
        Call Update_Totals()
    End Sub

    '=== Lists ===

    Private Sub ComboBoxFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxFrom.SelectedIndexChanged
        Moved_From = Mid(CStr(ComboBoxFrom.SelectedItem), 71, 6)
        Save_Flag = True
    End Sub

    Private Sub ComboBoxTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTo.SelectedIndexChanged
        Moved_To = Mid(CStr(ComboBoxTo.SelectedItem), 71, 6)
        Save_Flag = True
    End Sub

    Private Sub ComboBoxGroupTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroupTo.SelectedIndexChanged
        Group_To = Mid(CStr(ComboBoxGroupTo.SelectedItem), 71, 6)
        Save_Flag = True
    End Sub

    Private Sub ComboBoxHaulier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxHaulier.SelectedIndexChanged
        Haulier_Code = Mid(CStr(ComboBoxHaulier.SelectedItem), 71, 6)
        ' The haulier's own vehicle, as its code record keeps it.
        If Trim(Haulier_Code) <> "" Then TextBoxVehicleNumber.Text = Trim(Get_StringDescription("Haulier Codes", "Code", Haulier_Code, "Vehicle Number", 15))
        Save_Flag = True
    End Sub

    ''' <summary>
    ''' All: the animals are typed, or started from a passport's ID. Import: they are brought in
    ''' from what Include names, and their electronic tags are shown.
    ''' </summary>
    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        From_Reader = (ComboBoxType.SelectedIndex = 1)
        ComboBoxGroup.Visible = From_Reader
        ComboBoxGroup.SelectedIndex = 0
        TextBoxPassportID.Visible = Not From_Reader
        ButtonScan.Visible = Not From_Reader
        DataGridViewTextBoxColumn10.Visible = From_Reader
    End Sub

    ''' <summary>
    ''' Include: File brings in the animals of a file, Reader the electronic tags of the reader
    ''' history that no animal of the herd carries. The list goes back to "(Please Select)" so that
    ''' either can be chosen again.
    ''' </summary>
    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        Select Case CStr(ComboBoxGroup.SelectedItem)
            Case "File"
                Call Import_File()
            Case "Reader"
                Call Import_History()
            Case Else
                Exit Sub
        End Select
        ComboBoxGroup.SelectedIndex = 0
        Call Update_Totals()
    End Sub

    '=== Text boxes and date ===

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxComment.Enter, TextBoxInvoiceNumber.Enter, TextBoxPassportID.Enter, TextBoxPrice.Enter, TextBoxWeight.Enter, TextBoxVehicleNumber.Enter
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' A box with a number format in its Tag (price, weight) takes digits and one point. In the
    ''' others a quote is typed as the backquote Insert_Record stores for it, so that the invoice
    ''' number reads the same on the animals and on the invoice.
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxComment.KeyPress, TextBoxInvoiceNumber.KeyPress, TextBoxPassportID.KeyPress, TextBoxPrice.KeyPress, TextBoxWeight.KeyPress, TextBoxVehicleNumber.KeyPress
        Dim Box As TextBox = CType(sender, TextBox)

        If CStr(Box.Tag) <> "" And Not Char.IsControl(e.KeyChar) Then
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "." And InStr(Box.Text, ".") = 0))
        ElseIf e.KeyChar = "'"c Then
            e.KeyChar = "`"c
        End If
    End Sub

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPrice.Leave, TextBoxWeight.Leave
        Dim Box As TextBox = CType(sender, TextBox)
        Box.Text = Format(Val(Box.Text), CStr(Box.Tag))
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxComment.TextChanged, TextBoxInvoiceNumber.TextChanged, TextBoxPrice.TextChanged, TextBoxWeight.TextChanged, TextBoxVehicleNumber.TextChanged, DateTimePickerDate.TextChanged
        Save_Flag = True
    End Sub

End Class
