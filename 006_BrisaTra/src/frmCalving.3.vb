''' <summary>
''' The calving screen's own routines that frmCalving.2.vb calls: checks before a save, the
''' defaults read once, the writing of a calving (Calvings row, calf records, dam and sire) and
''' the list, grid and totals kept between dams. Calf grid columns: 0 Ear Number, 1 Sex Code,
''' 2 Sex, 3 Colour Code, 4 Colour, 5 Official Tag, 6 Vigour Code, 7 Vigour, 8 Size Code, 9 Size,
''' 10 Stillborn, 11 Aborted, 12 Electronic Tag, 13 Name, 14 Weight, 15 Anilog Sequence.
''' </summary>
Partial Public Class frmCalving
    Inherits System.Windows.Forms.Form

    Private Function IsValid_Input() As Boolean

        Dim I As Short
        Dim Live_Calves As Boolean = False

        IsValid_Input = True

        If ListBoxAnimals.SelectedIndex = -1 Then
            MessageBox.Show("Please select the Dam from the list.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ListBoxAnimals.Focus()
            Return False
        End If

        If DateTimePickerDate.Value.Date > Today Then
            MessageBox.Show("Please enter a calving date that is not in the future.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerDate.Focus()
            Return False
        End If

        If ClassDataGridView1.Rows.Count = 0 Then
            MessageBox.Show("Please enter the number of calves.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            NumericBoxTotalAnimals.Focus()
            Return False
        End If

        ' A live calf becomes an animal record, so it needs an ear number and a sex.
        For I = 0 To ClassDataGridView1.Rows.Count - 1
            If Not Is_Dead(I) Then
                Live_Calves = True
                If Trim(ClassDataGridView1.Rows(I).Cells(0).Value & "") = "" Then
                    MessageBox.Show("Please enter the Ear Number of calf " & I + 1 & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClassDataGridView1.CurrentCell = ClassDataGridView1.Rows(I).Cells(0)
                    Return False
                End If
                If Val(ClassDataGridView1.Rows(I).Cells(1).Value & "") < 1 Or Val(ClassDataGridView1.Rows(I).Cells(1).Value & "") > 3 Then
                    MessageBox.Show("Please enter the Sex of calf " & I + 1 & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClassDataGridView1.CurrentCell = ClassDataGridView1.Rows(I).Cells(2)
                    Return False
                End If
            End If
        Next I

        ' The herd's licence limits its live animals; live calves add to them.
        If Live_Calves Then IsValid_Input = AnimalCountOK()

    End Function

    ''' <summary>
    ''' Checks the calving date against the dam on the current Animals row: after her birth, after
    ''' her last calving and her last service. A date well before the service date plus the
    ''' gestation (more than 30 days early) is asked about.
    ''' </summary>
    Private Function IsValid_CalvingDate() As Boolean

        Dim Calving_Date As Date = DateTimePickerDate.Value.Date
        Dim Last_Date As Date = CDate(Animals.Fields("Date of Birth").Value)
        Dim Due_Date As Date

        If Table_Name = "Cow Records" Then
            If CDate(Animals.Fields("Last Calved").Value) > Last_Date Then Last_Date = CDate(Animals.Fields("Last Calved").Value)
        End If
        If Animals.Fields("Times Served").Value > 0 Then
            If CDate(Animals.Fields("Last Served").Value) > Last_Date Then Last_Date = CDate(Animals.Fields("Last Served").Value)
        End If

        If Calving_Date <= Last_Date Then
            MessageBox.Show("Please enter a calving date after " & Format(Last_Date, "dd/MM/yyyy") & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerDate.Focus()
            Return False
        End If

        If Animals.Fields("Times Served").Value > 0 Then
            Due_Date = DateAdd(DateInterval.Day, Default_Gestation, CDate(Animals.Fields("Last Served").Value))
            If DateDiff(DateInterval.Day, Calving_Date, Due_Date) > 30 Then
                If MessageBox.Show("This calving is " & DateDiff(DateInterval.Day, Calving_Date, Due_Date) & " days before the date due (" & Format(Due_Date, "dd/MM/yyyy") & "). Do you wish to continue ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    DateTimePickerDate.Focus()
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' The gestation of the chosen bull ([Bull Records] Gestation), or 283 days without one.
    ''' </summary>
    Private Sub Initialise_Gestation()

        Default_Gestation = 283
        If ComboBoxBull.SelectedIndex > 0 Then Bull_Used = Val(Mid(ComboBoxBull.SelectedItem.ToString, 71)) Else Bull_Used = 0

        If Bull_Used > 0 Then
            Bulls.Open(New_Command(cn, "SELECT [Gestation] FROM [Bull Records] WHERE [Animal Number] = ?", Bull_Used), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not Bulls.EOF Then
                If Bulls.Fields("Gestation").Value > 0 Then Default_Gestation = Bulls.Fields("Gestation").Value
            End If
            Bulls.Close()
        End If

    End Sub

    ''' <summary>
    ''' Where the calves go and their default sex, from the business's Recording Parameters
    ''' (Group for Calvings, Calf Location, Calf Sex). A blank group or location is filled from the
    ''' dam when the first calving is saved.
    ''' </summary>
    Private Sub Initialise_Groups()

        Groups.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Groups.EOF Then
            Default_Group = LSet(Groups.Fields("Group for Calvings").Value & "", 6)
            Default_Location = LSet(Groups.Fields("Calf Location").Value & "", 6)
            Default_Sex = Groups.Fields("Calf Sex").Value
        End If
        Groups.Close()

    End Sub

    ''' <summary>
    ''' Writes the calving of the dam on the current Animals row: the Calvings row, a calf record
    ''' for each live calf (when the business keeps calf records), the dam's new lactation (a
    ''' heifer moves to the cow records) and the sire's counters.
    ''' </summary>
    Private Sub Update_Records()

        Dim I As Short
        Dim Calving_Date As Date = DateTimePickerDate.Value.Date
        Dim Dam_Ear As String = Animals.Fields("Ear Number").Value & ""
        Dim Dam_Tag As String = Animals.Fields("Official Tag").Value & ""
        Dim Bull_Item As String = ""
        Dim Values As New Dictionary(Of String, Object)
        Dim Calf As Dictionary(Of String, Object)
        Dim Lactation As Short = 1

        ' The rows are written with the reader import's column lists (basTPOImpExp calvingRecDef
        ' and calfRecDef, the latter built by prepareDefinitions).
        Call prepareDefinitions()
        Animal_Number = Animals.Fields("Animal Number").Value
        Calf_Breed = Animals.Fields("Breed").Value & ""
        If ComboBoxBull.SelectedIndex > 0 Then
            Bull_Item = ComboBoxBull.SelectedItem.ToString
            Bull_Used = Val(Mid(Bull_Item, 71))
        Else
            Bull_Used = 0
        End If
        If ComboBoxCalvingScore.SelectedIndex > 0 Then Calving_Code = Mid(ComboBoxCalvingScore.SelectedItem.ToString, 71, 6) Else Calving_Code = ""

        '=== Calvings row ===
        Values("Animal Number") = Animal_Number
        Values("Date") = Calving_Date
        Values("Sequence") = Get_NextSequence(cn, "Calvings", Animal_Number)
        Values("No of Calves") = ClassDataGridView1.Rows.Count
        Values("Score Code") = Calving_Code
        Values("Bull Used") = Bull_Used
        If ComboBoxCowDocility.SelectedIndex > 0 Then Values("Cow Docility") = Val(Mid(ComboBoxCowDocility.SelectedItem.ToString, 71))
        Values("Caesarean") = If(CheckBoxCeasarean.Checked, 1, 0)
        Values("Malpresentation") = If(CheckBoxMalpresentation.Checked, 1, 0)
        For I = 0 To Math.Min(2, ClassDataGridView1.Rows.Count - 1)
            With ClassDataGridView1.Rows(I)
                Values("Calf " & I + 1 & " ID") = .Cells(0).Value & ""
                Values("Calf " & I + 1 & " Tag") = .Cells(5).Value & ""
                Values("Calf " & I + 1 & " Sex") = Val(.Cells(1).Value & "")
                Values("Calf " & I + 1 & " Colour") = .Cells(3).Value & ""
                Values("Calf " & I + 1 & " Vigour") = Val(.Cells(6).Value & "")
                Values("Calf " & I + 1 & " Size") = Val(.Cells(8).Value & "")
                ' 1 born alive, 5 stillborn, 6 aborted (the codes the reader import writes).
                Values("Calf " & I + 1 & " Status") = If(Is_Checked(I, 11), 6, If(Is_Checked(I, 10), 5, 1))
            End With
        Next I
        Insert_Record(cn, "Calvings", calvingRecDef, Values)

        '=== Calf records ===
        If Params.Fields("Maintain Calf Records").Value <> 0 Then
            For I = 0 To ClassDataGridView1.Rows.Count - 1
                If Not Is_Dead(I) Then
                    Calf = New Dictionary(Of String, Object)
                    With ClassDataGridView1.Rows(I)
                        Calf("Ear Number") = .Cells(0).Value & ""
                        Calf("Live Flag") = "L"
                        Calf("Date of Birth") = Calving_Date
                        Calf("Genetic Sire") = Microsoft.VisualBasic.Left(Bull_Item, 10)
                        Calf("Genetic Sire Tag") = Mid(Bull_Item & Space(31), 12, 20)
                        ' With an embryo calf the donor is the genetic dam and the cow that
                        ' calved is the surrogate.
                        If CheckBoxDonorCow.Checked And Trim(TextBoxDonorCow.Text) <> "" Then
                            Calf("Genetic Dam") = TextBoxDonorCow.Text
                            Calf("Surrogate Dam") = Dam_Ear
                            Calf("Surrogate Dam Tag") = Dam_Tag
                        Else
                            Calf("Genetic Dam") = Dam_Ear
                            Calf("Genetic Dam Tag") = Dam_Tag
                        End If
                        Calf("Breed") = Calf_Breed
                        Calf("Colour") = .Cells(3).Value & ""
                        Calf("Animal Number") = Get_NextItemNumber(cn, "Animal", True)
                        Calf("Official Tag") = .Cells(5).Value & ""
                        Calf("Electronic Tag") = .Cells(12).Value & ""
                        Calf("Name") = .Cells(13).Value & ""
                        Calf("Current Location") = Default_Location
                        Calf("Date Moved") = Calving_Date
                        Calf("Current Group") = Default_Group
                        Calf("Date Grouped") = Calving_Date
                        Calf("Sex") = Val(.Cells(1).Value & "")
                    End With
                    Insert_Record(cn, "Calf Records", calfRecDef, Calf)
                End If
            Next I
        End If

        '=== Dam: a heifer becomes a cow, then her new lactation starts ===
        If Table_Name = "Cow Records" Then
            Lactation = Animals.Fields("Lactation Number").Value + 1
        Else
            Execute_Command("INSERT INTO [Cow Records] (" & Shared_Columns() & ") SELECT " & Shared_Columns() & " FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number)
            Execute_Command("DELETE FROM [" & Table_Name & "] WHERE [Animal Number] = ?", Animal_Number)
        End If
        ' As the reader import does: every field from Status on is cleared except First Calved,
        ' Condition Score and Claimed; then the lactation and the calving dates are set.
        Dim S As String = "UPDATE [Cow Records] SET [Status] = 0,[Sub Status] = 0,[Dried Off] = ?"
        S &= ",[Lactation Number] = ?,[Lactation Week] = 0,[Last Calved] = ?"
        S &= ",[First Calved] = " & If(Lactation = 1, "?", "[First Calved]")
        If Table_Name <> "Cow Records" Then S &= ",[Condition Score] = 0"
        For Each F As String In {"Current Recording", "Previous Recording", "Current Concentrates", "Previous Concentrates", "Milk Input", "Peak Yield", "Total Yield", "305 Day Yield", "Butterfat", "Protein", "Lactose", "Cell Count", "Current MOPF", "Previous MOPF", "4 Weeks MOPF", "Current Kg / Litre", "Previous Kg / Litre", "Weeks < Par", "Times Served", "Bull Used"}
            S &= ",[" & F & "] = 0"
        Next
        S &= ",[First Oestrus] = ?,[Last Oestrus] = ?,[First Served] = ?,[Last Served] = ?,[Calving Due] = ?,[Inseminator Used] = ?"
        S &= " WHERE [Animal Number] = ?"
        If Lactation = 1 Then
            Execute_Command(S, CDate(NoDate), Lactation, Calving_Date, Calving_Date, CDate(NoDate), CDate(NoDate), CDate(NoDate), CDate(NoDate), CDate(NoDate), Space(6), Animal_Number)
        Else
            Execute_Command(S, CDate(NoDate), Lactation, Calving_Date, CDate(NoDate), CDate(NoDate), CDate(NoDate), CDate(NoDate), CDate(NoDate), Space(6), Animal_Number)
        End If

        '=== Sire: totals, and current totals for a calving in this service year ===
        If Bull_Used > 0 Then
            Call Update_Totals()
            For Each Prefix As String In {"Total ", "Current "}
                If Prefix = "Total " Or Calving_Date >= ServiceYearStart Then
                    S = "UPDATE [Bull Records] SET [" & Prefix & "Positives] = [" & Prefix & "Positives] + 1"
                    S &= ",[" & Prefix & "Males] = [" & Prefix & "Males] + ?,[" & Prefix & "Females] = [" & Prefix & "Females] + ?"
                    S &= ",[" & Prefix & "Male Twins] = [" & Prefix & "Male Twins] + ?,[" & Prefix & "Female Twins] = [" & Prefix & "Female Twins] + ?"
                    S &= ",[" & Prefix & "Other Twins] = [" & Prefix & "Other Twins] + ?,[" & Prefix & "Stillborns] = [" & Prefix & "Stillborns] + ?"
                    S &= " WHERE [Animal Number] = ?"
                    ' Calves counted in a twin pair are not counted again as single males or females.
                    Execute_Command(S, Totals(1) + Totals(3) - 2 * Totals(4) - Totals(6), Totals(2) - 2 * Totals(5) - Totals(6), Totals(4), Totals(5), Totals(6), Totals(7), Bull_Used)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes the reader-history entry shown at list position I (Type 'L', its date at
    ''' characters 53 to 60 and its sequence from character 221 of the list text).
    ''' </summary>
    Private Sub Update_AnilogHistory(ByVal I As Short)

        Dim Item As String = ListBoxAnimals.Items(I).ToString
        Dim History_Date As Date = Date.ParseExact(Mid(Item, 53, 8), "dd/MM/yy", Globalization.CultureInfo.InvariantCulture)

        Execute_Command("DELETE FROM [Anilog History] WHERE [Type] = 'L' AND [Date] >= ? AND [Date] < ? AND [Sequence] = ?", History_Date, History_Date.AddDays(1), Val(Mid(Item, 221)))

    End Sub

    ''' <summary>
    ''' Gets the form ready for the next dam: the reader list is read again (removed entries
    ''' drop out), no dam is selected and the calving entries are cleared.
    ''' </summary>
    Private Sub Reset_List()

        If From_Reader Then Call ButtonRefresh_Click(ButtonRefresh, New System.EventArgs())
        ListBoxAnimals.SelectedIndex = -1
        Animal_Number = 0
        ClassDataGridView1.Rows.Clear()
        NumericBoxTotalAnimals.Value = 0
        If ComboBoxCalvingScore.Items.Count > 0 Then ComboBoxCalvingScore.SelectedIndex = 0
        CheckBoxCeasarean.Checked = False
        CheckBoxMalpresentation.Checked = False
        CheckBoxDonorCow.Checked = False

    End Sub

    Private Sub Init_Totals()

        Dim I As Short

        For I = 0 To 10
            Totals(I) = 0
        Next I
        TextBoxTotalMales.Text = "0"
        TextBoxTotalFemales.Text = "0"
        TextBoxTotalBulls.Text = "0"
        TextBoxTotalStillborns.Text = "0"

    End Sub

    ''' <summary>
    ''' Counts the calves in the grid into Totals (1 Males, 2 Females, 3 Bulls, 4 Male Twins,
    ''' 5 Female Twins, 6 Other Twins, 7 Stillborns) and shows the counts. Pairs are counted
    ''' as the reader import counts them: two of one sex make a twin of that sex, a male and a
    ''' female an other twin.
    ''' </summary>
    Private Sub Update_Totals()

        Dim I As Short
        Dim Males As Short

        Call Init_Totals()
        For I = 0 To ClassDataGridView1.Rows.Count - 1
            Select Case Val(ClassDataGridView1.Rows(I).Cells(1).Value & "")
                Case 1 To 3
                    Totals(Val(ClassDataGridView1.Rows(I).Cells(1).Value & "")) += 1
            End Select
            If Is_Checked(I, 10) Then Totals(7) += 1
        Next I

        TextBoxTotalMales.Text = CStr(Totals(1))
        TextBoxTotalFemales.Text = CStr(Totals(2))
        TextBoxTotalBulls.Text = CStr(Totals(3))
        TextBoxTotalStillborns.Text = CStr(Totals(7))

        ' Males and bulls both count as male calves for the twin pairs.
        Males = Totals(1) + Totals(3)
        If Males > 1 Then Totals(4) = 1
        If Totals(2) > 1 Then Totals(5) = 1
        If Males - 2 * Totals(4) + Totals(2) - 2 * Totals(5) >= 2 Then Totals(6) = 1

    End Sub

    ''' <summary>
    ''' Takes the dam chosen on the list and starts her calving with one calf of the default sex.
    ''' </summary>
    Private Sub ListBoxAnimals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxAnimals.Click

        If ListBoxAnimals.SelectedIndex = -1 Then Exit Sub

        Animal_Number = Val(Mid(ListBoxAnimals.SelectedItem.ToString, 211, 10))

        ClassDataGridView1.Rows.Clear()
        NumericBoxTotalAnimals.Value = 1
        Call Set_CalfRows()
        Save_Flag = True

    End Sub

    ''' <summary>
    ''' Gives the grid one row for each calf in the number of calves: new rows get the defaults,
    ''' rows past the number go.
    ''' </summary>
    Private Sub Set_CalfRows()

        Do While ClassDataGridView1.Rows.Count < NumericBoxTotalAnimals.Value
            Call Set_CalfDefaults(ClassDataGridView1.Rows(ClassDataGridView1.Rows.Add()))
        Loop
        Do While ClassDataGridView1.Rows.Count > NumericBoxTotalAnimals.Value
            ClassDataGridView1.Rows.RemoveAt(ClassDataGridView1.Rows.Count - 1)
        Loop
        Call Update_Totals()

    End Sub

    ''' <summary>
    ''' A calf of the default sex (a reader entry also passes its sequence to the calf row).
    ''' </summary>
    Private Sub Set_CalfDefaults(ByVal Row As DataGridViewRow)
        Dim Item As String = ListBoxAnimals.SelectedItem & ""
        Row.SetValues(Space(10), Default_Sex, If(Default_Sex >= 0 And Default_Sex <= 3, Sex(Default_Sex), ""), Space(6), "", Space(20), 0, "", 0, "", False, False, Space(20), Space(30), "", If(From_Reader, Val(Mid(Item, 221)), 0))
    End Sub

    '=== Helpers of the routines above ===

    Private Function Is_Checked(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Dim Value As Object = ClassDataGridView1.Rows(Row).Cells(Col).Value
        Return Not (Value Is Nothing OrElse IsDBNull(Value)) AndAlso CBool(Value)
    End Function

    ''' <summary>
    ''' A stillborn or aborted calf gets no animal record.
    ''' </summary>
    Private Function Is_Dead(ByVal Row As Integer) As Boolean
        Return Is_Checked(Row, 10) Or Is_Checked(Row, 11)
    End Function

    Private Sub Execute_Command(ByVal SQL As String, ByVal ParamArray Values() As Object)
        New_Command(cn, SQL, Values).Execute()
    End Sub

    ''' <summary>
    ''' The columns a heifer's record shares with a cow record (everything but Sex and Date
    ''' Castrated).
    ''' </summary>
    Private Function Shared_Columns() As String
        Dim I As Short
        Dim Names As String = ""
        For I = 0 To UBound(calfRecDef)
            If calfRecDef(I, 0) <> "Sex" And calfRecDef(I, 0) <> "Date Castrated" Then
                If Names <> "" Then Names &= ","
                Names &= "[" & calfRecDef(I, 0) & "]"
            End If
        Next I
        Return Names
    End Function

End Class
