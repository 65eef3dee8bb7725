' Electronic identification as the tree's Electronic Identification folder opens it, on a business of the program's
' own making, with the stand-in readers of stubs/: a Tru-Test on a pseudo-terminal (stubs/SerialReader) linked as the
' business's COM3; a Datamars reader's files in the folder the registry names when no removable drive is found; a
' BioControl reader behind the HHR Manager stand-in (stubs/HHRManager).
Partial Public Class StartTests

    ''' <summary>Starts stubs/SerialReader as a reader of the kind given, holding the memory lines given, linked at DataDir/COM3.</summary>
    Private Function StartReader(kind As String, silent As Boolean, ParamArray memory() As String) As Process
        ' The memory file is written before the stub starts, so the stub holds these lines from
        ' its first read. The download test later reads this same file back to see what the
        ' program sent.
        File.WriteAllLines(Path.Combine(DataDir, "reader.txt"), memory)
        ' Each path is wrapped in quotes so it stays one argument. When silent is False the last
        ' element is an empty string, which only leaves a trailing space on the command line.
        Dim start As New ProcessStartInfo("mono", String.Join(" ", {"""" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SerialReader.exe") & """",
            kind, """" & Path.Combine(DataDir, "COM3") & """", """" & Path.Combine(DataDir, "reader.txt") & """", If(silent, "--silent", "")})) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Dim reader = Process.Start(start)
        ' The scenario runs only after the stub's first output line starts with "ready". If the
        ' stub exits first, ReadLine returns Nothing and the assertion fails.
        Assert.StartsWith("ready", reader.StandardOutput.ReadLine())
        Return reader
    End Function

    Private Sub StopReader(reader As Process)
        reader.StandardInput.WriteLine("quit")
        ' The stub is asked to quit through its standard input. If it has not ended within five
        ' seconds it is killed, so one stuck stub cannot hold up the rest of the tests.
        If Not reader.WaitForExit(5000) Then reader.Kill()
        reader.Dispose()
    End Sub

    Private Function TruTestBusiness() As String
        Dim db = MakeBusiness(1, "Home Farm")
        ' Com Port 3 matches the COM3 link that StartReader makes under DataDir.
        Execute(db, "UPDATE [Business Parameters] SET [Anilog Version] = 30, [Com Port] = 3")
        Return db
    End Function

    <Fact>
    Public Sub TruTestUpload_ThreeTagsAndAWeighing_BecomeNewTagsAndHistories()
        Dim db = TruTestBusiness()
        ' Fields are split by "|" and tag ...001 appears twice, the second time with 452 in the
        ' fifth field. Four records therefore give three new tags but four histories.
        Dim reader = StartReader("trutest", False, "record|826000000000001|101|05/01/2024||Health", "record|826000000000002|102|05/01/2024||Service",
                                 "record|826000000000003|103|05/01/2024||", "record|826000000000001|101|06/01/2024|452|")
        Dim seen = Run("reader upload")
        StopReader(reader)

        Assert.Contains("seen=3 New Tags and 4 Histories have been uploaded.", seen)
        ' Each official tag is expected as UK followed by the tag's last twelve digits, for
        ' example 826000000000001 → UK000000000001. The ear number comes from the third field.
        Assert.Equal({"826000000000001 UK000000000001 101", "826000000000002 UK000000000002 102", "826000000000003 UK000000000003 103"},
                     Query(db, "SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Electronic Tag")) & " " & Trim(r("Official Tag")) & " " & Trim(r("Ear Number"))))
        ' The expected types follow the last field: Health → D, Service → I, and empty → Z, which
        ' includes the weighing. Sequence numbers run 1 to 4 in record order.
        Assert.Equal({"D 05/01/2024 826000000000001 1", "I 05/01/2024 826000000000002 2", "Z 05/01/2024 826000000000003 3", "Z 06/01/2024 826000000000001 4"},
                     Query(db, "SELECT * FROM [Anilog History] ORDER BY [Sequence]").Rows.Cast(Of DataRow).Select(Function(r) r("Type") & " " & Format(r("Date"), "dd/MM/yyyy") & " " & r("Electronic Tag") & " " & r("Sequence")))
    End Sub

    <Fact>
    Public Sub TruTestDownload_TheHerdsTaggedAnimalsGoToTheReader()
        Dim db = TruTestBusiness()
        ' Only C1 and K3 should reach the reader. C2 has no electronic tag, and B4 has Live Flag
        ' 'D'. The expected lines cover both the cow and the calf tables.
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C1'", "[Live Flag]='L'", "[Electronic Tag]='826000000000011'")
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Ear Number]='C2'", "[Live Flag]='L'")
        AddRow(db, "Calf Records", "[Animal Number]=3", "[Ear Number]='K3'", "[Live Flag]='L'", "[Electronic Tag]='826000000000013'")
        AddRow(db, "Bull Records", "[Animal Number]=4", "[Ear Number]='B4'", "[Live Flag]='D'", "[Electronic Tag]='826000000000014'")
        ' The reader starts out holding an OLD line. The final assertion therefore shows that the
        ' download replaces the reader's memory rather than adding to it.
        Dim reader = StartReader("trutest", False, "tag|OLD,826000000000099")
        Dim seen = Run("reader download")
        StopReader(reader)

        Assert.Contains("seen=Success.", seen)
        Assert.Equal({"tag|C1,826000000000011", "tag|K3,826000000000013"}, File.ReadAllLines(Path.Combine(DataDir, "reader.txt")))
    End Sub

    <Fact>
    Public Sub DatamarsUpload_TheSessionFileOnTheDriveIsBroughtIn()
        Dim db = MakeBusiness(1, "Home Farm")
        Execute(db, "UPDATE [Business Parameters] SET [Anilog Version] = 10")
        Directory.CreateDirectory(Path.Combine(DataDir, "drive"))
        ' Each line holds a ddMMyyyy date, a time and a padded tag. Both reads are expected to
        ' become new tags, with Z histories dated 05/01/2024.
        File.WriteAllLines(Path.Combine(DataDir, "drive", "Session1.txt"), {"05012024 10:20:30       826000000000021", "05012024 10:21:00       826000000000022"})

        Assert.Contains("seen=2 New Tags and 2 Histories have been uploaded.", Run("reader upload"))
        ' Here the ear number is expected as the tag's last five digits, for example
        ' 826000000000021 → 00021.
        Assert.Equal({"826000000000021 UK000000000021 00021", "826000000000022 UK000000000022 00022"},
                     Query(db, "SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Electronic Tag")) & " " & Trim(r("Official Tag")) & " " & Trim(r("Ear Number"))))
        Assert.All(Query(db, "SELECT * FROM [Anilog History]").Rows.Cast(Of DataRow), Sub(r) Assert.Equal("Z 05/01/2024", r("Type") & " " & Format(r("Date"), "dd/MM/yyyy")))
    End Sub

    <Fact>
    Public Sub BioControlUpload_TheTagsBreedAndSexAreBroughtIn()
        Dim db = MakeBusiness(1, "Home Farm")
        Execute(db, "UPDATE [Business Parameters] SET [Anilog Version] = 1")
        Directory.CreateDirectory(Path.Combine(DataDir, "hhr"))
        ' The comma-separated fields are tag, breed HF, sex F, then BW and a date. The expected
        ' row has no ear number and no history.
        File.WriteAllLines(Path.Combine(DataDir, "hhr", "tags.txt"), {"826000000000031,HF,F,BW,01/05/2024"})

        Assert.Contains("seen=1 New Tags and 0 Histories have been uploaded.", Run("reader upload"))
        ' Appending "" turns a null Ear Number into an empty string before Trim. This is why the
        ' expected line has a double space.
        Assert.Equal({"826000000000031 UK000000000031  HF F"},
                     Query(db, "SELECT * FROM [Anilog New Tags]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Electronic Tag")) & " " & Trim(r("Official Tag")) & " " & Trim(r("Ear Number") & "") & " " & r("Breed") & " " & r("Sex")))
    End Sub

    <Fact>
    Public Sub AReaderThatDoesNotAnswer_EndsInTheReadersOwnMessage_AndNothingIsBroughtIn()
        Dim db = TruTestBusiness()
        ' --silent keeps the stub from answering, so the upload must fail with the program's own
        ' port message.
        Dim reader = StartReader("trutest", True, "record|826000000000001|101|05/01/2024||Health")
        Dim seen = Run("reader upload")
        StopReader(reader)

        Assert.Contains("seen=Unable to open communications port. Please check the port that it is connected to.", seen)
        ' The failed upload must leave no partial rows behind.
        Assert.Equal(0, Query(db, "SELECT * FROM [Anilog New Tags]").Rows.Count)
    End Sub
End Class
