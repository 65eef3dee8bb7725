Imports ADODB
Imports BrisaTra.DataSetAnimalsTableAdapters

''' <summary>
''' The animal record: the list of the table's animals (TableName, LiveFlag as the menu sets them), one record shown
''' with its history grids, and New, Save, Delete, Find, Next, Previous, Print as the buttons ask.
''' </summary>
Partial Public Class frmAnimals

    ''' <summary>
    ''' The date that stands for "no date": new records' dates other than Date of Birth, a missing
    ''' notification's Date Submitted, a notification reset to status 0, and the Date Sold of a sale
    ''' undone.
    ''' </summary>
    Private Const No_Date As String = "01/01/1980"
    ' The columns of the table shown (name, type S/N/D, text width), as the record is inserted and read.
    Private Def(,) As String

    Private Sub frmAnimals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Copied first: the code lists the grids open overwrite TableName.
        Table_Name = TableName
        Live_Flag = LiveFlag
        ' Built after Table_Name is set, because Record_Def picks the cow, calf or bull
        ' definitions by it.
        Def = Record_Def()
        Text = APP_NAME & ". " & Table_Name & ": " & BusName
        Call setFormControlsColour(Me, True)

        ' Recording and Calvings are a cow's; a bull has his counters instead of services; a calf her sex and castration.
        If Table_Name <> "Cow Records" Then
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage10)
        End If
        Panel4.Visible = (Table_Name = "Bull Records")
        ClassDataGridView6.Visible = Not Panel4.Visible
        Label31.Visible = (Table_Name = "Calf Records")
        DateTimePickerDateCastrated.Visible = Label31.Visible
        ComboBoxSex.Enabled = Label31.Visible
        ' Undo Sale is offered only when the form lists animals of Live Flag D; saving with it
        ' ticked makes the animal L again.
        CheckBoxUndoSale.Enabled = (Live_Flag = "D")

        ' Filled before Load_List, because showing the first record selects an entry in each of
        ' these lists by its code.
        Call Load_Codes("Breed Codes", ComboBoxBreed, "", True, False)
        Call Load_Codes("Colour Codes", ComboBoxColour, "", True, False)
        Call Load_Codes("Cull Codes", ComboBoxCullCode, "", True, False)
        Call Load_Codes("Alert Codes", ComboBoxAlert, "", False, False)
        Call Load_Codes("Status", ComboBoxStatus, "", False, False)
        Call Load_Codes("Sex", ComboBoxSex, "", False, False)
        Call Load_Codes("Horn Codes", ComboBoxHorn, "", False, False)
        Call Load_Codes("Society Status", ComboBoxSocietyStatus, "", False, False)
        Call Load_Codes("DNA/SNP Test Type", ComboBoxTestType, "", False, False)

        ' Its CheckStateChanged handler shows the movements grid and hides the group changes grid
        ' on the same tab.
        CheckBoxShowMovements.Checked = True
        ' Called directly, so that the premiums grid follows the box's starting state even though
        ' no change event is raised for it.
        CheckBoxShowSCPS_CheckStateChanged(CheckBoxShowSCPS, e)
        ' Val of an empty SelectionString is 0, which matches no Animal Number, so the first
        ' animal of the list is shown.
        Load_List(CInt(Val(SelectionString & "")))
    End Sub

    Private Sub frmAnimals_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' True from Save_It (the user cancelled the save prompt) keeps the form open; the save
        ' itself runs through the lambda.
        e.Cancel = Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs))
    End Sub

    ''' <summary>
    ''' Lists the table's animals of the form's Live Flag as Load_Animals lists them (ear number and official tag,
    ''' the Animal Number from character 71), and shows the one numbered Number, else the first.
    ''' </summary>
    Private Sub Load_List(ByVal Number As Integer)
        ' With OldIndex at -1, the selection List_Exact makes always counts as a change in
        ' ComboBoxEarNumber_SelectedIndexChanged, even at the same index as before.
        OldIndex = -1
        ComboBoxEarNumber.Items.Clear()
        ' The Live Flag goes in as a parameter; the table name is joined into the text.
        Animals.Open(New_Command(cn, "SELECT * FROM [" & Table_Name & "] WHERE [Live Flag] = ?", Live_Flag), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do Until Animals.EOF
            ' LSet pads or cuts to the width, so the Animal Number starts at character 71 however
            ' long the tag is: ear "A12" and tag "UK123" give "A12" padded to 10, a space,
            ' "UK123", all padded to 70, then for example "345".
            ComboBoxEarNumber.Items.Add(LSet(LSet(Animals.Fields("Ear Number").Value, 10) & " " & Animals.Fields("Official Tag").Value, 70) & Animals.Fields("Animal Number").Value)
            Animals.MoveNext()
        Loop
        Animals.Close()
        ' An empty list leaves the form on a blank new animal.
        If ComboBoxEarNumber.Items.Count = 0 Then
            Clear_Record()
        Else
            List_Exact(ComboBoxEarNumber, CStr(Number), 71, 10)
        End If
    End Sub

    ''' <summary>A new animal: every field blank, its history empty, the ear number to be typed.</summary>
    Private Sub Clear_Record()
        ' New_Flag makes Field_Value return blanks and stops Show_Record from opening Animals.
        New_Flag = True
        ' The animal stays number 0 until ButtonSave_Click gets its number. History rows typed
        ' meanwhile take 0 and are renumbered at the save.
        Animal_Number = 0
        OldIndex = -1
        ' Index -1 first: ComboBoxEarNumber_SelectedIndexChanged exits on it, so no record is
        ' loaded.
        ComboBoxEarNumber.SelectedIndex = -1
        ComboBoxEarNumber.Text = ""
        Show_Record()
        ComboBoxEarNumber.Focus()
    End Sub

    ''' <summary>
    ''' The columns of the table shown: a cow's and a calf's as the reader import writes them; a bull's are the
    ''' columns every animal has (up to Dried Off) and his counters, as Create_Records makes them.
    ''' </summary>
    Private Function Record_Def() As String(,)
        ' Called before cowRecDef and calfRecDef are read.
        prepareDefinitions()
        If Table_Name = "Cow Records" Then Return cowRecDef
        If Table_Name = "Calf Records" Then Return calfRecDef

        ' The bull's own columns: every one is numeric ("N", width "0").
        Dim Names As New List(Of String) From {"Bull Type", "Gestation", "Current Stock", "Stock Price"}
        For Each Prefix In {"Total ", "Current "}
            For Each Counter In {"Services", "Positives", "Negatives", "Wastes", "Males", "Females", "Male Twins", "Female Twins", "Other Twins", "Stillborns"}
                Names.Add(Prefix & Counter)
            Next
        Next
        Names.Add("Omit from Occurrences")
        ' Common counts the calf columns up to and including Dried Off: with Dried Off at row 30,
        ' Common is 31, and 4 + 2 × 10 + 1 = 25 names follow, so Bull has rows 0 to 55.
        Dim Common As Integer = getStrpos("Dried Off", calfRecDef) + 1
        Dim Bull(Common + Names.Count - 1, 2) As String
        For I = 0 To Bull.GetUpperBound(0)
            For J = 0 To 2
                ' Below Common a row is copied from the calf definition; after it, column 0 takes
                ' the next name, column 1 "N" and column 2 "0".
                Bull(I, J) = If(I < Common, calfRecDef(I, J), If(J = 0, Names(I - Common), If(J = 1, "N", "0")))
            Next
        Next
        Return Bull
    End Function

    ''' <summary>The controls of the record and the columns they show; a column the table lacks is passed over.</summary>
    Private Function Record_Controls() As Object(,)
        ' Each call builds the array anew. Show_Record, ButtonSave_Click and ButtonPrint_Click all
        ' walk it, so a column name here must match a name in Def exactly, or its control is
        ' neither shown, saved nor printed.
        Return New Object(,) {{TextBoxOfficialTag, "Official Tag"}, {TextBoxElectronicTag, "Electronic Tag"}, {TextBoxName, "Name"},
            {TextBoxComment, "Comment"}, {DateTimePickerDateOfBirth, "Date of Birth"}, {DateTimePickerDriedOff, "Dried Off"},
            {TextBoxGeneticSire, "Genetic Sire"}, {TextBoxGeneticSireTag, "Genetic Sire Tag"}, {TextBoxGeneticDam, "Genetic Dam"},
            {TextBoxGeneticDamTag, "Genetic Dam Tag"}, {TextBoxSurrogateDam, "Surrogate Dam"}, {TextBoxSurrogateDamTag, "Surrogate Dam Tag"},
            {DateTimePickerDateRegistered, "Date Registered"}, {DateTimePickerFirstPremium, "First Premium Date"},
            {TextBoxFirstPremiumValue, "First Premium Value"}, {DateTimePickerSecondPremium, "Second Premium Date"},
            {TextBoxSecondPremiumValue, "Second Premium Value"}, {DateTimePickerDateCastrated, "Date Castrated"},
            {TextBoxHerdBookNo, "Herd Book No"}, {TextBoxCurrentRecording, "Current Recording"}, {TextBoxPreviousRecording, "Previous Recording"},
            {TextBoxPeakYield, "Peak Yield"}, {TextBoxTotalYield, "Total Yield"}, {TextBox305DayYield, "305 Day Yield"},
            {TextBoxButterfat, "Butterfat"}, {TextBoxProtein, "Protein"}, {TextBoxLactose, "Lactose"}, {TextBoxCellCount, "Cell Count"},
            {TextBoxConditionScore, "Condition Score"}, {TextBoxPurchasePrice, "Purchase Price"},
            {TextBoxPurchaseInvoiceNumber, "Purchase Invoice Number"}, {TextBoxGestation, "Gestation"},
            {TextBoxCurrentStock, "Current Stock"}, {TextBoxStockPrice, "Stock Price"}, {TextBoxServices, "Total Services"},
            {TextBoxPositives, "Total Positives"}, {TextBoxNegatives, "Total Negatives"}, {TextBoxWastes, "Total Wastes"},
            {TextBoxMales, "Total Males"}, {TextBoxFemales, "Total Females"}, {TextBoxMaleTwins, "Total Male Twins"},
            {TextBoxFemaleTwins, "Total Female Twins"}, {TextBoxMixedTwins, "Total Other Twins"}, {TextBoxStillborns, "Total Stillborns"},
            {CheckBoxOmitBull, "Omit from Occurrences"}, {TextBoxSalePrice, "Sale Price"}, {TextBoxDeadWeight, "Dead Weight"},
            {TextBoxSalesInvoiceNumber, "Sales Invoice Number"}, {TextBoxGrade, "Grade"}, {TextBoxReplacedBy, "Replaced By"},
            {DateTimePickerDateReplaced, "Date Replaced"}, {CheckBoxSlaughterPremium, "Slaughter Premium Claimed"},
            {DateTimePickerSlaughterPremiumDate, "Slaughter Premium Date"}, {TextBoxSlaughterPremiumValue, "Slaughter Premium Value"}}
    End Function

    ''' <summary>The history grids, their binding sources and TableAdapters, and what a row of each is called, in step.</summary>
    Private Function Grids() As DataGridView()
        Return {ClassDataGridView1, ClassDataGridView2, ClassDataGridView3, ClassDataGridView4, ClassDataGridView5, ClassDataGridView6, ClassDataGridView7, ClassDataGridView8, ClassDataGridView9}
    End Function

    Private Function Sources() As BindingSource()
        Return {ReTaggingsBindingSource, PremiumsBindingSource, HealthBindingSource, GroupsBindingSource, MovementsBindingSource, ServicesBindingSource, PDsBindingSource, CalvingsBindingSource, WeighingsBindingSource}
    End Function

    Private Function Adapters() As TableAdapterBase()
        Return {ReTaggingsTableAdapter, PremiumsTableAdapter, HealthTableAdapter, GroupsTableAdapter, MovementsTableAdapter, ServicesTableAdapter, PDsTableAdapter, CalvingsTableAdapter, WeighingsTableAdapter}
    End Function

    ''' <summary>
    ''' Used in the delete confirmations, as "this Service" or "this PD Result".
    ''' </summary>
    Private ReadOnly Grid_Items As String() = {"ReTagging", "Premium", "Health Record", "Group Change", "Movement", "Service", "PD Result", "Calving", "Weighing"}

    ''' <summary>
    ''' Ends the edit of a history grid's current row. A row Mono's grid begins by itself, as its current cell comes to the
    ''' row for new records, has had no defaults (DefaultValuesNeeded) and is dropped instead.
    ''' </summary>
    Private Sub End_Edit(ByVal I As Integer)
        ' Read before the grid's edit is ended, while the binding source still points at the row
        ' being edited.
        Dim Current As DataRowView = TryCast(Sources()(I).Current, DataRowView)
        ' Commits the typed cell to the row first, so the test below sees the row's values.
        Grids()(I).EndEdit()
        If Current IsNot Nothing AndAlso Current.IsNew AndAlso IsDBNull(Current("Animal Number")) Then Sources()(I).CancelEdit() Else Sources()(I).EndEdit()
    End Sub

    ''' <summary>The grid of the tab shown, Nothing on a tab without one.</summary>
    Private Function Tab_Grid() As DataGridView
        ' Only a grid placed directly on the tab page counts. Of the two grids on the Movements
        ' tab, the visible one is returned.
        For Each Grid In Grids()
            If Grid.Parent Is TabControl1.SelectedTab AndAlso Grid.Visible Then Return Grid
        Next
        ' Nothing makes New, Delete, Next and Previous act on the animal list rather than on a
        ' grid.
        Return Nothing
    End Function

    ''' <summary>A column of the record shown, or for a new one its blank: text empty, numbers 0, dates 01/01/1980 (born today).</summary>
    Private Function Field_Value(ByVal Column As String) As Object
        ' Valid only while Show_Record has Animals open on the record.
        If Not New_Flag Then Return Animals.Fields(Column).Value
        ' Def's type column picks the blank. For a new animal, Official Tag gives "", Dried Off
        ' gives 01/01/1980, Date of Birth gives today, and a numeric column such as Peak Yield
        ' gives 0.
        Select Case Def(getStrpos(Column, Def), 1)
            Case "S" : Return ""
            Case "D" : Return If(Column = "Date of Birth", Today, CDate(No_Date))
        End Select
        Return 0
    End Function

    ''' <summary>Shows the animal numbered Animal_Number (a blank one when New_Flag) with its notifications and history.</summary>
    Private Sub Show_Record()
        Dim Map = Record_Controls()
        Dim I As Integer

        ' Read-only and forward-only. It stays open through every Field_Value call below and is
        ' closed once the radio buttons are set.
        If Not New_Flag Then Animals.Open(New_Command(cn, "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        For I = 0 To UBound(Map)
            If getStrpos(Map(I, 1), Def) >= 0 Then
                ' Each numeric box keeps its format in Tag.
                If TypeOf Map(I, 0) Is DateTimePicker Then
                    ' Map holds Objects, so Value, Checked, Tag and Text are reached by late
                    ' binding.
                    Map(I, 0).Value = Field_Value(Map(I, 1))
                ElseIf TypeOf Map(I, 0) Is CheckBox Then
                    ' Any nonzero value ticks the box; ButtonSave_Click writes 1 or 0 back.
                    Map(I, 0).Checked = (Field_Value(Map(I, 1)) <> 0)
                ElseIf Map(I, 0).Tag <> "" Then
                    ' For example, a Tag of "0.00" shows 12.5 as "12.50".
                    Map(I, 0).Text = Format(Field_Value(Map(I, 1)), Map(I, 0).Tag)
                Else
                    ' Trim takes off the padding that ButtonSave_Click adds with LSet.
                    Map(I, 0).Text = Trim(Field_Value(Map(I, 1)))
                End If
            End If
        Next
        ' The code lists carry the code from character 71; their change handlers keep it.
        List_Exact(ComboBoxBreed, Field_Value("Breed"), 71, 6)
        ' Colour and cull codes are matched on 6 characters, status and horn on 10.
        List_Exact(ComboBoxColour, Field_Value("Colour"), 71, 6)
        List_Exact(ComboBoxCullCode, Field_Value("Cull Code"), 71, 6)
        List_Exact(ComboBoxStatus, Field_Value("Status"), 71, 10)
        List_Exact(ComboBoxHorn, Field_Value("Horn"), 71, 10)
        ' Sex is shown only for calves, where Load enables the list.
        If ComboBoxSex.Enabled Then List_Exact(ComboBoxSex, Field_Value("Sex"), 71, 10)
        ' Capped at the last of the four entries: a stored 5 selects index 3.
        ComboBoxPremiumStatus.SelectedIndex = Math.Min(CInt(Field_Value("Premium Status")), 3)
        ' 1 and 2 pick their styles, and anything else the old style; ButtonSave_Click writes old
        ' style as 0.
        Select Case Field_Value("Passport Type")
            Case 1 : RadioButtonNewStylePassport.Checked = True
            Case 2 : RadioButtonCTSStylePassport.Checked = True
            Case Else : RadioButtonOldStylePassport.Checked = True
        End Select
        If Field_Value("Method Used") = 1 Then RadioButtonElectronically.Checked = True Else RadioButtonManually.Checked = True
        ' With a blank Sale Type neither button is ticked, and the save writes " " back.
        RadioButtonSold.Checked = (Trim(Field_Value("Sale Type")) = "S")
        RadioButtonCulled.Checked = (Trim(Field_Value("Sale Type")) = "C")
        If Not New_Flag Then Animals.Close()

        ' Read on their own recordset, after Animals is closed.
        Show_Notification(0, ComboBoxBESBirthStatus, DateTimePickerBESBirthDate, TextBoxBESBirthRefNo)
        Show_Notification(2, ComboBoxBESDisposalStatus, DateTimePickerBESDisposalDate, TextBoxBESDisposalRefNo)
        ' With no alert, Last_Alert gives "" to List_Exact.
        List_Exact(ComboBoxAlert, Last_Alert(), 71, 10)
        ' A row begun in a grid and not ended is dropped. While a grid is filled it has no row for new records: Mono's
        ' grid would begin one by itself as its rows are cleared.
        For I = 0 To 8
            Sources()(I).CancelEdit()
            Grids()(I).AllowUserToAddRows = False
            ' History_Table names the DataSetAnimals table each adapter fills here and writes in
            ' ButtonSave_Click.
            Adapters()(I).Fill(DataSetAnimals.Tables(Adapters()(I).History_Table), Animal_Number)
            Grids()(I).AllowUserToAddRows = True
        Next
        ' Unticked for each record shown, so a sale is undone only when the box is ticked for this
        ' animal.
        CheckBoxUndoSale.Checked = False
        ' Called directly: puts the ear number on every tab and has the grid of the tab shown read
        ' its rows again.
        TabControl1_SelectedIndexChanged(TabControl1, System.EventArgs.Empty)
        ' Cleared last, because setting the controls above raises the change handlers that set
        ' Save_Flag.
        Save_Flag = False
    End Sub

    ' The BES birth (Type 0) and disposal (Type 2) of an animal, as the ScotEID submissions record them.
    Private Const Notification_Query As String = "SELECT * FROM [Notifications] WHERE [Animal Number] = ? AND [Type] = ? AND [Sequence] = 1"

    Private Sub Show_Notification(ByVal Type As Short, ByVal Status As ComboBox, ByVal Submitted As DateTimePicker, ByVal Ref_No As TextBox)
        Notifications.Open(New_Command(cn, Notification_Query, Animal_Number, Type), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' No row gives index 0. Any stored status of 1 or more gives index 1: a status of 2 shows
        ' as 1.
        Status.SelectedIndex = If(Notifications.EOF, 0, Math.Min(CInt(Notifications.Fields("Status").Value), 1))
        Submitted.Value = If(Notifications.EOF, CDate(No_Date), Notifications.Fields("Date Submitted").Value)
        ' No row gives the text "0".
        Ref_No.Text = If(Notifications.EOF, 0, Notifications.Fields("Ref No").Value)
        Notifications.Close()
    End Sub

    Private Sub Save_Notification(ByVal Type As Short, ByVal Status As ComboBox, ByVal Submitted As DateTimePicker, ByVal Ref_No As TextBox)
        If Status.SelectedIndex = 1 Then
            ' Val takes the leading number of the text: "12a" is saved as 12.
            Update_Notifications(Animal_Number, Type, 1, Submitted.Value, CInt(Val(Ref_No.Text)))
        Else
            ' Resets the row to status 0; if the animal has no such row, the UPDATE changes
            ' nothing.
            New_Command(cn, "UPDATE [Notifications] SET [Status] = 0, [Date Submitted] = ?, [Ref No] = 0 WHERE [Animal Number] = ? AND [Type] = ? AND [Sequence] = 1", CDate(No_Date), Animal_Number, Type).Execute()
        End If
    End Sub

    ''' <summary>The code of the animal's latest alert (a Notification of Type 11 holds it in Status), "" when none.</summary>
    Private Function Last_Alert() As String
        ' Newest Sequence first, so the first row read is the latest alert.
        Notifications.Open(New_Command(cn, "SELECT * FROM [Notifications] WHERE [Animal Number] = ? AND [Type] = 11 ORDER BY [Sequence] DESC", Animal_Number), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' The alert code is stored as a number in Status; CStr turns it into text for List_Exact
        ' and for the comparison in ButtonSave_Click.
        Last_Alert = If(Notifications.EOF, "", CStr(Notifications.Fields("Status").Value))
        Notifications.Close()
    End Function

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim Map = Record_Controls()
        Dim I As Integer
        Dim Row As Integer
        ' The list's text holds the tag and number after the ear number, so only the first 10
        ' characters are the ear number.
        Dim Ear_Number As String = Trim(Microsoft.VisualBasic.Left(ComboBoxEarNumber.Text, 10))
        ' & "" turns no selection into "", so no alert is added.
        Dim Alert As String = Trim(Mid(ComboBoxAlert.SelectedItem & "", 71))

        If New_Flag Then
            If Ear_Number = "" Then
                MessageBox.Show("Please enter the Ear Number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ComboBoxEarNumber.Focus()
                Exit Sub
            End If
            ' The save stops here if AnimalCountOK refuses.
            If Not AnimalCountOK() Then Exit Sub
        End If
        ' Each grid's edit is ended before the tables are written: a row with values is kept, and
        ' a row with no defaults is dropped.
        For I = 0 To 8
            End_Edit(I)
        Next

        If New_Flag Then
            ' The record is made with every column blank, then written as any other.
            Animal_Number = Get_NextItemNumber(cn, "Animal", True)
            Dim Record As String() = emptyRecfromArr(Def)
            Record(getStrpos("Animal Number", Def)) = Animal_Number
            Record(getStrpos("Ear Number", Def)) = Ear_Number
            Record(getStrpos("Live Flag", Def)) = Live_Flag
            create_RecfromArr(Record, Table_Name, Def)
        End If

        ' Opened again with optimistic locking so that its fields can be set and written by
        ' Update; for a new animal this reads the row just inserted.
        Animals.Open(New_Command(cn, "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number), , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        For I = 0 To UBound(Map)
            Row = getStrpos(Map(I, 1), Def)
            If Row >= 0 Then
                If TypeOf Map(I, 0) Is DateTimePicker Then
                    ' .Date drops any time of day.
                    Animals.Fields(Map(I, 1)).Value = Map(I, 0).Value.Date
                ElseIf TypeOf Map(I, 0) Is CheckBox Then
                    Animals.Fields(Map(I, 1)).Value = If(Map(I, 0).Checked, 1, 0)
                ElseIf Def(Row, 1) = "S" Then
                    ' A text column is padded or cut to its width in Def: with width 20, "Daisy"
                    ' is saved followed by 15 spaces.
                    Animals.Fields(Map(I, 1)).Value = LSet(Map(I, 0).Text, CInt(Def(Row, 2)))
                Else
                    ' Val reads the leading number: "12.5kg" saves 12.5, and an empty box saves 0.
                    Animals.Fields(Map(I, 1)).Value = Val(Map(I, 0).Text)
                End If
            End If
        Next
        ' Colour_Code, Cull_Code and Animal_Status are read from variables the list change
        ' handlers set, not from the lists here.
        Animals.Fields("Breed").Value = Breed_Code
        Animals.Fields("Colour").Value = Colour_Code
        Animals.Fields("Cull Code").Value = Cull_Code
        Animals.Fields("Status").Value = Animal_Status
        ' Horn and Sex are read straight from the selected item's code at character 71; no
        ' selection gives 0.
        Animals.Fields("Horn").Value = Val(Mid(ComboBoxHorn.SelectedItem & "", 71))
        ' No selection (-1) saves 0.
        Animals.Fields("Premium Status").Value = Math.Max(ComboBoxPremiumStatus.SelectedIndex, 0)
        Animals.Fields("Passport Type").Value = If(RadioButtonCTSStylePassport.Checked, 2, If(RadioButtonNewStylePassport.Checked, 1, 0))
        Animals.Fields("Method Used").Value = If(RadioButtonElectronically.Checked, 1, 0)
        ' Neither Sold nor Culled ticked saves a blank Sale Type.
        Animals.Fields("Sale Type").Value = If(RadioButtonSold.Checked, "S", If(RadioButtonCulled.Checked, "C", " "))
        If ComboBoxSex.Enabled Then Animals.Fields("Sex").Value = Val(Mid(ComboBoxSex.SelectedItem & "", 71))
        If CheckBoxUndoSale.Checked Then
            Animals.Fields("Live Flag").Value = "L"
            ' The sale date is blanked along with the animal becoming live again.
            Animals.Fields("Date Sold").Value = CDate(No_Date)
        End If
        Animals.Update()
        Animals.Close()

        Save_Notification(0, ComboBoxBESBirthStatus, DateTimePickerBESBirthDate, TextBoxBESBirthRefNo)
        Save_Notification(2, ComboBoxBESDisposalStatus, DateTimePickerBESDisposalDate, TextBoxBESDisposalRefNo)
        ' A new alert row is added only when the code chosen differs from the latest one, so
        ' saving again adds no duplicate.
        If Alert <> "" AndAlso Alert <> Last_Alert() Then
            ' Like the other notifications, the row keeps its alert code in Status; the Comment is
            ' 30 spaces.
            New_Command(cn, "INSERT INTO [Notifications] ([Animal Number],[Type],[Sequence],[Status],[Date Submitted],[Ref No],[Comment]) VALUES (?,11,?,?,?,0,?)",
                                     Animal_Number, Get_NextSequence(cn, "Notifications", Animal_Number), Val(Alert), Today, Space(30)).Execute()
        End If

        For Each Adapter In Adapters()
            Dim Table As DataTable = DataSetAnimals.Tables(Adapter.History_Table)
            ' The rows of a new animal were begun before it had its number.
            For Each History As DataRow In Table.Rows
                ' Deleted rows are skipped, because a DataRow marked Deleted cannot have its
                ' values set.
                If New_Flag AndAlso History.RowState <> DataRowState.Deleted Then History("Animal Number") = Animal_Number
            Next
            ' Writes the table's added, changed and deleted rows.
            Adapter.Update(Table)
        Next

        Save_Flag = False
        ' Reloading puts a new animal in the list. After a sale is undone, the animal is L and is
        ' no longer in this list, so the first animal is shown.
        If New_Flag Or CheckBoxUndoSale.Checked Then Load_List(Animal_Number)
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        Dim Grid As DataGridView = Tab_Grid()
        If Grid IsNot Nothing Then
            ' On a tab with a grid, New starts a row in that grid instead of a new animal.
            Grid_New(Grid, 1)
        ElseIf Not Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs)) AndAlso AnimalCountOK() Then
            Clear_Record()
        End If
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim Grid As DataGridView = Tab_Grid()
        Dim Index As Integer = ComboBoxEarNumber.SelectedIndex

        If Grid IsNot Nothing Then
            ' Taken before Grid_Delete, while the current row is still the one the user asked to
            ' delete.
            Dim Item As DataRowView = If(Grid.CurrentRow Is Nothing, Nothing, TryCast(Grid.CurrentRow.DataBoundItem, DataRowView))
            If Grid_Delete(Grid, Grid_Items(Array.IndexOf(Grids(), Grid)), Me.Text) Then
                ' Mono's grid takes the row off the screen only: it goes from its table here, and the grid reads it again.
                If Item IsNot Nothing AndAlso (Item.Row.RowState And (DataRowState.Deleted Or DataRowState.Detached)) = 0 Then Item.Delete()
                TabControl1_SelectedIndexChanged(TabControl1, e)
                ' The deletion reaches the database only at the next save.
                Save_Flag = True
            End If
            Exit Sub
        End If
        If MessageBox.Show("Please confirm the deletion of this Animal ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' A new animal has nothing stored yet, and is not in the list.
        If Not New_Flag Then
            New_Command(cn, "DELETE FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number).Execute()
            For Each History In U
                New_Command(cn, "DELETE FROM [" & History & "] WHERE [Animal Number] = ?", Animal_Number).Execute()
            Next
            ComboBoxEarNumber.Items.RemoveAt(Index)
        End If
        Save_Flag = False
        ' With OldIndex at -1, the selection below loads the record even at the same index.
        OldIndex = -1
        If ComboBoxEarNumber.Items.Count = 0 Then
            Clear_Record()
        Else
            ' The index is kept in range: -1 for a new animal gives 0, and deleting the last of 5
            ' items (index 4) leaves 4 items and selects index 3.
            ComboBoxEarNumber.SelectedIndex = Math.Min(Math.Max(Index, 0), ComboBoxEarNumber.Items.Count - 1)
        End If
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        Dim Grid As DataGridView = Tab_Grid()
        If Grid Is Nothing Then
            List_Next(ComboBoxEarNumber)
            ' Shows the item's text from its start, where the ear number is.
            ComboBoxEarNumber.Select(0, 0)
        Else
            Grid_Next(Grid)
        End If
    End Sub

    Private Sub ButtonPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevious.Click
        Dim Grid As DataGridView = Tab_Grid()
        If Grid Is Nothing Then
            List_Previous(ComboBoxEarNumber)
            ComboBoxEarNumber.Select(0, 0)
        Else
            Grid_Previous(Grid)
        End If
    End Sub

    Private Sub ButtonFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFind.Click
        ' An empty result means the user found nothing or gave up.
        Dim Ear_Number As String = Find_Item(Table_Name, "")
        If Ear_Number = "" Then Exit Sub
        For I = 0 To ComboBoxEarNumber.Items.Count - 1
            ' Matched on the trimmed first 10 characters of each item, where the ear number is.
            If Trim(Microsoft.VisualBasic.Left(ComboBoxEarNumber.Items(I), 10)) = Ear_Number Then
                ComboBoxEarNumber.SelectedIndex = I
                Exit Sub
            End If
        Next
        MessageBox.Show("'" & Ear_Number & "' was not found on the list.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Prints the record's fields, then each history that has rows, as its grid shows them.</summary>
    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim FileNumber As Short = FreeFile()
        ' The listing is written to this file, then handed to Print_File.
        Dim File_Name As String = TEMP_PATH & "Animal.txt"
        Dim Map = Record_Controls()
        Dim Line As String

        FileOpen(FileNumber, File_Name, OpenMode.Output)
        ' Labels are padded to 26 characters so the values line up in one column.
        PrintLine(FileNumber, LSet("Ear Number:", 26) & Microsoft.VisualBasic.Left(ComboBoxEarNumber.Text, 10))
        For Each Box In {ComboBoxBreed, ComboBoxColour, ComboBoxStatus, ComboBoxCullCode}
            ' Mid from character 9 drops "ComboBox": ComboBoxCullCode prints as "CullCode:". Left
            ' 70 leaves out the code at character 71.
            PrintLine(FileNumber, LSet(Mid(Box.Name, 9) & ":", 26) & Trim(Microsoft.VisualBasic.Left(Box.Text, 70)))
        Next
        For I = 0 To UBound(Map)
            If getStrpos(Map(I, 1), Def) >= 0 Then
                If TypeOf Map(I, 0) Is DateTimePicker Then
                    Line = Format(Map(I, 0).Value, "dd/MM/yyyy")
                ElseIf TypeOf Map(I, 0) Is CheckBox Then
                    Line = If(Map(I, 0).Checked, "Yes", "No")
                Else
                    Line = Map(I, 0).Text
                End If
                PrintLine(FileNumber, LSet(Map(I, 1) & ":", 26) & Line)
            End If
        Next
        For Each Grid In Grids()
            ' The table is found by the grid's index in Grids.
            Dim Table As DataTable = DataSetAnimals.Tables(Adapters()(Array.IndexOf(Grids(), Grid)).History_Table)
            If Table.Rows.Count > 0 Then
                PrintLine(FileNumber, "")
                PrintLine(FileNumber, Table.TableName & ":")
                Line = ""
                For Each Column As DataGridViewColumn In Grid.Columns
                    ' Column widths in pixels become characters at 7 per character: a 140-pixel
                    ' column is 20 characters wide.
                    If Column.Visible Then Line &= LSet(Column.HeaderText, Column.Width \ 7)
                Next
                PrintLine(FileNumber, Line)
                For Each History As DataRow In Table.Rows
                    Line = ""
                    For Each Column As DataGridViewColumn In Grid.Columns
                        Dim Value As Object = History(Column.DataPropertyName)
                        ' Only visible columns are printed, with dates as dd/MM/yyyy and other
                        ' values trimmed to the column's width.
                        If Column.Visible Then Line &= LSet(Trim(If(TypeOf Value Is Date, Format(Value, "dd/MM/yyyy"), Value & "")), Column.Width \ 7)
                    Next
                    PrintLine(FileNumber, Line)
                Next
            End If
        Next
        FileClose(FileNumber)

        ' The heading pads the animal part to 34 characters before the date.
        Call Print_File(Me.Text, File_Name, LSet("Animal: " & Trim(Microsoft.VisualBasic.Left(ComboBoxEarNumber.Text, 10)), 34) & "Date: " & Format(Today, "dd/MM/yyyy"), 1)
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        ' Characters 8 and 9 of the tab's name give the help number: TabPage5 gives 1005, and
        ' TabPage10 gives 1010.
        Call Show_Help(Me, CStr(1000 + Val(Mid(TabControl1.SelectedTab.Name, 8, 2))))
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>Add: opens the code's window in add mode and selects the code added.</summary>
    Private Sub ButtonAddCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddBreed.Click, ButtonAddColour.Click, ButtonAddCullCode.Click, ButtonAddAlert.Click
        ' The button is told apart by reference, since one handler serves all four Add buttons.
        If sender Is ButtonAddBreed Then
            frmCodeTable.Add_Code(frmBreedCodes, ComboBoxBreed)
        ElseIf sender Is ButtonAddColour Then
            frmCodeTable.Add_Code(frmColourCodes, ComboBoxColour)
        ElseIf sender Is ButtonAddCullCode Then
            frmCodeTable.Add_Code(frmCullCodes, ComboBoxCullCode)
        Else
            frmCodeTable.Add_Code(frmAlertCodes, ComboBoxAlert)
        End If
    End Sub

End Class
