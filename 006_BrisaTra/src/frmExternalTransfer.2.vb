''' <summary>
''' External transfer: this business's animals are listed (all, those in a group or location, or
''' those in the reader's history), several are selected and moved into another business of the
''' data folder. Each is copied into that business's file under the number its file gives, gets a
''' movement in both businesses, and leaves this one (as a sale when so recorded). List text: ear
''' number, born, sex, breed, official tag, and the Animal Number from character 211.
''' </summary>
Partial Public Class frmExternalTransfer

    ''' <summary>
    ''' One recordset is reused: ButtonRefresh_Click opens and closes it once, and ButtonSave_Click
    ''' opens and closes it once per animal. It must be closed before it is opened again.
    ''' </summary>
    Dim Animals As New ADODB.Recordset
    ''' <summary>
    ''' By_Group and From_Reader are set together from ComboBoxType and never both True: "Import"
    ''' sets only From_Reader, and the third item sets only By_Group.
    ''' </summary>
    Dim By_Group As Boolean
    Dim From_Reader As Boolean
    ''' <summary>
    ''' The 6-character code taken from characters 71 to 76 of the chosen ComboBoxGroup item; it is
    ''' bound to the refresh query's parameter.
    ''' </summary>
    Dim Group_Code As String = ""
    ''' <summary>
    ''' Save_Flag marks unsaved choices; FormClosing hands it to Save_It.
    ''' </summary>
    Dim Save_Flag As Boolean
    ''' <summary>
    ''' Table_Name is copied from the global TableName at load, so later changes to that global do
    ''' not affect this form.
    ''' </summary>
    Dim Table_Name As String
    ' The business the animals go to, open while one is chosen.
    Dim cnBus As New ADODB.Connection
    ''' <summary>
    ''' Index 0 is blank. A calf's Sex field indexes this array directly (1 Male, 2 Female, 3 Bull);
    ''' cows always show entry 2 and every other table shows entry 3.
    ''' </summary>
    Dim Sex() As String = {"", "Male", "Female", "Bull"}

    Private Sub frmExternalTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The menu's table and group are kept before a code look-up overwrites the globals.
        Table_Name = TableName
        Dim Group_Name As String = GroupName

        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)

        Call Get_BusinessList()
        ' Setting index 0 raises SelectedIndexChanged, which fills ComboBoxNewGroup but opens no
        ' business, because that handler opens one only from index 1.
        ComboBoxBusiness.SelectedIndex = 0
        Load_Codes("Haulier Codes", ComboBoxHaulier, "", True, False)
        ComboBoxHaulier.SelectedIndex = 0
        TextBoxPrice.Enabled = False

        ComboBoxType.Items.Clear()
        ' The third entry is whatever group name the menu set. Its text is also used as the
        ' "[Current ...]" column name and, with " Codes" appended, as its code table.
        ComboBoxType.Items.AddRange(New Object() {"All", "Import", Group_Name})
        ComboBoxType.SelectedIndex = 0

        ' This comes last because the business selection above sets Save_Flag to True; clearing it
        ' here means just opening the form leaves nothing to save.
        Save_Flag = False

    End Sub

    Private Sub frmExternalTransfer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Save_It receives Save_Flag and a way to run the save, and its result decides whether
        ' closing is cancelled.
        e.Cancel = Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs()))
        ' cnBus is closed only when the form really closes and the connection is open (State 0
        ' means closed).
        If Not e.Cancel And cnBus.State <> 0 Then cnBus.Close()
    End Sub

    ''' <summary>
    ''' The other businesses of the data folder, each as its name padded to 70 and its number.
    ''' </summary>
    Private Sub Get_BusinessList()
        ' Names are padded to 70 characters so the business number starts at character 71. For
        ' example, "Hill Farm" padded to 70 followed by "3" gives Val(Mid(item, 71)) = 3, which
        ' means the folder BUS3.
        For Each Business In Get_Businesses()
            If Business.Key <> BusNum Then ComboBoxBusiness.Items.Add(LSet(Business.Value, 70) & Business.Key)
        Next

    End Sub

    ''' <summary>
    ''' Runs Job with the program's connection pointed at the business the animals go to, so the
    ''' program's own routines (Load_Codes, AnimalCountOK, the code windows) work on its file.
    ''' </summary>
    Private Sub On_Business(ByVal Job As Action)
        ' The global cn is swapped for cnBus. Finally puts the own connection back even if Job
        ' throws, so the rest of the program never stays pointed at the other business.
        Dim Own As ADODB.Connection = cn
        cn = cnBus
        Try
            Job()
        Finally
            cn = Own
        End Try
    End Sub

    ''' <summary>
    ''' Opens the chosen business and lists its locations, as Load_Codes lists them.
    ''' </summary>
    Private Sub ComboBoxBusiness_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBusiness.SelectedIndexChanged

        ' An ADO connection cannot be opened while it is already open, so any earlier business is
        ' closed first.
        If cnBus.State <> 0 Then cnBus.Close()
        ComboBoxNewGroup.Items.Clear()
        ComboBoxNewGroup.Items.Add("(Please Select)")
        If ComboBoxBusiness.SelectedIndex > 0 Then
            cnBus.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DATA_PATH & "BUS" & Val(Mid(ComboBoxBusiness.SelectedItem, 71)) & "\" & PRODUCT & ".MDB", "", "", -1)
            ' Locations come from the receiving business because "Moved To" is a location code in
            ' its file.
            On_Business(Sub() Load_Codes("Location Codes", ComboBoxNewGroup, "", True, False))
        End If
        ComboBoxNewGroup.SelectedIndex = 0
        ' Any change of business, including the one made at load, marks the form as unsaved.
        Save_Flag = True

    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged

        ' Appending "" turns a missing selection (Nothing) into an empty string, so the comparison
        ' does not fail.
        From_Reader = (ComboBoxType.SelectedItem & "" = "Import")
        By_Group = ComboBoxType.SelectedIndex > 0 And Not From_Reader

        Call Load_Include(ComboBoxGroup, ComboBoxType.SelectedItem & " Codes", By_Group)

    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged

        ' SelectedIndex is -1 while the list has no selection; there is then no code to read.
        If ComboBoxGroup.SelectedIndex = -1 Then Exit Sub
        Group_Code = Mid(ComboBoxGroup.SelectedItem.ToString, 71, 6)
        ' The animal list follows the chosen group straight away.
        Call ButtonRefresh_Click(ButtonRefresh, New System.EventArgs())

    End Sub

    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click

        ' Only live animals, those with [Live Flag] 'L', are listed; ButtonSave_Click sets moved
        ' animals to 'D' so they drop out.
        Dim sQuery As String = "SELECT * FROM [" & Table_Name & "] WHERE [Live Flag] = 'L'"
        Dim Animal_Sex As String

        ' The group code is passed as a parameter through New_Command rather than joined into the
        ' SQL text.
        If By_Group Then sQuery &= " AND [Current " & ComboBoxType.SelectedItem & "] = ?"
        ' In reader mode, only animals whose electronic tag appears in [Anilog History] are
        ' listed.
        If From_Reader Then sQuery &= " AND [Electronic Tag] IN (SELECT [Electronic Tag] FROM [Anilog History])"
        ' The global SortFlag is inserted as the ORDER BY clause.
        sQuery &= " ORDER BY " & SortFlag

        ListBoxAnimals.Items.Clear()
        ' When there is no group filter, an empty parameter array goes with the query. The
        ' forward-only, read-only cursor is enough for one pass.
        Animals.Open(New_Command(cn, sQuery, If(By_Group, New Object() {Group_Code}, New Object() {})), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not Animals.EOF
            Select Case Table_Name
                Case "Calf Records"
                    Animal_Sex = Sex(Animals.Fields("Sex").Value)
                Case "Cow Records"
                    Animal_Sex = Sex(2)
                Case Else
                    Animal_Sex = Sex(3)
            End Select
            ' The visible text is padded to 210 characters, then the Animal Number follows from
            ' character 211. For example, "...UK123" padded to 210 and then "57" gives
            ' Val(Mid(item, 211, 10)) = 57. ButtonFind_Click and ButtonPrint_Click use only the
            ' first 60 characters.
            ListBoxAnimals.Items.Add(LSet(Animals.Fields("Ear Number").Value & Space(2) &
                                          Format(Animals.Fields("Date of Birth").Value, "dd/MM/yy") & Space(2) &
                                          LSet(Animal_Sex, 8) & Space(2) &
                                          Animals.Fields("Breed").Value & Space(2) &
                                          Animals.Fields("Official Tag").Value, 210) &
                                     Animals.Fields("Animal Number").Value)
            Animals.MoveNext()
        End While
        Animals.Close()
        ' Clearing the list also drops the selection, so the counts return to the new total with
        ' none selected.
        Call Update_Counts()

    End Sub

    Private Sub Update_Counts()
        TextBoxTotalAnimals.Text = CStr(ListBoxAnimals.Items.Count)
        TextBoxSelectedAnimals.Text = CStr(ListBoxAnimals.SelectedIndices.Count)
        ' For example, 40 listed with 5 selected shows 35 available.
        TextBoxAvailableAnimals.Text = CStr(ListBoxAnimals.Items.Count - ListBoxAnimals.SelectedIndices.Count)
    End Sub

    Private Sub ListBoxAnimals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxAnimals.Click
        Call Update_Counts()
        ' Save_Flag follows the selection alone, so deselecting everything clears it even after a
        ' business was chosen.
        Save_Flag = ListBoxAnimals.SelectedIndices.Count > 0
    End Sub

    Private Sub ListBoxAnimals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBoxAnimals.KeyPress
        ' Keyboard selection updates the counts and Save_Flag the same way as a click.
        Call ListBoxAnimals_Click(sender, e)
    End Sub

    Private Sub ButtonSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click
        Dim I As Short

        For I = 0 To ListBoxAnimals.Items.Count - 1
            ListBoxAnimals.SetSelected(I, True)
        Next
        ' The counts are updated once, after every item has been selected.
        Call ListBoxAnimals_Click(sender, e)
    End Sub

    Private Sub ButtonFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFind.Click
        Dim J As Short
        Dim Value As String

        Value = UCase(Trim(Get_Input("Find", "Please enter the Official Tag:", "Official Tag:", 20, "")))
        ' The search stops if Get_Input left CancelFlag set or the entry is blank.
        If CancelFlag Or Value = "" Then Exit Sub
        ' As on the calving screen, the first 60 characters (ear number to official tag) are searched.
        For J = 0 To ListBoxAnimals.Items.Count - 1
            ' The match is a substring match, so "123" also finds "UK0123456". Only the first
            ' match is acted on, and it is added to the current selection without clearing other
            ' selected items.
            If InStr(1, Mid(ListBoxAnimals.Items.Item(J).ToString, 1, 60), Value) Then
                ListBoxAnimals.SetSelected(J, True)
                ' The list scrolls so that the found item is the top one shown.
                ListBoxAnimals.TopIndex = J
                Call ListBoxAnimals_Click(sender, e)
                Exit Sub
            End If
        Next J
        MessageBox.Show("'" & Value & "' was not found on the list.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim FileNumber As Short = FreeFile()
        Dim File_Name As String = TEMP_PATH & "Transfer.txt"

        FileOpen(FileNumber, File_Name, OpenMode.Output)
        ' Taking the left 70 characters drops the business number and the location code, leaving
        ' only the names.
        PrintLine(FileNumber, "To: " & Trim(Microsoft.VisualBasic.Left(ComboBoxBusiness.Text, 70)) & "   Location: " & Trim(Microsoft.VisualBasic.Left(ComboBoxNewGroup.Text, 70)))
        PrintLine(FileNumber, "")
        PrintLine(FileNumber, Label16.Text)
        For Each Item As Object In ListBoxAnimals.SelectedItems
            ' The first 60 characters run from the ear number to the official tag; the Animal
            ' Number after character 210 is left out.
            PrintLine(FileNumber, Microsoft.VisualBasic.Left(Item.ToString, 60))
        Next
        FileClose(FileNumber)

        Call Print_File(Me.Text, File_Name, LSet("Occurrence: " & Me.Text, 34) & "Date: " & DateTimePickerDate.Value, 0)
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        ' Help topic 4006 is passed as a string.
        Call Show_Help(Me, CStr(4006))
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonAddHaulier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddHaulier.Click
        frmCodeTable.Add_Code(frmHaulierCodes, ComboBoxHaulier)
    End Sub

    ''' <summary>
    ''' A new location is added to the business the animals go to.
    ''' </summary>
    Private Sub ButtonAddLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddLocation.Click
        If ComboBoxBusiness.SelectedIndex < 1 Then
            MessageBox.Show("Please select the Business the Animals go to.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' With cn swapped, the new location code is written into the receiving business's file and
        ' added to ComboBoxNewGroup.
        On_Business(Sub() frmCodeTable.Add_Code(frmLocationCodes, ComboBoxNewGroup))
    End Sub

    Private Sub CheckBoxRecordAsSale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxRecordAsSale.CheckedChanged
        TextBoxPrice.Enabled = CheckBoxRecordAsSale.Checked
        Save_Flag = True
    End Sub

    Private Sub TextBoxPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPrice.Leave
        ' Val turns text that is not a number into 0. The format comes from the box's Tag; for
        ' example, a Tag of "0.00" would turn "12.5" into "12.50".
        TextBoxPrice.Text = Format(Val(TextBoxPrice.Text), TextBoxPrice.Tag)
    End Sub

    Private Function IsValid_Input() As Boolean

        If ListBoxAnimals.SelectedIndices.Count = 0 Then
            MessageBox.Show("Please select the Animals to transfer.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ListBoxAnimals.Focus()
            Return False
        End If
        If ComboBoxBusiness.SelectedIndex < 1 Then
            MessageBox.Show("Please select the Business the Animals go to.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ComboBoxBusiness.Focus()
            Return False
        End If
        ' Only the date part is compared, so today's date passes whatever time the picker holds.
        If DateTimePickerDate.Value.Date > Today Then
            MessageBox.Show("Please enter a transfer date that is not in the future.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerDate.Focus()
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Moves each selected animal while the receiving business's licence allows its live animals.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        Dim Animal_Number As Integer
        Dim New_Number As Integer
        Dim Allowed As Boolean
        Dim Target As New ADODB.Recordset
        ' One dictionary serves both Add_Movement calls for every animal. Values set for a later
        ' animal overwrite the earlier animal's values.
        Dim Movement As New Dictionary(Of String, Object)

        If Not IsValid_Input() Then Exit Sub

        Movement("Date") = DateTimePickerDate.Value.Date
        ' Location and haulier codes are read from characters 71 to 76 of their items, following
        ' the padded layout Load_Codes produces.
        Movement("Moved To") = Mid(ComboBoxNewGroup.SelectedItem.ToString, 71, 6)
        Movement("Haulier") = Mid(ComboBoxHaulier.SelectedItem.ToString, 71, 6)
        Movement("Vehicle Number") = TextBoxVehicleNumber.Text
        Movement("Comment") = TextBoxComment.Text

        For Each Item As Object In ListBoxAnimals.SelectedItems
            ' Bull records skip the receiving business's licence check.
            If Table_Name <> "Bull Records" Then
                ' AnimalCountOK runs against the receiving file, and the lambda stores its answer
                ' in Allowed. Exit For stops the remaining animals, but those already moved stay
                ' moved, and the flag reset and refresh below still run.
                On_Business(Sub() Allowed = AnimalCountOK())
                If Not Allowed Then Exit For
            End If
            ' The number sits after the 210 characters of list text.
            Animal_Number = Val(Mid(Item.ToString, 211, 10))
            Animals.Open(New_Command(cn, "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' The whole record, under the number the other business's file gives, at its location.
            New_Number = Get_NextItemNumber(cnBus, "Animal", True)
            ' The query looks up the new number so the recordset is opened updatable, with a
            ' keyset cursor and optimistic locking, over the table AddNew writes into.
            Target.Open(New_Command(cnBus, "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = ?", New_Number), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Target.AddNew()
            ' Every field is copied by name, so the receiving table must have each field of the
            ' source table.
            For Each Field As ADODB.Field In Animals.Fields
                Target.Fields(Field.Name).Value = Field.Value
            Next
            ' These are set after the copy so they replace the copied number, location and move
            ' date.
            Target.Fields("Animal Number").Value = New_Number
            ' The location code is padded to 6 characters, the width codes are read at.
            Target.Fields("Current Location").Value = LSet(Movement("Moved To"), 6)
            Target.Fields("Date Moved").Value = Movement("Date")
            Target.Update()
            Target.Close()

            ' The old location must be read before Animals is closed; it becomes "Moved From" in
            ' both businesses' movements.
            Movement("Moved From") = Animals.Fields("Current Location").Value
            Animals.Close()
            ' Each business gets the same movement under its own animal number and its own next
            ' sequence.
            Call Add_Movement(cn, Animal_Number, Movement)
            Call Add_Movement(cnBus, New_Number, Movement)

            If CheckBoxRecordAsSale.Checked Then
                ' Live Flag 'D' removes the animal from this business's live list. Sale Type 'S'
                ' and the price are written only when the move is recorded as a sale.
                New_Command(cn, "UPDATE [" & Table_Name & "] SET [Live Flag] = 'D',[Date Sold] = ?,[Sale Type] = 'S',[Sale Price] = ? WHERE [Animal Number] = ?", Movement("Date"), Val(TextBoxPrice.Text), Animal_Number).Execute()
            Else
                New_Command(cn, "UPDATE [" & Table_Name & "] SET [Live Flag] = 'D',[Date Sold] = ? WHERE [Animal Number] = ?", Movement("Date"), Animal_Number).Execute()
            End If
        Next

        Save_Flag = False
        ' The refresh lists only the animals still live here.
        Call ButtonRefresh_Click(ButtonRefresh, New System.EventArgs())

    End Sub

    Private Sub Add_Movement(ByVal Conn As ADODB.Connection, ByVal Number As Integer, ByVal Movement As Dictionary(Of String, Object))
        ' Animal Number and Sequence are written into the caller's shared dictionary, so each call
        ' replaces the values from the previous call.
        Movement("Animal Number") = Number
        ' The sequence is the next one in Movements for this animal on the given connection, so
        ' the two businesses number their movements separately.
        Movement("Sequence") = Get_NextSequence(Conn, "Movements", Number)
        Insert_Record(Conn, "Movements", movementRecDef, Movement)
    End Sub

End Class
