Imports System.Reflection
Imports BrisaTra

' Purchases as the user records them: the program started (Child's "purchases …" scenarios), Animal Occurrences ›
' Cow Occurrences › Purchases opened from the tree, the animals typed, scanned or brought in, and saved; the business
' file is read back.
Partial Public Class StartTests

    ''' <summary>A business with a market, the farm, a group, a haulier with his lorry, and purchase invoices recorded.</summary>
    Private Function MakePurchasesBusiness() As String
        ' The codes are padded to six characters, as the program stores them.
        Dim db = MakeBusiness(1, "Home Farm")
        ' The mart is given Location Type 1.
        AddRow(db, "Location Codes", "[Code]='MART  '", "[Desc]='Mart'", "[Location Type]=1")
        AddRow(db, "Location Codes", "[Code]='HOME  '", "[Desc]='Home Farm'")
        AddRow(db, "Group Codes", "[Code]='BOUGHT'", "[Desc]='Bought In'")
        AddRow(db, "Haulier Codes", "[Code]='HAUL  '", "[Desc]='Haulier Ltd'", "[Vehicle Number]='AB12 CDE'")
        ' Invoice recording is switched on, so saving a purchase also writes an Invoice Details
        ' row.
        Execute(db, "UPDATE [Misc Values] SET [Record Purchase and Sales Invoices] = 1")
        Return db
    End Function

    <Fact>
    Public Sub ACowAHeiferCalfAndABullTypedAndSaved_EachInItsTableWithItsMovementAndTheInvoice_AFourthDeletedIsNot()
        Dim db = MakePurchasesBusiness()

        Dim seen = Run("purchases typed")

        ' The filter keeps the window openings and the close line. Connection state 0 is
        ' ConnectionState.Closed, so the window closed the business connection.
        Assert.Equal({"seen=frmPurchases", "seen=frmCodeList", "closed, connection state=0"},
                     seen.Where(Function(s) s.StartsWith("seen=frmP") Or s.StartsWith("seen=frmC") Or s.StartsWith("closed")))
        ' Deletion is asked twice, because the fourth row's deletion is first refused and then
        ' confirmed.
        Assert.Equal(2, seen.Count(Function(s) s = "seen=Please confirm the deletion of this Animal ?"))

        Dim cow = Assert.Single(Query(db, "SELECT * FROM [Cow Records]").Rows.Cast(Of DataRow))
        ' "Black and White" typed as the colour is stored as BW. The lactation typed as 2 is kept,
        ' and the price and invoice number come from the window's details.
        Assert.Equal({"C1", "HF", "BW", "UK100001200001", "2", "HOME", "BOUGHT", "MART", "950", "INV1"},
                     {Trim(cow("Ear Number")), Trim(cow("Breed")), Trim(cow("Colour")), Trim(cow("Official Tag")), CStr(cow("Lactation Number")), Trim(cow("Current Location")), Trim(cow("Current Group")), Trim(cow("Bought From")), CStr(cow("Purchase Price")), Trim(cow("Purchase Invoice Number"))})
        Dim calf = Assert.Single(Query(db, "SELECT * FROM [Calf Records]").Rows.Cast(Of DataRow))
        ' This row was added by scanning the passport ID. The lower-case, spaced ID is stored as
        ' UK123456100002.
        Assert.Equal({"H2", "2", "AA", "UK123456100002"}, {Trim(calf("Ear Number")), CStr(calf("Sex")), Trim(calf("Breed")), Trim(calf("Official Tag"))})
        Dim bull = Assert.Single(Query(db, "SELECT * FROM [Bull Records]").Rows.Cast(Of DataRow))
        ' "Blk" led to the code list, where the first entry starting with "Black " was picked, and
        ' the bull is stored with colour B.
        Assert.Equal({"B3", "B", "0"}, {Trim(bull("Ear Number")), Trim(bull("Colour")), CStr(bull("Total Positives"))})

        Dim moves = Query(db, "SELECT * FROM [Movements] ORDER BY [Animal Number]").Rows.Cast(Of DataRow)
        ' There is one movement for each saved animal and none for the deleted C4.
        Assert.Equal({cow("Animal Number"), calf("Animal Number"), bull("Animal Number")}, moves.Select(Function(m) m("Animal Number")))
        ' Every movement runs from the mart to the farm, with the haulier and his lorry, and is
        ' dated on the day of the run.
        Assert.All(moves, Sub(m) Assert.Equal({"MART", "HOME", "HAUL", "AB12 CDE", Format(Today, "dd/MM/yyyy")}, {Trim(m("Moved From")), Trim(m("Moved To")), Trim(m("Haulier")), Trim(m("Vehicle Number")), Format(m("Date"), "dd/MM/yyyy")}))
        ' The weight typed once in the details becomes a weighing of 450 for each animal.
        Assert.Equal({"450", "450", "450"}, Query(db, "SELECT * FROM [Weighings]").Rows.Cast(Of DataRow).Select(Function(w) CStr(w("Weight"))))
        ' The three animals share one purchase invoice.
        Dim invoice = Assert.Single(Query(db, "SELECT * FROM [Invoice Details]").Rows.Cast(Of DataRow))
        Assert.Equal({"P", "INV1", "MART"}, {CStr(invoice("Type")), Trim(invoice("Invoice Number")), Trim(invoice("Moved From"))})
    End Sub

    <Fact>
    Public Sub AnimalsBroughtInFromAFileAndTheReaderHistory_AreSavedWithTheirTags_AndTheHistoryUsedIsRemoved()
        Dim db = MakePurchasesBusiness()
        ' The business's import settings say a column headed "Passport" holds the official tag (H index 4).
        AddRow(db, "Import Settings", "[Occurrence]=14", "[Sequence]=1", "[Heading]='Passport'", "[Value]=4")
        ' Cow 7 already carries tag ...007, so only ...009 in the history is free for a new
        ' animal.
        AddRow(db, "Cow Records", "[Animal Number]=7", "[Ear Number]='OLD7'", "[Live Flag]='L'", "[Electronic Tag]='982000000000007'")
        AddRow(db, "Anilog History", "[Type]='L'", "[Electronic Tag]='982000000000007'", "[Sequence]=1")
        ' This history entry, ...009, is the one the reader row brings in.
        AddRow(db, "Anilog History", "[Type]='L'", "[Electronic Tag]='982000000000009'", "[Sequence]=2")
        File.WriteAllLines(Path.Combine(DataDir, "bought.csv"), {"Ear Number,Sex,Breed,Date of Birth,Passport,Price",
                                                                 "F1,Female,HF,12/03/2019,UK 100001 200011,800",
                                                                 """F2"",B,AA,01/06/2021,UK100001200012,900"})

        ' This scenario loads the CSV through the file dialog, then adds the reader's history, and
        ' saves.
        Run("purchases imported")

        ' Cow 7 was in the business beforehand, so it is left out.
        Dim cows = Query(db, "SELECT * FROM [Cow Records] WHERE [Animal Number] <> 7 ORDER BY [Ear Number]").Rows
        Dim shown = Function(c As DataRow) String.Join(" ", Trim(c("Ear Number")), Trim(c("Breed")), Trim(c("Official Tag")), Format(c("Date of Birth"), "dd/MM/yyyy"), Trim(c("Electronic Tag")))
        ' The spaced tag "UK 100001 200011" from the CSV is stored without its spaces. A row
        ' brought in from the file has no electronic tag.
        Assert.Equal("F1 HF UK100001200011 12/03/2019 ", shown(cows(0)))
        ' R9, typed on the reader's row, gets ...009, with no breed or official tag and a date of
        ' birth of 01/01/1980.
        Assert.Equal("R9   01/01/1980 982000000000009", shown(cows(1)))
        Dim bull = Assert.Single(Query(db, "SELECT * FROM [Bull Records]").Rows.Cast(Of DataRow))
        ' F2's sex B puts it in Bull Records, and the quotes around its ear number in the CSV are
        ' dropped.
        Assert.Equal({"F2", "AA", "UK100001200012"}, {Trim(bull("Ear Number")), Trim(bull("Breed")), Trim(bull("Official Tag"))})
        ' There are three movements, one each for F1, F2 and R9.
        Assert.Equal(3, Query(db, "SELECT * FROM [Movements]").Rows.Count)
        ' Only ...009 is removed from the history, because only it was used.
        Assert.Equal({"982000000000007"}, Query(db, "SELECT * FROM [Anilog History]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Electronic Tag"))))
    End Sub

    <Fact>
    Public Sub ARowWithNoEarNumber_IsRefusedAndNothingIsSaved_ClosingAsksToSave()
        Dim db = MakePurchasesBusiness()

        Dim seen = Run("purchases refused")

        ' The missing ear number is reported for animal 2 and the save stops. Answering No to Save
        ' Changes on closing leaves the business unchanged.
        Assert.Equal({"seen=frmWarning", "seen=frmPurchases", "seen=Please enter the Ear Number of animal 2.", "seen=Save Changes ?"}, seen.Where(Function(s) s.StartsWith("seen=")))
        ' The cow typed on row 1 is not saved either, so the refusal applies to the whole save.
        Assert.Equal(0, Query(db, "SELECT * FROM [Cow Records]").Rows.Count)
        Assert.Equal(0, Query(db, "SELECT * FROM [Movements]").Rows.Count)
    End Sub

End Class

''' <summary>The child's purchases scenarios: Purchases opened from the tree after the start, and its window answered.</summary>
Friend Module Purchases

    ''' <summary>
    ''' The answers are gathered for the scenario before the window opens, because the Answers
    ''' driver meets the windows as they appear. form captures the purchases window so the file
    ''' dialog's answer can reach its OpenFileDialog1.
    ''' </summary>
    Friend Function Buy(scenario As String, dataDir As String) As List(Of String)
        Dim answers As New List(Of Answer)
        Dim form As frmPurchases = Nothing
        Select Case scenario
            Case "purchases typed"
                answers.Add(New Answer("frmPurchases", Sub(f As frmPurchases)
                                                           form = f
                                                           Details(f)
                                                           Dim g = f.ClassDataGridView1
                                                           ' A cow: the menu's Cow Occurrences make a new row a female.
                                                           Type(g, 0, 0, "C1") : Type(g, 0, 4, "HF") : Type(g, 0, 6, "Black and White")
                                                           Type(g, 0, 8, "UK100001200001") : Type(g, 0, 11, "2")
                                                           ' A heifer calf from her passport's ID.
                                                           f.TextBoxPassportID.Text = "uk123456 100002"
                                                           ' Scanning brings in a new row for the ID in
                                                           ' TextBoxPassportID.
                                                           f.ButtonScan.PerformClick()
                                                           ' The scanned animal is on row 1, which Type and
                                                           ' Tick then fill in.
                                                           Type(g, 1, 0, "H2") : Type(g, 1, 4, "AA") : Tick(g, 1, 10)
                                                           ' A bull whose colour is picked from the list.
                                                           Type(g, 2, 0, "B3") : Type(g, 2, 3, "bull") : Type(g, 2, 6, "Blk")
                                                           ' A fourth typed, then deleted with its header and the Delete key: No, then Yes.
                                                           Type(g, 3, 0, "C4")
                                                           ' The same row is deleted twice. The first
                                                           ' confirmation is answered No and keeps the row; the
                                                           ' second is answered Yes and removes it.
                                                           Occurrences.Delete_Row(g, 3)
                                                           Occurrences.Delete_Row(g, 3)
                                                           ' Closing after a successful save brings up no Save
                                                           ' Changes prompt, as the typed test checks.
                                                           f.ButtonSave.PerformClick()
                                                           f.Close()
                                                       End Sub))
                answers.Add(New Answer("frmCodeList", Sub(f As frmCodeList)
                                                          ' FindString picks the first item that begins with
                                                          ' "Black ".
                                                          f.ListBox1.SelectedIndex = f.ListBox1.FindString("Black ")
                                                          f.ButtonOK.PerformClick()
                                                      End Sub))
                ' These two answers meet the two deletion prompts, in order.
                answers.Add(New Answer("MessageBoxForm", "No"))
                answers.Add(New Answer("MessageBoxForm", "Yes"))
            Case "purchases imported"
                answers.Add(New Answer("frmPurchases", Sub(f As frmPurchases)
                                                           form = f
                                                           Details(f)
                                                           f.ComboBoxType.SelectedIndex = 1
                                                           ' Choosing "File" opens the file dialog answered
                                                           ' below and loads the CSV. Choosing "Reader" then
                                                           ' adds rows from the reader history.
                                                           f.ComboBoxGroup.SelectedItem = "File"
                                                           f.ComboBoxGroup.SelectedItem = "Reader"
                                                           ' Row 2 is the reader's row, and here only its ear
                                                           ' number is typed.
                                                           Type(f.ClassDataGridView1, 2, 0, "R9")
                                                           f.ButtonSave.PerformClick()
                                                           f.Close()
                                                       End Sub))
                ' The file dialog: the file's name typed, then Open.
                answers.Add(New Answer("DialogForm", Sub(d As Form)
                                                         ' The file dialog's name box and Open button are
                                                         ' private fields of Mono's FileDialog, so they are
                                                         ' reached by reflection on the captured form's
                                                         ' OpenFileDialog1.
                                                         Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.OpenFileDialog1)
                                                         CType(field("fileNameComboBox"), ComboBox).Text = Path.Combine(dataDir, "bought.csv")
                                                         CType(field("openSaveButton"), Button).PerformClick()
                                                     End Sub))
            Case "purchases refused"
                answers.Add(New Answer("frmPurchases", Sub(f As frmPurchases)
                                                           Details(f)
                                                           Type(f.ClassDataGridView1, 0, 0, "C1")
                                                           Type(f.ClassDataGridView1, 1, 8, "UK100001200002")
                                                           f.ButtonSave.PerformClick()
                                                           f.Close()
                                                       End Sub))
                ' OK closes the missing ear-number message, and No declines Save Changes on
                ' closing, so nothing is saved.
                answers.Add(New Answer("MessageBoxForm", "OK"))
                answers.Add(New Answer("MessageBoxForm", "No"))
        End Select

        Dim root = Menu().TreeView1.Nodes(0)
        ' Purchases is opened under Cow Occurrences, and this node is what makes a new row female.
        Menu().TreeView1.SelectedNode = root.Nodes("Animal Occurrences").Nodes("Cow Occurrences")
        Dim list = Menu().ClassListView1
        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Purchases").Selected = True
        Using driver As New Answers(answers)
            ' OnClick is raised through reflection, as for a user's click on the list. Seen is
            ' read before the Using block disposes the driver.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
            Return driver.Seen
        End Using
    End Function

    ''' <summary>The purchase's details: from the mart to the farm's group, with the haulier, weighed, at a price, on an invoice.</summary>
    Private Sub Details(f As frmPurchases)
        Pick(f.ComboBoxFrom, "MART") : Pick(f.ComboBoxTo, "HOME") : Pick(f.ComboBoxGroupTo, "BOUGHT") : Pick(f.ComboBoxHaulier, "HAUL")
        f.TextBoxWeight.Text = "450.00"
        f.TextBoxPrice.Text = "950.00"
        f.TextBoxInvoiceNumber.Text = "INV1"
    End Sub

    Private Sub Pick(box As ComboBox, code As String)
        ' Each item is a description padded to 70 characters with the code from character 71. For
        ' example, "Mart" padded to 70 then "MART  " trims to "MART". When no item matches,
        ' FindIndex gives -1, which clears the selection.
        box.SelectedIndex = box.Items.Cast(Of String).ToList().FindIndex(Function(i) Trim(Mid(i, 71)) = code)
    End Sub

    ''' <summary>Types text into a cell of the grid and leaves it, as the user does (its checks run then).</summary>
    Private Sub Type(g As DataGridView, row As Integer, col As Integer, text As String)
        ' The edit starts on the target cell, and typing into the editing control stands in for
        ' the user's keystrokes.
        g.CurrentCell = g.Rows(row).Cells(col)
        g.BeginEdit(True)
        g.EditingControl.Text = text
        ' Leaving the cell commits the edit and runs its checks. From column 0 it moves to column
        ' 3, otherwise to column 0, so the destination always differs from the typed cell.
        g.CurrentCell = g.Rows(row).Cells(If(col = 0, 3, 0))
    End Sub

    Private Sub Tick(g As DataGridView, row As Integer, col As Integer)
        g.CurrentCell = g.Rows(row).Cells(col)
        g.BeginEdit(True)
        ' A check-box cell takes its edited value through EditingCellFormattedValue rather than an
        ' editing control's text.
        CType(g.CurrentCell, DataGridViewCheckBoxCell).EditingCellFormattedValue = True
        ' Marking the cell dirty makes the grid commit the tick when the current cell moves to
        ' column 0.
        g.NotifyCurrentCellDirty(True)
        g.CurrentCell = g.Rows(row).Cells(0)
    End Sub

End Module
