Imports BrisaTra

' Starts 006_BrisaTra as the program is started: frmMenu's default instance shown, its Load running the whole start
' (registry, first run, licence, data folder, business choice, Start, tree), in a process of its own with no argument
' (Child), on a registry (HOME) and data folder of the test's own; the windows it opens are answered in turn.
Public Class StartTests
    Implements IDisposable
    Private ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "brisatra-tests-" & Guid.NewGuid().ToString("N"))

    Shared Sub New()
        ' CATCODE.DAT is read from DAT\ under the program folder, which Get_Config gives as "" here.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(DataDir, "DAT"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(DataDir, True)
    End Sub

    ''' <summary>Runs Child's scenario in its own process and returns what it wrote, one "name=value" a line.</summary>
    Private Function Run(scenario As String) As String()
        Dim log = Path.Combine(DataDir, "child.log")
        Dim start As New ProcessStartInfo("mono", """" & GetType(StartTests).Assembly.Location & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = Path.Combine(DataDir, "home")
        ' The registry's machine part too (HKEY_USERS, HKEY_LOCAL_MACHINE), which Mono keeps under /etc otherwise.
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(DataDir, "registry")
        ' Closing the program deletes every *.MDB in the temp folder: it gets one of its own.
        start.EnvironmentVariables("TMPDIR") = Directory.CreateDirectory(Path.Combine(DataDir, "tmp")).FullName
        start.EnvironmentVariables("BRISATRA_SCENARIO") = scenario
        start.EnvironmentVariables("BRISATRA_DATA") = DataDir
        start.EnvironmentVariables("BRISATRA_LOG") = log
        Using child = Process.Start(start)
            Dim ended = child.WaitForExit(180000)
            If Not ended Then child.Kill()
            Assert.True(ended)
        End Using
        WaitForRestart()
        Return File.ReadAllLines(log)
    End Function

    ''' <summary>
    ''' Waits for the program the child started (it starts itself again after a conversion), found by the data folder in
    ''' its environment, to end; after three minutes it is ended.
    ''' </summary>
    Private Sub WaitForRestart()
        For Each started In Directory.GetDirectories("/proc")
            Dim waited = Stopwatch.StartNew()
            While IsRunHere(started)
                If waited.Elapsed.TotalMinutes > 3 Then Process.GetProcessById(CInt(Path.GetFileName(started))).Kill()
                Threading.Thread.Sleep(100)
            End While
        Next
    End Sub

    ''' <summary>True while the process of this /proc folder is this assembly run with this test's data folder.</summary>
    Private Function IsRunHere(started As String) As Boolean
        Try
            Return File.ReadAllText(Path.Combine(started, "cmdline")).Contains(Path.GetFileName(GetType(StartTests).Assembly.Location)) AndAlso
                File.ReadAllText(Path.Combine(started, "environ")).Split(ChrW(0)).Contains("BRISATRA_DATA=" & DataDir)
        Catch ex As IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function

    ''' <summary>Makes BUSn\Dairy.MDB with the program's own builder, named, with a password if given.</summary>
    Private Function MakeBusiness(n As Integer, name As String, Optional password As String = "") As String
        Directory.CreateDirectory(Path.Combine(DataDir, "BUS" & n))
        BUS_FILE = Path.Combine(DataDir, "BUS" & n, "Dairy.MDB")
        PROG_PATH = ""
        Create_BlankDb()
        Execute(BUS_FILE, "UPDATE [Business Parameters] SET [Business Name] = '" & name & "', [Password] = '" & password & "'")
        Return BUS_FILE
    End Function

    Private Sub Execute(db As String, ParamArray sql() As String)
        Dim cn As New ADODB.Connection
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
        For Each s In sql
            cn.Execute(s)
        Next
        cn.Close()
    End Sub

    Private Function Query(db As String, sql As String) As DataTable
        Dim result As New DataTable
        Dim c As New OleDb.OleDbConnection("Data Source=" & db)
        c.Open()
        Call New OleDb.OleDbDataAdapter(sql, c).Fill(result)
        c.Close()
        Return result
    End Function

    <Fact>
    Public Sub FirstRun_SetsUpTheDataFolderAndANewBusinessSeededWithItsCodes_ThenShowsTheTree()
        Dim seen = Run("first run")

        Assert.Equal({"seen=frmSetup: Welcome to Dairydata. Please enter the folder for the Data Files, and the Activation Key if you have one (leave it blank for the evaluation copy).",
                      "seen=frmWarning",
                      "seen=Please confirm that you wish to create a new Business, Ref 1 ?",
                      "seen=frmParameters",
                      "title=Dairydata. Dairy Management System : Home Farm" & Space(23),
                      "tree=Home Farm",
                      "Folder for Data Files=" & DataDir & "\", "Setup Complete=1", "ID=X", "Serial Number=",
                      "folders=Animal Records,Animal Occurrences,Milk Occurrences,Yield Prediction,Maintenance Routines,Feeding Parameters,BCMS,ScotEID,Harbro,Graphics,Electronic Identification,Windows Mobile,Reports",
                      "list=Ear Number,Born,Official Tag",
                      "closed, connection state=0"}, seen)
        ' The code tables come from CATCODE.DAT, all 31 sections in their order.
        Dim db = Path.Combine(DataDir, "BUS1", "Dairy.MDB")
        Assert.Equal("HF    ", Query(db, "SELECT * FROM [Breed Codes] ORDER BY [Code]").Rows(1)("Code"))
        Assert.Equal("Dry Matter", Trim(Query(db, "SELECT * FROM [Analysis Type] WHERE [Code] = 0").Rows(0)("Desc")))
        Assert.Equal("SL    ", Query(db, "SELECT * FROM [Disposal Reasons] WHERE [BES Ref No] = 2").Rows(0)("Code"))
        Assert.Equal("54K", Trim(Query(db, "SELECT * FROM [DNA/SNP Test Type] WHERE [Code] = 2").Rows(0)("Desc")))
    End Sub

    <Fact>
    Public Sub TwoBusinesses_TheUserChoosesWhichToOpen()
        MakeBusiness(1, "Home Farm")
        MakeBusiness(2, "Hill Farm")

        Dim seen = Run("choice")

        Assert.Contains("listed=1 Home Farm,2 Hill Farm", seen)
        Assert.Contains("tree=Hill Farm", seen)
        Assert.Contains("business=2", seen)
    End Sub

    <Fact>
    Public Sub BusinessPassword_AWrongOneIsRefused_TheRightOneOpens()
        MakeBusiness(1, "Home Farm", "secret")

        Dim seen = Run("password")

        Assert.Equal({"seen=frmWarning", "seen=frmInput", "seen=The password is not correct.", "seen=frmInput", "tree=Home Farm"},
                     seen.Where(Function(s) s.StartsWith("seen=") Or s.StartsWith("tree=")))
    End Sub

    <Fact>
    Public Sub ExpiredTrial_IsRefusedAndTheProgramEnds()
        Dim seen = Run("expired")

        Assert.Equal({"seen=This program has Expired. Please contact Solrevo for a new Activation Key.",
                      "seen=frmSetup: Please enter the Activation Key supplied by Solrevo.",
                      "seen=The Activation Key is not valid.",
                      "seen=frmSetup: Please enter the Activation Key supplied by Solrevo.",
                      "ID=E"}, seen)
        Assert.False(Directory.Exists(Path.Combine(DataDir, "BUS1")))
    End Sub

    <Fact>
    Public Sub OlderFile_StartAddsTheTablesAndColumnsItLacks()
        Dim db = MakeBusiness(1, "Home Farm")
        Execute(db, "DROP TABLE [Alert Codes]", "DROP TABLE [DNA/SNP Test Type]",
                "ALTER TABLE [Business Parameters] DROP COLUMN [Anilog Feature]",
                "ALTER TABLE [Business Parameters] DROP COLUMN [VAT Reg Number]",
                "ALTER TABLE [Business Parameters] DROP COLUMN [Mobile Number]",
                "ALTER TABLE [Calving Codes] DROP COLUMN [Calving Score]")

        Assert.Contains("tree=Home Farm", Run("start"))

        Assert.Equal(0, Query(db, "SELECT * FROM [Alert Codes]").Rows.Count)
        Dim params = Query(db, "SELECT * FROM [Business Parameters]").Rows(0)
        Assert.Equal(0, params("Anilog Feature"))
        Assert.Equal(Space(20), params("Mobile Number"))
        Assert.Equal(Space(20), params("VAT Reg Number"))
        Assert.Equal({"N/A", "200", "54K"}, Query(db, "SELECT * FROM [DNA/SNP Test Type] ORDER BY [Code]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Desc"))))
        Assert.All(Query(db, "SELECT * FROM [Calving Codes]").Rows.Cast(Of DataRow), Sub(r) Assert.Equal(0, r("Calving Score")))
    End Sub
End Class
