''' <summary>
''' COW13 through its own window: a version-12 business database is built in a folder of the test's own
''' (by COW13's builder, then marked version 12 and given rows), Start is clicked, and the file is read back.
''' One class, so the tests, which share the program's module-level state, run one at a time.
''' </summary>
Public Class ConversionTests
    Implements IDisposable

    ''' <summary>
    ''' Root is one folder per test process. It holds the registry home set in the shared
    ''' constructor. Dispose removes only DataDir, so registry values written by one test remain for
    ''' later tests in the same run.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "cow13-tests-" & Diagnostics.Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test converts its own file in its own
    ''' folder.
    ''' </summary>
    Private ReadOnly DataDir As String = Path.Combine(Root, Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The one business every test converts in place. Run, Read and AddRow all open this file.
    ''' </summary>
    Private ReadOnly OldFile As String = Path.Combine(DataDir, "BUS1", "DAIRY.MDB")

    ''' <summary>
    ''' Runs once, before the first instance, so the registry store is moved before the
    ''' constructor's Set_RegistryKey.
    ''' </summary>
    Shared Sub New()
        ' Mono keeps the registry under $HOME/.mono/registry and reads HOME once, when the process starts, so
        ' the tests point its user store at a home of their own.
        GetType(Object).Assembly.GetType("Microsoft.Win32.KeyHandler").GetField("user_store", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Path.Combine(Root, "home", ".mono", "registry"))
    End Sub

    ''' <summary>
    ''' Runs before every test, so each test starts from a newly built version-12 file.
    ''' </summary>
    Public Sub New()
        ' Get_Config leaves PROG_PATH empty on Linux, so DAT\CATCODE.DAT is read from the current folder,
        ' the program's folder, where it ships.
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmConversion13).Assembly.Location)
        Directory.CreateDirectory(Path.Combine(DataDir, "DAT"))
        Directory.CreateDirectory(Path.Combine(DataDir, "BUS1"))
        ' A driver count of 1 makes the conversion look only at BUS1.
        File.WriteAllText(Path.Combine(DataDir, "DAT", "COWDRVR.DAT"), "1" & vbCrLf)
        ' PRODUCT is set before Get_Config. The data folder is then written to the registry, with
        ' the trailing "/".
        PRODUCT = "DAIRY"
        Get_Config()
        Set_RegistryKey("Folder for Data Files", DataDir & "/")

        ' Create_BusDb builds the file named by the shared BUS_FILE, so DATA_PATH and BUS_FILE
        ' must be set first.
        DATA_PATH = DataDir & "/"
        BUS_FILE = OldFile
        Create_BusDb()
        ' The doubled quote stores an apostrophe. The tests then check that conversion turns it
        ' into a backquote, and that a skipped file keeps it.
        Run("UPDATE [Business Parameters] SET [Version Number] = 12, [Business Name] = 'O''Neil Farm'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(DataDir, True)
    End Sub

    ''' <summary>Opens the window, clicks Start and closes the "Conversion Complete." box when it shows.</summary>
    Private Sub Convert()
        ' The timer closes every open form other than Form1. Its ticks run while the modal
        ' "Conversion Complete." box pumps messages.
        Dim Form1 As New frmConversion13
        Directory.CreateDirectory(Path.Combine(DataDir, "temp"))
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    ' ToList takes a snapshot, because closing a form changes
                                    ' Application.OpenForms.
                                    For Each Box In Application.OpenForms.OfType(Of Form)().Where(Function(F) F IsNot Form1).ToList()
                                        Box.Close()
                                    Next
                                End Sub
        Form1.Show()
        ' Clean_UpFiles deletes every *.MDB in the temp folder: this run uses one of its own.
        TEMP_PATH = Path.Combine(DataDir, "temp") & "/"
        Closer.Start()
        ' The conversion runs on this thread. The click returns only after the timer has closed
        ' the message box.
        Form1.ButtonStart.PerformClick()
        ' Stopping the timer keeps it from closing forms in a later test.
        Closer.Stop()
        ' Form1 is disposed only once the Start handler has closed it, which shows the conversion
        ' ran through.
        Assert.True(Form1.IsDisposed)
    End Sub

    ''' <summary>
    ''' Each call opens and closes its own connection, so the file is not held open while the form
    ''' converts it.
    ''' </summary>
    Private Sub Run(ByVal Sql As String)
        Dim Cn As New ADODB.Connection
        Cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile)
        Cn.Execute(Sql)
        Cn.Close()
    End Sub

    ''' <summary>
    ''' An empty Field asks for the row count instead of a value. The static cursor is what makes
    ''' RecordCount an exact count. Otherwise the field is read from the first row, so the query
    ''' must return a row.
    ''' </summary>
    Private Function Read(ByVal Sql As String, ByVal Field As String) As Object
        Dim Cn As New ADODB.Connection, Rs As New ADODB.Recordset
        Cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile)
        Rs.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Assigning to the function name sets the return value, and the cleanup below still runs.
        Read = If(Field = "", Rs.RecordCount, Rs.Fields(Field).Value)
        Rs.Close()
        Cn.Close()
    End Function

    ''' <summary>
    ''' Adds a row with every column filled as the product fills it (text blank, numbers 0, dates 01/01/2000),
    ''' apart from the columns given as "[Column]=literal".
    ''' </summary>
    Private Sub AddRow(ByVal Table As String, ByVal ParamArray Values As String())
        ' Unlike COW11's helper, given values go straight into the INSERT, so no later UPDATE or
        ' Animal Number 0 is needed.
        Dim Names As New List(Of String), Literals As New List(Of String)
        Dim Columns As New DataTable, Con As New OleDb.OleDbConnection("Data Source=" & OldFile)
        Con.Open()
        Call New OleDb.OleDbDataAdapter("SELECT * FROM [" & Table & "]", Con).Fill(Columns)
        Con.Close()
        For Each Column As DataColumn In Columns.Columns
            Dim Name = "[" & Column.ColumnName & "]"
            ' A value is matched only when it starts with "[Column]=" exactly, with no spaces
            ' around "=". A value naming no column is ignored.
            Dim Given = Values.FirstOrDefault(Function(V) V.StartsWith(Name & "="))
            Names.Add(Name)
            ' Name.Length + 1 skips the name and the "=". Example: "[Quantity]=2.5" with Name
            ' "[Quantity]" (10 characters) gives "2.5".
            Literals.Add(If(Given IsNot Nothing, Given.Substring(Name.Length + 1),
                         If(Column.DataType Is GetType(String), "' '", If(Column.DataType Is GetType(Date), "#01/01/2000#", "0"))))
        Next
        Run("INSERT INTO [" & Table & "] (" & String.Join(",", Names) & ") VALUES (" & String.Join(",", Literals) & ")")
    End Sub

    <Fact>
    Public Sub Start_converts_a_version_12_database_to_version_13()
        ' Three cases in one row. The null Date Grouped must become 01/01/1980. Last Served drives
        ' the new Calving Due. Date Replaced must come through unchanged.
        AddRow("Cow Records", "[Animal Number]=1", "[Name]='O''Neil'", "[Date Grouped]=NULL",
               "[Times Served]=1", "[Last Served]=#05/01/2020#", "[Date Replaced]=#03/05/2018#")
        ' A second cow, to check that the row count stays at 2.
        AddRow("Cow Records", "[Animal Number]=2", "[Ear Number]='UK2'")
        ' The null Calf 2 ID must become ten spaces, not "".
        AddRow("Calvings", "[Animal Number]=1", "[Calf 2 ID]=NULL", "[Calf 1 Tag]='UK3'")
        AddRow("Health", "[Animal Number]=1", "[Date]=#12/25/2019#", "[Quantity]=2.5", "[Duration]=3", "[Total Quantity]=7.5")
        AddRow("Health", "[Animal Number]=2", "[Sequence]=1")
        ' Calving Due in PDs is copied as given, not worked out again.
        AddRow("PDs", "[Animal Number]=1", "[Calving Due]=#02/10/2021#")
        ' Columns a version-12 file already holds (from version 11) are copied, not reset.
        AddRow("Groups", "[Animal Number]=1", "[Haulier]='HAUL'", "[Vehicle Number]='AB12 CDE'")
        AddRow("Anilog History", "[Group]=2")
        AddRow("Anilog New Tags", "[Date of Birth]=#04/03/2015#", "[Sex]='F'", "[Breed]='HF'", "[Group]=4")
        ' Empty (null) fields: text is copied as empty and numbers as 0.
        AddRow("Movements", "[Animal Number]=1", "[Comment]=NULL")
        AddRow("Pharmacy", "[Batch Number]=NULL", "[Supplier]=NULL")
        Run("UPDATE [Business Parameters] SET [Address 4] = NULL, [Fax Number] = NULL, [Email Address] = NULL")
        AddRow("Monthly Yields", "[Quantity 1]=NULL", "[Value 2]=NULL")
        AddRow("Other Statistics", "[Value 3]=NULL")
        AddRow("Health Plan", "[Omit from Occurrences]=NULL")
        ' The null Date Out must become 01/01/1980.
        AddRow("Services", "[Animal Number]=1", "[Date Out]=NULL")

        Convert()

        Assert.Equal(13, Read("SELECT * FROM [Business Parameters]", "Version Number"))
        Assert.Equal("O`Neil Farm", Read("SELECT * FROM [Business Parameters]", "Business Name"))
        Assert.Equal(2, Read("SELECT * FROM [Cow Records]", ""))
        Dim Cow1 = "SELECT * FROM [Cow Records] WHERE [Animal Number] = 1"
        Assert.Equal("O`Neil", Read(Cow1, "Name"))
        Assert.Equal(#1/1/1980#, Read(Cow1, "Date Grouped"))
        ' Calving Due is Last Served plus 283 days: 1 May 2020 plus 283 days is 8 February 2021.
        Assert.Equal(#5/1/2020#.AddDays(283), Read(Cow1, "Calving Due"))
        Assert.Equal(#3/5/2018#, Read(Cow1, "Date Replaced"))
        Assert.Equal(Space(10), Read("SELECT * FROM [Calvings]", "Calf 2 ID"))
        Assert.Equal("UK3", Read("SELECT * FROM [Calvings]", "Calf 1 Tag"))
        Assert.Equal(2, Read("SELECT * FROM [Health]", ""))
        Dim Health1 = "SELECT * FROM [Health] WHERE [Animal Number] = 1"
        Assert.Equal(#12/25/2019#, Read(Health1, "Date"))
        ' Quantity and Total Quantity are Single (2.5F, 7.5F) and Duration is Integer.
        ' Assert.Equal compares by type, so the column types are checked too.
        Assert.Equal({2.5F, 3, 7.5F}, {Read(Health1, "Quantity"), Read(Health1, "Duration"), Read(Health1, "Total Quantity")})
        Assert.Equal({"HAUL", "AB12 CDE"}, {Read("SELECT * FROM [Groups]", "Haulier"), Read("SELECT * FROM [Groups]", "Vehicle Number")})
        Assert.Equal(2, Read("SELECT * FROM [Anilog History]", "Group"))
        Dim Tag = "SELECT * FROM [Anilog New Tags]"
        Assert.Equal({#4/3/2015#, "F", "HF", 4}, {Read(Tag, "Date of Birth"), Read(Tag, "Sex"), Read(Tag, "Breed"), Read(Tag, "Group")})
        Assert.Equal(#2/10/2021#, Read("SELECT * FROM [PDs]", "Calving Due"))
        ' The code tables new in version 13 are seeded from CATCODE.DAT.
        Assert.Equal(3, Read("SELECT * FROM [Disposal Reasons]", ""))
        ' LSet pads "SL" to six characters to match the stored code.
        Assert.Equal(2, Read("SELECT * FROM [Disposal Reasons] WHERE [Code] = '" & LSet("SL", 6) & "'", "BES Ref No"))
        Assert.Equal("", Read("SELECT * FROM [Movements]", "Comment"))
        Assert.Equal({"", ""}, {Read("SELECT * FROM [Pharmacy]", "Batch Number"), Read("SELECT * FROM [Pharmacy]", "Supplier")})
        Assert.Equal({"", "", ""}, {"Address 4", "Fax Number", "Email Address"}.Select(Function(F) Read("SELECT * FROM [Business Parameters]", F)))
        ' Quantity 1 comes back as Integer 0 and Value 2 as Single 0.0F. Each assertion uses the
        ' matching type.
        Assert.Equal(0, Read("SELECT * FROM [Monthly Yields]", "Quantity 1"))
        Assert.Equal(0.0F, Read("SELECT * FROM [Monthly Yields]", "Value 2"))
        Assert.Equal(0.0F, Read("SELECT * FROM [Other Statistics]", "Value 3"))
        Assert.Equal(0, Read("SELECT * FROM [Health Plan]", "Omit from Occurrences"))
        Assert.Equal(#1/1/1980#, Read("SELECT * FROM [Services]", "Date Out"))
    End Sub

    <Fact>
    Public Sub Start_leaves_a_database_of_another_version_as_it_is()
        ' Any version other than 12 must be left as it is.
        Run("UPDATE [Business Parameters] SET [Version Number] = 11")

        Convert()

        Assert.Equal(11, Read("SELECT * FROM [Business Parameters]", "Version Number"))
        ' The apostrophe is still there, so the name was not rewritten.
        Assert.Equal("O'Neil Farm", Read("SELECT * FROM [Business Parameters]", "Business Name"))
    End Sub

    <Fact>
    Public Sub Tables_missing_from_the_old_file_keep_the_new_defaults_or_come_from_elsewhere()
        ' Six tables are dropped from the old file before converting.
        For Each Table In {"BES Parameters", "Email Parameters", "Feed Plan", "Notifications", "Society Details", "Startup Checks"}
            Run("DROP TABLE [" & Table & "]")
        Next
        ' Without Email Parameters the mail settings are read from BCMS Parameters.
        For Each Column In {"SMTP Mail Server", "Username", "Password", "SIS Source Address", "SIS Destination Address", "SIS Carbon Copy Address"}
            ' These mail columns are added to BCMS Parameters, and the conversion reads them there
            ' because Email Parameters is gone.
            Run("ALTER TABLE [BCMS Parameters] ADD COLUMN [" & Column & "] TEXT (50)")
        Next
        Run("ALTER TABLE [BCMS Parameters] ADD COLUMN [Authentication Required] INTEGER")
        Run("UPDATE [BCMS Parameters] SET [SMTP Mail Server] = 'mail.farm', [Authentication Required] = 1, [Username] = 'jo'" &
            ",[Password] = 'pw', [SIS Source Address] = 'a@farm', [SIS Destination Address] = 'b@farm', [SIS Carbon Copy Address] = 'c@farm'")

        Convert()

        ' The converted settings are in the Email Parameters row whose Breed Code is six spaces.
        Dim Email = "SELECT * FROM [Email Parameters] WHERE [Breed Code] = '" & Space(6) & "'"
        Assert.Equal("mail.farm", Read(Email, "SMTP Mail Server"))
        Assert.Equal(1, Read(Email, "Authentication Required"))
        ' The SIS Source Address and SIS Carbon Copy Address columns come through under their new
        ' names.
        Assert.Equal("a@farm", Read(Email, "Source Address"))
        Assert.Equal("c@farm", Read(Email, "Carbon Copy Address"))
        ' BES Parameters was missing, so its value is the new file's default.
        Assert.Equal(#12/31/2015#, Read("SELECT * FROM [BES Parameters]", "Last Calving Notified"))
        ' Startup Checks comes back holding rows. Society Details comes back empty.
        Assert.True(Read("SELECT * FROM [Startup Checks]", "") > 0)
        Assert.Equal(0, Read("SELECT * FROM [Society Details]", ""))
    End Sub

    <Fact>
    Public Sub Columns_missing_from_the_old_file_take_their_old_names_registry_values_or_defaults()
        ' These registry values supply three columns that the old file is about to lose.
        Set_RegistryKey("Calf Sex", "2")
        Set_RegistryKey("Convert Males to Bulls", "1")
        Set_RegistryKey("Enable Management Groups", "1")
        ' Each entry is "Table.Column" and is split on the dot, so no name here may contain a dot.
        Dim Drops = {"BCMS Parameters.BCMS Username", "BCMS Parameters.Last Premium Notified", "BES Parameters.Last Disposal Number",
                     "Calvings.Cow Docility", "Cull Codes.Disposal Reason", "Calving Codes.Calving Ease",
                     "Recording Parameters.Calf Sex", "Recording Parameters.Group for Calvings",
                     "Premium Parameters.Convert Males to Bulls", "Misc Values.Enable Management Groups",
                     "Cow Records.Herd Book No", "Calf Records.Herd Book No", "Services.Embryo Ref No", "Services.Donor Cow",
                     "Society Details.Horn"}
        For Each Drop In Drops
            Run("ALTER TABLE [" & Drop.Split("."c)(0) & "] DROP COLUMN [" & Drop.Split("."c)(1) & "]")
        Next
        ' Older names of the columns read in their place.
        Run("ALTER TABLE [BCMS Parameters] ADD COLUMN [BCMS ID] TEXT (15)")
        Run("ALTER TABLE [BCMS Parameters] ADD COLUMN [Last Premium Claimed] DATETIME")
        Run("UPDATE [BCMS Parameters] SET [BCMS ID] = '123456', [Last Premium Claimed] = #03/04/2019#")
        Run("UPDATE [BES Parameters] SET [Last Disposal Notified] = #06/06/2020#")
        Run("ALTER TABLE [Cow Records] ADD COLUMN [Year Letter Sequence] TEXT (10)")
        Run("DROP TABLE [Feed Analysis]")
        Run("CREATE TABLE [Feed Analysis] ([Code] TEXT (6), [Analysis Code] INTEGER, [Value] SINGLE)")
        Run("INSERT INTO [Feed Analysis] ([Code],[Analysis Code],[Value]) VALUES ('HAY',1,0.5)")
        ' The cow sets Horn, which its record keeps. The calf's Horn comes back as 0.
        AddRow("Cow Records", "[Animal Number]=1", "[Year Letter Sequence]='B12'", "[Horn]=2")
        AddRow("Calf Records", "[Animal Number]=2", "[Horn]=2")
        AddRow("Calvings", "[Animal Number]=1", "[Calf 1 Vigour]=3")
        AddRow("Services", "[Animal Number]=1")
        AddRow("Cull Codes", "[Code]='OLD'")
        AddRow("Society Details", "[Breed Code]='HF'")

        Convert()

        Assert.Equal("123456", Read("SELECT * FROM [BCMS Parameters]", "BCMS Username"))
        Assert.Equal(#3/4/2019#, Read("SELECT * FROM [BCMS Parameters]", "Last Premium Notified"))
        Assert.Equal(#12/31/2015#, Read("SELECT * FROM [BES Parameters]", "Last Disposal Notified"))
        Assert.Equal(0, Read("SELECT * FROM [Calvings]", "Calf 1 Vigour"))
        ' The row whose Disposal Reason column was dropped gets the six-character code shown.
        Assert.Equal("UR    ", Read("SELECT * FROM [Cull Codes] WHERE [Code] = 'OLD'", "Disposal Reason"))
        Assert.Equal(0, Read("SELECT * FROM [Calving Codes]", "Calving Ease"))
        Assert.Equal(2, Read("SELECT * FROM [Recording Parameters]", "Calf Sex"))
        Assert.Equal(1, Read("SELECT * FROM [Premium Parameters]", "Convert Males to Bulls"))
        Assert.Equal(1, Read("SELECT * FROM [Misc Values]", "Enable Management Groups"))
        Assert.Equal(LSet("B12", 20), Read("SELECT * FROM [Cow Records]", "Herd Book No"))
        Assert.Equal(2, Read("SELECT * FROM [Cow Records]", "Horn"))
        ' With no value to carry, Herd Book No is 20 spaces.
        Assert.Equal(Space(20), Read("SELECT * FROM [Calf Records]", "Herd Book No"))
        Assert.Equal(0, Read("SELECT * FROM [Calf Records]", "Horn"))
        Assert.Equal(Space(10), Read("SELECT * FROM [Services]", "Embryo Ref No"))
        Assert.Equal(Space(20), Read("SELECT * FROM [Services]", "Donor Cow"))
        Assert.Equal(0.5F, Read("SELECT * FROM [Feed Analysis] WHERE [Feed Code] = 'HAY'", "Value"))
        Assert.Equal(0, Read("SELECT * FROM [Society Details]", "Horn"))
    End Sub

End Class
