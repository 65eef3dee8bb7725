Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' The purchases screen's grid of animals and its routines: the code look-ups of the cells, the
''' animals brought in from a file or the reader history, the checks before a save and the save
''' itself (each animal's record, its movement From -> To, a weighing, the purchase invoice). Grid
''' columns: 0 Ear Number, 1 Born, 2 Sex Code, 3 Sex, 4 Breed, 5 Colour Code, 6 Colour, 7 Animal
''' Number, 8 Official Tag, 9 Electronic Tag, 10 Is a Calf, 11 Calvings, 12 Genetic Dam, 13 Genetic
''' Dam Tag, 14 Name, 15 Comment, 16 Anilog Sequence (set on a row from the reader history).
''' </summary>
Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ' The date the program stores for "no date".
    Private Const NoDate As String = "01/01/1980"

    '=== Grid ===

    Private Sub ClassDataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ClassDataGridView1.CellBeginEdit
        If Not ClassDataGridView1.Rows(e.RowIndex).IsNewRow Then
            Select Case e.ColumnIndex
                ' These are the columns padded in CellEndEdit.
                Case 0, 8, 9, 12, 13, 14
                    ClassDataGridView1.CurrentCell.Value = Trim(ClassDataGridView1.CurrentCell.Value & "")
            End Select
        End If
    End Sub

    Private Sub ClassDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView1.CellEndEdit
        If Not ClassDataGridView1.Rows(e.RowIndex).IsNewRow Then
            Select Case e.ColumnIndex
                Case 0, 12
                    Grid_SetValue(ClassDataGridView1, 10)
                Case 3, 4, 6
                    ' Mono stores the typed text after CellValidated: the looked-up text is shown again.
                    If Selected_Code <> "" Then ClassDataGridView1.CurrentCell.Value = Selected_Code
                Case 8, 9, 13
                    Grid_SetValue(ClassDataGridView1, 20)
                Case 14
                    Grid_SetValue(ClassDataGridView1, 30)
            End Select
        End If
        Selected_Code = ""
        Call Update_Totals()
    End Sub

    Private Sub ClassDataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ClassDataGridView1.CellValidating
        Dim Value As String = e.FormattedValue.ToString
        Dim Row As DataGridViewRow = ClassDataGridView1.Rows(e.RowIndex)

        ' Selected_Code carries the looked-up text to CellValidated; only a changed cell is looked up
        ' (Mono never marks the current cell dirty).
        Selected_Code = ""
        If Row.IsNewRow OrElse Value = Row.Cells(e.ColumnIndex).FormattedValue.ToString Then Exit Sub
        Select Case e.ColumnIndex
            Case 1 'Born
                e.Cancel = Not IsDate(Value)
            Case 3 'Sex, its code beside it
                e.Cancel = (Sex_Code(Trim(Value)) = 0)
                If Not e.Cancel Then
                    Row.Cells(2).Value = Sex_Code(Trim(Value))
                    Selected_Code = Sex(Row.Cells(2).Value)
                End If
            Case 4 'Breed, its code
                e.Cancel = Not Look_Up("Breed Codes", "Code", Value, 6)
                If Not e.Cancel Then Selected_Code = Trim(Codes.Fields("Code").Value)
                Codes.Close()
            Case 6 'Colour: its description, the code beside it
                e.Cancel = Not Look_Up("Colour Codes", "Desc", Value, 20)
                If Not e.Cancel Then
                    Row.Cells(5).Value = Codes.Fields("Code").Value
                    Selected_Code = Codes.Fields("Desc").Value
                End If
                Codes.Close()
            Case 11 'Calvings
                e.Cancel = Not IsNumeric(Value)
        End Select
        If Not e.Cancel Then Save_Flag = True
    End Sub

    Private Sub ClassDataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClassDataGridView1.CellValidated
        If Selected_Code <> "" Then
            Select Case e.ColumnIndex
                Case 3, 4, 6
                    ClassDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Selected_Code
            End Select
        End If
        Call Update_Totals()
    End Sub

    Private Sub ClassDataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassDataGridView1.CurrentCellDirtyStateChanged
        ' "Is a Calf" counts as soon as it is ticked.
        If ClassDataGridView1.CurrentCell.ColumnIndex = 10 And ClassDataGridView1.IsCurrentCellDirty Then
            ClassDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Save_Flag = True
            Call Update_Totals()
        End If
    End Sub

    Private Sub ClassDataGridView1_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles ClassDataGridView1.DefaultValuesNeeded
        Call Set_Defaults(e.Row)
    End Sub

    Private Sub Set_Defaults(ByVal Row As DataGridViewRow)
        Dim Values() As Object = New_Row()
        Dim Col As Short

        For Col = 0 To UBound(Values)
            If Row.Cells(Col).Value Is Nothing Then Row.Cells(Col).Value = Values(Col)
        Next Col
    End Sub

    Private Sub ClassDataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ClassDataGridView1.UserDeletingRow
        If e.Row.IsNewRow Then Exit Sub
        e.Cancel = MessageBox.Show("Please confirm the deletion of this Animal ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No
        If e.Cancel = False Then Save_Flag = True
    End Sub

    ''' <summary>
    ''' A new animal's cells: for the menu's table a female (cows), a calf, or a bull; dates "no
    ''' date"; text blank.
    ''' </summary>
    Private Function New_Row() As Object()
        Dim Default_Sex As Short = 0
        If Table_Name = T(0) Then Default_Sex = 2
        If Table_Name = T(2) Then Default_Sex = 3
        Return New Object() {Space(10), CDate(NoDate), Default_Sex, Sex(Default_Sex), "", Space(6), "", 0, Space(20), Space(20), Table_Name = T(1), 0, Space(10), Space(20), Space(30), "", ""}
    End Function

    ''' <summary>
    ''' Opens Codes on the row of TableX whose Column is Value (text padded to Width); without one
    ''' the user picks a code from the list and that code's row is opened. True when a row is found;
    ''' Codes is left open either way.
    ''' </summary>
    Private Function Look_Up(ByVal TableX As String, ByVal Column As String, ByVal Value As String, ByVal Width As Short) As Boolean
        Codes.Open(New_Command(cn, "SELECT * FROM [" & TableX & "] WHERE [" & Column & "] = ?", LSet(Trim(Value), Width)), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Codes.EOF Then
            Codes.Close()
            Codes.Open(New_Command(cn, "SELECT * FROM [" & TableX & "] WHERE [Code] = ?", LSet(Get_StringCodeList(TableX, Value, 6), 6)), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        Return Not Codes.EOF
    End Function

    ''' <summary>A sex as a number (1 to 3) or a name's start ("F", "Bull"); 0 when neither.</summary>
    Private Function Sex_Code(ByVal Value As String) As Short
        Dim I As Short

        If IsNumeric(Value) Then Return If(Val(Value) >= 1 And Val(Value) <= 3, CShort(Val(Value)), 0)
        For I = 1 To 3
            If Value <> "" AndAlso Sex(I).StartsWith(Value, StringComparison.OrdinalIgnoreCase) Then Return I
        Next I
        Return 0
    End Function

    Private Function Cell(ByVal Row As DataGridViewRow, ByVal Col As Short) As String
        Return Trim(Row.Cells(Col).Value & "")
    End Function

    Private Function Is_Calf(ByVal Row As DataGridViewRow) As Boolean
        Dim Value As Object = Row.Cells(10).Value
        Return Not (Value Is Nothing OrElse IsDBNull(Value)) AndAlso CBool(Value)
    End Function

    ''' <summary>Counts the animals in the grid: the cows (females that are not calves), the calves, all.</summary>
    Private Sub Update_Totals()
        Dim Cows As Short = 0
        Dim Calves As Short = 0
        Dim Total As Short = 0

        For Each Row As DataGridViewRow In ClassDataGridView1.Rows
            If Not Row.IsNewRow Then
                Total += 1
                If Is_Calf(Row) Then
                    Calves += 1
                ElseIf Val(Row.Cells(2).Value & "") = 2 Then
                    Cows += 1
                End If
            End If
        Next
        TextBoxTotalCows.Text = CStr(Cows)
        TextBoxTotalCalves.Text = CStr(Calves)
        TextBoxTotalAnimals.Text = CStr(Total)
    End Sub

    '=== Animals brought in ===

    ''' <summary>
    ''' Adds the animals of a file (comma- or tab-separated, headings on its first line) to the grid.
    ''' Each column holds the field of H() its heading names, through ImportColumns.
    ''' </summary>
    Private Sub Import_File()
        Dim Fields() As String
        Dim Values() As Object
        Dim I As Short

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Import Files (*.csv;*.txt)|*.csv;*.txt|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Using Reader As New TextFieldParser(OpenFileDialog1.FileName)
            Reader.SetDelimiters(",", vbTab)
            If Reader.EndOfData Then Exit Sub
            Call Get_ImportColumns(Reader.ReadFields())
            Do While Not Reader.EndOfData
                Fields = Reader.ReadFields()
                Values = New_Row()
                For I = 0 To Math.Min(UBound(Fields) + 1, NoOfColumns) - 1
                    Fields(I) = Trim(Fields(I))
                    Select Case H(ImportColumns(I))
                        Case "Ear Number"
                            Values(0) = LSet(Fields(I), 10)
                        Case "Date of Birth"
                            If IsDate(Fields(I)) Then Values(1) = CDate(Fields(I))
                        Case "Sex"
                            Values(2) = Sex_Code(Fields(I))
                            Values(3) = Sex(Values(2))
                        Case "Breed"
                            Values(4) = UCase(Fields(I))
                        Case "Official Tag"
                            Values(8) = LSet(UCase(Replace(Fields(I), " ", "")), 20)
                        Case "Electronic Tag"
                            Values(9) = LSet(Fields(I), 20)
                    End Select
                Next I
                ClassDataGridView1.Rows.Add(Values)
                Save_Flag = True
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Maps the file's columns to H(): a heading that the business's [Import Settings] for
    ''' purchases holds gives the field kept with it (Value, an index of H), a heading that is a
    ''' field's own name gives that field, any other is skipped.
    ''' </summary>
    Private Sub Get_ImportColumns(ByVal Headings() As String)
        Dim I As Short

        NoOfColumns = Math.Min(UBound(Headings) + 1, UBound(ImportColumns) + 1)
        For I = 0 To NoOfColumns - 1
            ImportColumns(I) = Array.FindIndex(H, Function(X) String.Equals(X, Trim(Headings(I)), StringComparison.OrdinalIgnoreCase))
            If ImportColumns(I) < 0 Then ImportColumns(I) = UBound(H)
        Next I

        Params.Open(New_Command(cn, "SELECT * FROM [Import Settings] WHERE [Occurrence] = ?", Purchases_Occurrence), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not Params.EOF
            For I = 0 To NoOfColumns - 1
                If String.Equals(Trim(Params.Fields("Heading").Value & ""), Trim(Headings(I)), StringComparison.OrdinalIgnoreCase) Then
                    If Params.Fields("Value").Value >= 0 And Params.Fields("Value").Value <= UBound(H) Then ImportColumns(I) = Params.Fields("Value").Value
                End If
            Next I
            Params.MoveNext()
        Loop
        Params.Close()
    End Sub

    ''' <summary>
    ''' Adds a row for each electronic tag of the reader history ([Anilog History]) that no animal of
    ''' the herd and no row of the grid carries yet; the save removes the history of the tags it
    ''' records.
    ''' </summary>
    Private Sub Import_History()
        Dim Tag As String
        Dim Values() As Object

        History.Open("SELECT * FROM [Anilog History] ORDER BY [Date] ASC, [Sequence] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not History.EOF
            Tag = Trim(History.Fields("Electronic Tag").Value & "")
            If Tag <> "" AndAlso Not Is_Known(Tag) Then
                Values = New_Row()
                Values(9) = LSet(Tag, 20)
                Values(16) = History.Fields("Sequence").Value
                ClassDataGridView1.Rows.Add(Values)
                From_Anilog = True
                Save_Flag = True
            End If
            History.MoveNext()
        Loop
        History.Close()
    End Sub

    Private Function Is_Known(ByVal Tag As String) As Boolean
        Dim TableX As String

        For Each Row As DataGridViewRow In ClassDataGridView1.Rows
            If Cell(Row, 9) = Tag Then Return True
        Next
        For Each TableX In T
            Animals.Open(New_Command(cn, "SELECT [Animal Number] FROM [" & TableX & "] WHERE Trim([Electronic Tag]) = ?", Tag), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Is_Known = Not Animals.EOF
            Animals.Close()
            If Is_Known Then Exit Function
        Next
    End Function

    '=== Save ===

    Private Function IsValid_Input() As Boolean
        Dim Row As DataGridViewRow
        Dim Animal As Short = 0

        If ComboBoxFrom.SelectedIndex < 1 Then
            MessageBox.Show("Please select where the Animals were bought From.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ComboBoxFrom.Focus()
            Return False
        End If
        If ComboBoxTo.SelectedIndex < 1 Then
            MessageBox.Show("Please select where the Animals are moved To.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ComboBoxTo.Focus()
            Return False
        End If
        If DateTimePickerDate.Value.Date > Today Then
            MessageBox.Show("Please enter a purchase date that is not in the future.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerDate.Focus()
            Return False
        End If

        For Each Row In ClassDataGridView1.Rows
            If Not Row.IsNewRow Then
                Animal += 1
                If Cell(Row, 0) = "" Then
                    MessageBox.Show("Please enter the Ear Number of animal " & Animal & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClassDataGridView1.CurrentCell = Row.Cells(0)
                    Return False
                End If
                If Val(Cell(Row, 2)) < 1 Or Val(Cell(Row, 2)) > 3 Then
                    MessageBox.Show("Please enter the Sex of animal " & Animal & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClassDataGridView1.CurrentCell = Row.Cells(3)
                    Return False
                End If
                If CDate(Row.Cells(1).Value) > DateTimePickerDate.Value.Date Then
                    MessageBox.Show("Please enter a date of birth before the purchase for animal " & Animal & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClassDataGridView1.CurrentCell = Row.Cells(1)
                    Return False
                End If
            End If
        Next

        If Animal = 0 Then
            MessageBox.Show("Please enter the Animals bought.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ClassDataGridView1.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes each animal of the grid, while the licence allows another: its record (a calf in the
    ''' calf records, else a female in the cow records and a male in the bull records) with a new
    ''' animal number, its movement From -> To, a weighing when a weight is given, and the removal
    ''' of its reader history; then the purchase invoice when the business records invoices. The
    ''' animals written leave the grid.
    ''' </summary>
    Private Sub Update_Records()
        Dim Purchase_Date As Date = DateTimePickerDate.Value.Date
        Dim Saved As New List(Of DataGridViewRow)
        Dim Values As Dictionary(Of String, Object)
        Dim Fields(,) As String

        ' The rows are written with the reader import's column lists (basTPOImpExp).
        Call prepareDefinitions()
        For Each Row As DataGridViewRow In ClassDataGridView1.Rows
            If Row.IsNewRow Then Continue For
            If Not AnimalCountOK() Then Exit For

            Animal_Number = Get_NextItemNumber(cn, "Animal", True)
            Values = New Dictionary(Of String, Object)
            Values("Ear Number") = Cell(Row, 0)
            Values("Live Flag") = "L"
            Values("Date of Birth") = CDate(Row.Cells(1).Value)
            Values("Genetic Dam") = Cell(Row, 12)
            Values("Genetic Dam Tag") = Cell(Row, 13)
            Values("Breed") = Cell(Row, 4)
            Values("Colour") = Cell(Row, 5)
            Values("Animal Number") = Animal_Number
            Values("Official Tag") = Cell(Row, 8)
            Values("Electronic Tag") = Cell(Row, 9)
            Values("Name") = Cell(Row, 14)
            Values("Comment") = Cell(Row, 15)
            Values("Current Location") = Moved_To
            Values("Date Moved") = Purchase_Date
            Values("Current Group") = Group_To
            Values("Date Grouped") = Purchase_Date
            Values("Date Bought") = Purchase_Date
            Values("Bought From") = Moved_From
            Values("Purchase Price") = Val(TextBoxPrice.Text)
            Values("Purchase Invoice Number") = Trim(TextBoxInvoiceNumber.Text)
            If Val(TextBoxWeight.Text) > 0 Then Values("Last Weighed") = Purchase_Date
            If Is_Calf(Row) Then
                Sex_Table = T(1)
                Fields = calfRecDef
                Values("Sex") = Val(Cell(Row, 2))
            ElseIf Val(Cell(Row, 2)) = 2 Then
                Sex_Table = T(0)
                Fields = cowRecDef
                Values("Lactation Number") = Val(Cell(Row, 11))
            Else
                Sex_Table = T(2)
                Fields = Table_Fields(cn, Sex_Table)
            End If
            Insert_Record(cn, Sex_Table, Fields, Values)

            Values = New Dictionary(Of String, Object)
            Values("Animal Number") = Animal_Number
            Values("Date") = Purchase_Date
            Values("Sequence") = Get_NextSequence(cn, "Movements", Animal_Number)
            Values("Moved From") = Moved_From
            Values("Moved To") = Moved_To
            Values("Haulier") = Haulier_Code
            Values("Vehicle Number") = TextBoxVehicleNumber.Text
            Values("Comment") = TextBoxComment.Text
            Insert_Record(cn, "Movements", movementRecDef, Values)

            If Val(TextBoxWeight.Text) > 0 Then
                Values("Sequence") = Get_NextSequence(cn, "Weighings", Animal_Number)
                Values("Weight") = Val(TextBoxWeight.Text)
                Insert_Record(cn, "Weighings", weighingRecDef, Values)
            End If

            If Cell(Row, 16) <> "" Then New_Command(cn, "DELETE FROM [Anilog History] WHERE Trim([Electronic Tag]) = ?", Cell(Row, 9)).Execute()
            Saved.Add(Row)
        Next

        If Saved.Count > 0 And InvoiceFlag <> 0 And Trim(TextBoxInvoiceNumber.Text) <> "" Then Call Update_Invoice(Purchase_Date)
        For Each Row As DataGridViewRow In Saved
            ClassDataGridView1.Rows.Remove(Row)
        Next
    End Sub

    ''' <summary>The purchase invoice's details ([Invoice Details] type 'P'), unless already recorded.</summary>
    Private Sub Update_Invoice(ByVal Purchase_Date As Date)
        Dim Invoice_Number As String = LSet(Trim(TextBoxInvoiceNumber.Text), 10)

        Invoices.Open(New_Command(cn, "SELECT * FROM [Invoice Details] WHERE [Type] = 'P' AND [Invoice Number] = ?", Invoice_Number), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Invoices.EOF Then
            New_Command(cn, "INSERT INTO [Invoice Details] ([Type],[Invoice Number],[Invoice Date],[Date Moved],[Moved From],[Comment]) VALUES ('P',?,?,?,?,?)", Invoice_Number, Purchase_Date, Purchase_Date, Moved_From, LSet(TextBoxComment.Text, 30)).Execute()
        End If
        Invoices.Close()
    End Sub

End Class
