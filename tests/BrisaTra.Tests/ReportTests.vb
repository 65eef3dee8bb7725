Imports System.Reflection
Imports BrisaTra

' The reports from the program's start (Child's report scenarios): the Reports folder's windows opened from the tree
' and answered, the report viewer's text and the export files read back.
Partial Public Class StartTests

    ''' <summary>A business of the program's own making with a cow, a heifer calf and a bull.</summary>
    Private Function MakeHerd() As String
        Dim db = MakeBusiness(1, "Home Farm")
        ' The ear numbers are chosen so that sorting by Ear Number (B30, C10, C20) differs from
        ' Animal Number order (C20, C10, B30). A sort that ignored the ear number would then show
        ' in the selective report.
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C20'", "[Live Flag]='L'", "[Breed]='HF'")
        AddRow(db, "Calf Records", "[Animal Number]=2", "[Ear Number]='C10'", "[Live Flag]='L'", "[Sex]=2", "[Breed]='AA'")
        AddRow(db, "Bull Records", "[Animal Number]=3", "[Ear Number]='B30'", "[Live Flag]='L'", "[Bull Type]=1", "[Breed]='HF'")
        Return db
    End Function

    <Fact>
    Public Sub CodeLists_BreedCodesShownAndExported_GroupCodesWithoutTheNoGroupCode()
        Dim db = MakeBusiness(1, "Home Farm")
        ' The code is padded to six characters, as the program's code columns are. The test
        ' expects this No Group code to be left out of the group list.
        AddRow(db, "Group Codes", "[Code]='0000  '", "[Desc]='No Group'")
        AddRow(db, "Group Codes", "[Code]='G1    '", "[Desc]='Milkers'")

        Dim seen = Run("code lists")

        ' The first viewer is Breed Codes. Its lines are rejoined with "|", so splitting recovers
        ' them: a title, three blank lines, then the header. Index 5 is not checked.
        Dim breeds = seen.First(Function(s) s.StartsWith("viewer=")).Split("|"c)
        Assert.Equal({"viewer=Breed Codes", "", "", "", "Code Desc              Omit from Occurrences"}, breeds.Take(5))
        ' These rows are the codes seeded by the program's own builder; the test adds no breeds.
        Assert.Equal({"HF   Holstein Friesian 0", "AA   Aberdeen Angus    0"}, breeds.Skip(6))
        Dim export = seen.First(Function(s) s.StartsWith("export=")).Split("|"c)
        Assert.Equal("export=Breed Codes", export(0))
        ' The export must hold exactly the viewer's lines after the first item, which differs only
        ' in its "export=" or "viewer=" prefix.
        Assert.Equal(breeds.Skip(1), export.Skip(1))
        ' The last viewer opened is the group codes list.
        Dim groups = seen.Last(Function(s) s.StartsWith("viewer=")).Split("|"c)
        Assert.Equal("G1", groups.Last().Split(" "c)(0))
        Assert.DoesNotContain(groups, Function(line) line.StartsWith("0000"))
    End Sub

    <Fact>
    Public Sub CensusAndValuation_AndContinuousHerdRegister_ExportedWithTheAnimals()
        MakeHerd()

        Dim seen = Run("census and register")

        ' Each entry is the start of the logged line: the log name, the report title and the
        ' business. The Census line also starts a valuation date whose value is not checked.
        For Each report In {"Management Reports=Census And Valuation|Home Farm|Valuation Date: ", "Statutory Reports=Continuous Herd Register|Home Farm|"}
            Dim lines = seen.First(Function(s) s.StartsWith(report)).Split("|"c)
            Assert.StartsWith("Ear Number", lines(4))
            ' Row order is not asserted; only the set of first words from index 6 on is compared,
            ' after sorting.
            Assert.Equal({"B30", "C10", "C20"}, lines.Skip(6).Select(Function(l) l.Split(" "c)(0)).OrderBy(Function(e) e))
        Next
    End Sub

    <Fact>
    Public Sub SelectiveReport_TwoColumnsSortedByEarNumber_ALimitOnBreedKeepsItsAnimals()
        MakeHerd()

        ' Viewer 0 is the full report. Viewer 1 is the same report limited on breed.
        Dim viewers = Run("selective").Where(Function(s) s.StartsWith("viewer=")).Select(Function(s) s.Split("|"c)).ToArray()

        ' The Breed column starts one space after the width of the "Ear Number" heading, and the
        ' rule is 16 dashes long.
        Assert.Equal({"viewer=Selective Reporting", "Home Farm", "Selective Report 1", "", "Ear Number Breed", "----------------",
                      "B30        HF", "C10        AA", "C20        HF", "", "Number of Animals: 3"}, viewers(0))
        ' With the limit on HF, the AA calf C10 drops out and the count falls to 2.
        Assert.Equal({"B30        HF", "C20        HF", "", "Number of Animals: 2"}, viewers(1).Skip(6))
    End Sub

    <Fact>
    Public Sub StartupChecks_AnAnimalDue_TheReportIsShownAtTheStart()
        Dim db = MakeBusiness(1, "Home Farm")
        Execute(db, "UPDATE [Premium Parameters] SET [Check for Claims on Startup] = 1")
        ' The Jet # literal takes month first. The escaped slashes keep the culture's date
        ' separator out of the literal.
        AddRow(db, "Calf Records", "[Animal Number]=1", "[Ear Number]='DUE1'", "[Live Flag]='L'", "[Sex]=1", "[Date of Birth]=#" & Format(Today.AddDays(-10), "MM\/dd\/yyyy") & "#")

        Dim viewer = Run("startup report").First(Function(s) s.StartsWith("viewer=")).Split("|"c)

        Assert.Equal({"viewer=Startup Checks", "Home Farm", "Claims Due: " & Format(Today, "dd/MM/yyyy")}, viewer.Take(3))
        Assert.StartsWith(LSet("Registration", 20) & LSet("DUE1", 12), viewer(6))
        Assert.Equal("Number of Claims Due: 1", viewer.Last())
    End Sub

End Class

''' <summary>How the report scenarios open a report window and answer the viewer and the Save As dialog.</summary>
Friend Module Reports

    ''' <summary>Opens Reports › item in the main window's tree, answering the windows it opens; notes what they were.</summary>
    Friend Sub Open(log As List(Of String), item As String, ParamArray answers() As Answer)
        ' The driver is created before the node is selected, because selecting it is what opens
        ' the windows. Seen is read before the Using block disposes the driver.
        Using driver As New Answers(answers)
            ' Nodes(0) is the tree's root; the item is found by key under its Reports node.
            Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Reports").Nodes(item)
            log.AddRange(driver.Seen.Select(Function(s) "seen=" & s))
        End Using
    End Sub

    ''' <summary>Notes the viewer's lines ("viewer=" joined by "|"), exports them when a file is given, and closes it.</summary>
    Friend Function Viewer(log As List(Of String), Optional export As String = "") As Answer
        Return New Answer("frmViewer", Sub(f As frmViewer)
                                           ' Joining with "|" keeps each viewer on one log line,
                                           ' and the tests split it back apart.
                                           log.Add("viewer=" & String.Join("|", f.TextBoxReport.Lines))
                                           ' The export must be clicked before Close, while the
                                           ' viewer's controls still exist.
                                           If export <> "" Then f.ButtonExport.PerformClick()
                                           f.Close()
                                       End Sub)
    End Function

    ''' <summary>Answers Mono's Save As dialog with the file name.</summary>
    Friend Function SaveAs(file As String) As Answer
        Return New Answer("DialogForm", Sub(f As Form)
                                            ' The dialog object is read from the form's private
                                            ' "owner" field. Its named fields are looked up on its
                                            ' base type, and GetValue fails on Nothing if a field
                                            ' is not found.
                                            Dim dialog = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                            Dim field = Function(name As String) dialog.GetType().BaseType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                                            CType(field("fileNameComboBox"), ComboBox).Text = file
                                            ' The file name is typed first and then confirmed, in
                                            ' the order a user would do it.
                                            CType(field("openSaveButton"), Button).PerformClick()
                                        End Sub)
    End Function

End Module
