Imports System.Data.SqlServerCe
Imports BrisaTra
Imports Newtonsoft.Json.Linq

' The handhelds and the mobile app, from the program's start (Child's Pocket PC and mobile-app scenarios): the Pocket
' PC is the RAPI stand-in's device folder, the mobile app's databases SQL CE stand-in files in the data folder.
Partial Public Class StartTests

    ''' <summary>The handheld's database on the device.</summary>
    Private Function DeviceFile() As String
        ' The device folder stands for the handheld's own file system. The download writes
        ' MOBILE.SDF here and a successful upload removes it, so the tests check for the file's
        ' absence afterwards.
        Return Path.Combine(DataDir, "device", "Program Files", "Dairydata", "DAT", "MOBILE.SDF")
    End Function

    ''' <summary>The rows of a table in the handheld's database.</summary>
    Private Function DeviceRows(table As String) As String()
        ' The whole table is loaded into a DataTable before the Using block closes the connection,
        ' so the rows can still be read once the file is released.
        Dim result As New DataTable
        Using c As New SqlCeConnection("Data Source=" & DeviceFile())
            c.Open()
            ' The table name is bracketed because the handheld's tables have spaces in their
            ' names, such as Cow Records.
            result.Load(New SqlCeCommand("SELECT * FROM [" & table & "]", c).ExecuteReader())
        End Using
        ' Breed Codes rows are named by their Code and every animal table's rows by Ear Number.
        ' The values are trimmed because the stored text is padded with spaces.
        Return result.Rows.Cast(Of DataRow).Select(Function(r) Trim(r(If(table = "Breed Codes", "Code", "Ear Number")))).ToArray()
    End Function

    ''' <summary>Records made on the handheld, on 14/02/2026 (@d).</summary>
    Private Sub MadeOnDevice(ParamArray sql() As String)
        ' One connection serves every statement, and each statement gets its own command. Each
        ' command has its own @d parameter, so every record made here carries the same date and
        ' the assertions can compare against it.
        Using c As New SqlCeConnection("Data Source=" & DeviceFile())
            c.Open()
            For Each s In sql
                Dim insert As New SqlCeCommand(s, c)
                Dim d = insert.CreateParameter()
                ' The date goes in as a typed parameter rather than as text in the SQL, so the
                ' handheld file's own date parsing never comes into it.
                d.ParameterName = "@d" : d.Value = #2/14/2026#
                insert.Parameters.Add(d)
                insert.ExecuteNonQuery()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PocketPcDownload_TheDeviceHoldsTheMobileFileWithTheAnimals()
        MakeHerd()
        Directory.CreateDirectory(Path.Combine(DataDir, "device"))

        Dim seen = Run("pocket pc download")

        ' The first "seen=" entry is skipped, so only the download window and its completion
        ' message are compared.
        Assert.Equal({"seen=frmMobileDownload", "seen=Download Complete."}, seen.Where(Function(s) s.StartsWith("seen=")).Skip(1))
        ' Each animal table holds exactly the herd's one animal of that kind, which proves the
        ' download copied the business's records to the device.
        Assert.Equal({"C20"}, DeviceRows("Cow Records"))
        Assert.Equal({"C10"}, DeviceRows("Calf Records"))
        Assert.Equal({"B30"}, DeviceRows("Bull Records"))
        ' Contains rather than Equal is used here, because only HF has to be among the breed
        ' codes.
        Assert.Contains("HF", DeviceRows("Breed Codes"))
    End Sub

    <Fact>
    Public Sub PocketPcUpload_ANewCalvingAndWeighingOnTheDevice_AreAddedToTheBusiness()
        Dim db = MakeHerd()
        ' The business already holds a weighing with Sequence 1 for animal 2. The handheld also
        ' numbers its weighing 1, so the upload has to give its weighing a new sequence.
        AddRow(db, "Weighings", "[Animal Number]=2", "[Date]=#03/01/2026#", "[Sequence]=1", "[Weight]=180")
        Directory.CreateDirectory(Path.Combine(DataDir, "device"))
        ' The download creates the device file that MadeOnDevice then writes into.
        Run("pocket pc download")
        ' A calving of the cow and the calf weighed; the handheld numbers its own sequences. A record not marked as
        ' made there stays out.
        MadeOnDevice("INSERT INTO [Calvings] ([Animal Number],[Date],[Sequence],[No of Calves],[Calf 1 ID],[Calf 1 Sex],[Mobile Status]) VALUES (1,@d,1,1,'C21',2,'N')",
                     "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence],[Weight],[Mobile Status]) VALUES (2,@d,1,212.5,'N')",
                     "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence],[Weight],[Mobile Status]) VALUES (2,@d,2,999,' ')")

        Dim seen = Run("pocket pc upload")

        ' Two records count as added: the calving and the weighing marked 'N'. The third row, with
        ' a blank Mobile Status, is neither counted nor brought in.
        Assert.Equal({"seen=frmMobileUpload", "seen=2 record(s) added. Upload Complete."}, seen.Where(Function(s) s.StartsWith("seen=")).Skip(1))
        Dim calving = Query(db, "SELECT * FROM [Calvings]").Rows(0)
        Assert.Equal({"1", "14/02/2026", "C21", "2"}, {CStr(calving("Animal Number")), Format(calving("Date"), "dd/MM/yyyy"), Trim(calving("Calf 1 ID")), CStr(calving("Calf 1 Sex"))})
        ' The columns the handheld left empty are written as the program's own windows write them.
        Assert.Equal({"0", "", "01/01/1980"}, {CStr(calving("Bull Used")), Trim(calving("Score Code")), Format(calving("Dried Off"), "dd/MM/yyyy")})
        ' The business keeps its 180 at sequence 1 and the handheld's 212.5 moves to 2. The 999
        ' row, which was not marked as made on the device, is missing.
        Assert.Equal({"1 180", "2 212.5"}, Query(db, "SELECT * FROM [Weighings] ORDER BY [Sequence]").Rows.Cast(Of DataRow).Select(Function(r) r("Sequence") & " " & r("Weight")))
        ' After the upload the file is gone from the device and from Mobile\Uploads, where it was
        ' staged.
        Assert.False(File.Exists(DeviceFile()))
        Assert.False(File.Exists(Path.Combine(DataDir, "Mobile", "Uploads", "MOBILE.SDF")))
    End Sub

    <Fact>
    Public Sub PocketPcUpload_ThatFailed_IsBroughtInByTheNextDownloadWithoutTheDevice()
        Dim db = MakeHerd()
        Directory.CreateDirectory(Path.Combine(DataDir, "device"))
        ' The download has to run first, so that the device file exists with the tables
        ' MadeOnDevice inserts into.
        Run("pocket pc download")
        MadeOnDevice("INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence],[Weight],[Mobile Status]) VALUES (2,@d,1,212.5,'N')")
        ' Fetched from the device, not brought in: the file stays in Mobile\Uploads.
        File.Move(DeviceFile(), Path.Combine(Directory.CreateDirectory(Path.Combine(DataDir, "Mobile", "Uploads")).FullName, "MOBILE.SDF"))
        ' With the device folder removed, the retry can only succeed from the copy staged in
        ' Mobile\Uploads.
        Directory.Delete(Path.Combine(DataDir, "device"), True)

        Dim seen = Run("pocket pc retry")

        ' The warning comes before the upload window opens, so the staged file is noticed before
        ' any upload starts.
        Assert.Equal({"seen=The last Upload from the Pocket PC was not Successful.", "seen=frmMobileUpload", "seen=1 record(s) added. Upload Complete."},
                     seen.Where(Function(s) s.StartsWith("seen=")).Skip(1))
        ' This business had no weighings before, so the one row is the staged file's weighing.
        Assert.Equal(1, Query(db, "SELECT * FROM [Weighings]").Rows.Count)
        ' Once the staged file is brought in it is removed, so the next start does not warn again.
        Assert.False(File.Exists(Path.Combine(DataDir, "Mobile", "Uploads", "MOBILE.SDF")))
    End Sub

    <Fact>
    Public Sub MobileApp_TheHerdExportedToTheJsonFile_AWeighingOfOneOfItsAnimalsImportedBack()
        Dim db = MakeHerd()
        ' The cow has calved.
        Execute(db, "UPDATE [Cow Records] SET [Official Tag] = 'UK100001200020'")
        ' A calving row is added so that the export has an event for the cow to check.
        AddRow(db, "Calvings", "[Animal Number]=1", "[Date]=#03/01/2025#", "[Sequence]=1", "[No of Calves]=1", "[Calf 1 Tag]='C10'")
        ' The .udl points the program's SQL databases (CattleDAT, CattleSync) at SQL Server Compact files in this folder.
        File.WriteAllText(Path.Combine(DataDir, "Brisatra.udl"), "Provider=Microsoft.SQLSERVER.CE.OLEDB.3.5;Data Source=" & DataDir & "/" & vbCrLf)

        ' The first run writes export.json. The test then writes import.json for the second run to
        ' read.
        Run("mobile app")
        Dim export = JObject.Parse(File.ReadAllText(Path.Combine(DataDir, "export.json")))
        ' The work numbers are sorted, so the check does not depend on the order in which the
        ' export lists the animals.
        Assert.Equal({"B30", "C10", "C20"}, export("Animals").Select(Function(a) CStr(a("WorkNumber"))).OrderBy(Function(n) n))
        Dim cow = export("Animals").Single(Function(a) CStr(a("WorkNumber")) = "C20")
        ' The export links events to animals by its own Id, so the cow's events are found through
        ' the Id the export gave it and compared as kind and date text.
        Assert.Contains("12 01/03/2025", export("Events").Where(Function(ev) CStr(ev("AffectedAnimalId")) = CStr(cow("Id"))).Select(Function(ev) CStr(ev("EventKindId")) & " " & Format(ev("EventDate").ToObject(Of Date), "dd/MM/yyyy")))
        ' The weighing names the cow by the export's Id, not by its work number, so the import has
        ' to map that Id back to Animal Number 1.
        Dim weighing As New JObject From {{"Id", Guid.NewGuid()}, {"AnimalId", cow("Id")}, {"WeighingDate", "2026-01-10T00:00:00"}, {"WeighingKindId", 1}, {"Weight", 512.5}}
        ' BreedingId is copied from the export, so the import is sent back for the same breeding
        ' the export came from.
        File.WriteAllText(Path.Combine(DataDir, "import.json"), New JObject From {{"BreedingId", export("BreedingSpecies")("BreedingId")}, {"Weighing", New JArray(weighing)}}.ToString())
        Run("mobile app")

        Dim weighed = Query(db, "SELECT * FROM [Weighings]").Rows.Cast(Of DataRow).Select(Function(r) r("Animal Number") & " " & Format(r("Date"), "dd/MM/yyyy") & " " & r("Weight"))
        Assert.Equal({"1 10/01/2026 512.5"}, weighed)
        ' The sync log records the import's count of records and errors.
        Assert.Contains("Weighings Complete. 1 record(s), 0 error(s)", File.ReadAllText(Path.Combine(DataDir, "CattleSyncLog.txt")))
    End Sub

    <Fact>
    Public Sub MobileApp_WithoutTheLicenceOption_TheCommandLineIsRefusedAndRunTpoToo()
        MakeHerd()
        File.WriteAllText(Path.Combine(DataDir, "Brisatra.udl"), "Provider=Microsoft.SQLSERVER.CE.OLEDB.3.5;Data Source=" & DataDir & "/" & vbCrLf)

        ' Without the licence option, the command-line run stops with an error-log entry.
        Assert.Contains("errlog=Brisatra: PC has no valid licence keys!", Run("command line"))
        ' The TPO window opens and then refuses the mobile app.
        Assert.Equal({"seen=frmInput", "seen=frmTPOMobExp", "seen=Not licensed for mobile App!"}, Run("tpo window").Where(Function(s) s.StartsWith("seen=")).Skip(1))
        ' No export.json is written, which shows that neither path reached the export.
        Assert.False(File.Exists(Path.Combine(DataDir, "export.json")))
    End Sub

End Class
