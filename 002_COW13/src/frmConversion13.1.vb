Option Strict Off
Option Explicit On

Partial Public Class frmConversion13
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Close raises FormClosing, so Clean_UpFiles still runs and removes any temporary
        ' databases when the user cancels.
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        ' Show_Help takes the topic id as a String, so under Option Strict Off the 0 is passed as
        ' the topic id "0".
        Show_Help(Me, 0)
    End Sub

    ''' <summary>
    ''' Converts each business in turn. It checks the version, builds a fresh database in the temp
    ''' folder and copies every table from the old file into it, then writes it over the old file. A
    ''' business that fails the version check is skipped without a message.
    ''' </summary>
    Private Sub ButtonStart_Click(sender As Object, e As EventArgs) Handles ButtonStart.Click
        Dim Bus As Short
        Dim F As Short

        ' FreeFile returns a file number that is not already open, so the driver file gets its own
        ' handle.
        F = FreeFile()
        Label2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        ProgressBar1.Visible = True

        ' DRVR_FILE is set in frmConversion13_Load, so this handler relies on Load having run.
        FileOpen(F, DRVR_FILE, OpenMode.Input)
        ' The first value in the driver file is the number of businesses, numbered from 1.
        Input(F, No)
        FileClose(F)

        ' If the driver file gives 0 or a negative count, the loop body never runs and the form
        ' goes straight to the completion message.
        For Bus = 1 To No
            ' Str puts a space before a positive number, so Trim is needed. Business 3 gives
            ' BusStr "3" and, with PRODUCT DAIRY, BUS_FILE becomes DATA_PATH & "BUS3\DAIRY.MDB".
            BusStr = Trim(Str(Bus))
            BUS_FILE = DATA_PATH & "BUS" & BusStr & "\" & PRODUCT & ".MDB"

            ' Only version 12 databases are converted; any other version is left untouched.
            If IsVersion_OK() = True Then
                ' From here TEMP_FILE holds the original database and BUS_FILE the new one being
                ' built, so IsTable_Present and IsColumn_Present look at the old file.
                TEMP_FILE = BUS_FILE
                ' Get_TempFile only picks an unused name such as CAT1.MDB in TEMP_PATH;
                ' Create_BusDb then creates the file, and its Catalog.Create needs that name to be
                ' free.
                BUS_FILE = Get_TempFile("CAT")

                Label3.Text = CStr(Bus)

                ' Create_BusDb opens and closes NewBusiness itself, so the new file is no longer
                ' held by that connection when cn opens it below.
                Create_BusDb()
                ' cn is the new database and cn2 the old one; every Update routine reads from cn2
                ' through Table1 and inserts through cn.
                cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
                cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TEMP_FILE)

                ' Each update routine opens Table1 and closes it before returning, so the next
                ' routine can open it again.
                Update_Records("Bull Records")
                Update_Records("Cow Records")
                Update_Records("Calf Records")

                Update_ActionList()
                Update_AnilogHistory()
                Update_AnilogNewTags()
                Update_AnilogTagBucket()
                Update_APRHistory()
                Update_BCMSParameters()
                Update_BESParameters()
                Update_BullPerformance()
                Update_Calvings()
                Update_Codes()
                Update_DailyMilk()
                Update_EmailParameters()
                Update_FeedAnalysis()
                Update_FeedBudgets()
                Update_FeedParameters()
                Update_FeedPlan()
                Update_Feeds()
                Update_FeedStatistics()
                Update_FeedUsage()
                Update_FertilityStatistics()
                Update_ForageParameters()
                Update_Groups()
                Update_GroupStatistics()
                Update_Headings()
                Update_Health()
                Update_HealthPlan()
                Update_HealthPlanDetails()
                Update_HerdMilkAnalysis()
                Update_IACSParameters()
                Update_MilkRecordings()
                Update_MiscValues()
                Update_MonthlyAverages()
                Update_MonthlyFigures()
                Update_MonthlyPerformance()
                Update_MonthlyYields()
                Update_Movements()
                Update_Notifications()
                Update_OtherStatistics()
                Update_Parameters()
                Update_PDs()
                Update_Peaks()
                Update_Pharmacy()
                Update_PremiumParameters()
                Update_Premiums()
                Update_Quota()
                Update_RecordingParameters()
                Update_Replacements()
                Update_ReTaggings()
                Update_Services()
                Update_SocietyDetails()
                Update_StartupChecks()
                Update_WeeklyFigures()
                Update_WeeklyStatistics()
                Update_Weighings()
                Update_YieldBreakdowns()
                Update_YieldBreakdownSets()
                Update_YieldParameters()
                ' Each second argument is the same number Create_BusDb passes to Create_Yields for
                ' that table, where it sets how many Value columns the table has.
                Update_Yields("Yield in Milk", 12, 0)
                Update_Yields("Yield Dried Off", 12, 0)
                Update_Yields("Yield Culled", 12, 0)
                Update_Yields("Yield Calvings", 1, 0)
                Update_Yields("Yield Dry", 1, 0)
                Update_Yields("Yield Culls", 1, 0)
                Update_Yields("Yield 305", 12, 0)
                Update_Yields("Yield Totals", 12, 0)
                Update_Yields("Yield Values", 30, 0)

                cn.Close()
                cn2.Close()
                ' The converted database overwrites the original only after both connections are
                ' closed.
                My.Computer.FileSystem.CopyFile(BUS_FILE, TEMP_FILE, True)
            End If
        Next Bus
        ' Me.Close raises FormClosing, whose Clean_UpFiles deletes every .MDB in TEMP_PATH,
        ' including the temporary databases already copied over the originals.
        MsgBox("Conversion Complete.", MsgBoxStyle.Information, Me.Text)
        Me.Close()
    End Sub

    Private Function Check_String(ByVal X As String) As String
        ' Quotes become backticks so values can sit inside single-quoted SQL literals; "O'Neil" is
        ' stored as "O`Neil".
        Check_String = Replace(X, "'", "`")
    End Function

    Private Sub frmConversion13_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Clean_UpFiles()
    End Sub

    ''' <summary>
    ''' Order matters: Get_Setup sets PRODUCT, which Get_Config uses for HELP_FILE and REG_KEY.
    ''' Get_DataFolder then reads REG_KEY, and DRVR_FILE needs both DATA_PATH and PREFIX.
    ''' </summary>
    Private Sub frmConversion13_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitialiseExceptionHandling()
        Get_Setup()
        Get_Config()
        Get_DataFolder()
        Get_TempFolder()
        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        ' With MilkFlag at its default of -1 this gives DATA_PATH & "DAT\COWDRVR.DAT".
        DRVR_FILE = DATA_PATH & "DAT\" & PREFIX & "DRVR.DAT"
    End Sub

    Private Sub Get_Setup()

        ' Any nonzero MilkFlag selects DAIRY and COW, including the default -1; only 0 gives
        ' CATTLE and CAT.
        If MilkFlag Then
            PRODUCT = "DAIRY"
            PREFIX = "COW"
        Else
            PRODUCT = "CATTLE"
            PREFIX = "CAT"
        End If

        APP_NAME = PRODUCT & "data"
        Me.Text = APP_NAME
    End Sub

    ''' <summary>
    ''' Reads BUS_FILE before ButtonStart moves that path into TEMP_FILE. It closes cn again so the
    ''' same connection can later open the new database.
    ''' </summary>
    Private Function IsVersion_OK() As Boolean
        Dim Version As Short

        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        Table1.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        ' The version comes from the first row, so Business Parameters must hold at least one row.
        Version = Table1.Fields("Version Number").Value
        Table1.Close()
        cn.Close()
        ' Only an exact 12 passes; a database at version 11 or 13 returns False and is left as it
        ' is.
        Return Version = 12
    End Function

    ''' <summary>
    ''' Must be called after Table1 is opened, since the count comes from it.
    ''' </summary>
    Public Sub Show_ProgressBar(ByVal Title As String)
        ' RecNo restarts at 1 for every table, so the count from the previous table does not carry
        ' over.
        RecNo = 1
        ' RecordCount gives a real count only with a static cursor.
        RecCount = Table1.RecordCount
        Label5.Text = Title
    End Sub

    Private Sub Update_ActionList()
        ' Opened static on cn2 because Show_ProgressBar takes RecordCount from Table1 straight
        ' after this.
        Table1.Open("SELECT * FROM [Action List]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Action List")

        Dim S As String
        While Not Table1.EOF
            S = "INSERT INTO [Action List] ([Animal Number],[Date],[Action])"
            ' Animal Number and Action are numeric, so they go in unquoted. The date goes between
            ' # signs in Format_Date's month-first form: day 3 of month 4 is written 04/03
            ' followed by the four-digit year.
            S = S & " VALUES (" & Table1.Fields("Animal Number").Value
            S = S & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            S = S & "," & Table1.Fields("Action").Value & ")"
            cn.Execute(S)
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    Private Sub Update_AnilogHistory()
        Dim I As Short
        Dim S As String

        ' Ordered by Type, Date and Electronic Tag, so rows reach the new table in that sequence.
        S = "SELECT * FROM [Anilog History] ORDER BY [Type],[Date],[Electronic Tag]"
        Table1.Open(S, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog History")

        While Not Table1.EOF
            S = "INSERT INTO [Anilog History] ([Type],[Date],[Electronic Tag]"
            S = S & ",[Sequence],[Sub Type],[Group]"
            ' Str keeps its leading space, giving [Data 1] to [Data 4], the names
            ' Create_AnilogHistory gives these columns.
            For I = 1 To 4
                S = S & ",[Data" & Str(I) & "]"
            Next I
            S = S & ")"
            ' Appending "" turns a null field into an empty string before it is quoted.
            S = S & " VALUES ('" & Check_String(Table1.Fields("Type").Value & "") & "'"
            S = S & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            S = S & ",'" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            ' Sequence and, below, Group are numeric and go in unquoted.
            S = S & "," & Table1.Fields("Sequence").Value
            S = S & ",'" & Check_String(Table1.Fields("Sub Type").Value & "") & "'"
            S = S & "," & Table1.Fields("Group").Value
            ' Field names are read with the same Str spacing, so the old database must also call
            ' them [Data 1] and so on.
            For I = 1 To 4
                S = S & ",'" & Check_String(Table1.Fields("Data" & Str(I)).Value & "") & "'"
            Next I
            S = S & ")"
            cn.Execute(S)

            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    Private Sub Update_AnilogNewTags()
        Dim S As String

        S = "SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]"
        Table1.Open(S, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog New Tags")

        While Not Table1.EOF
            S = "INSERT INTO [Anilog New Tags] ([Electronic Tag],[Official Tag]"
            S = S & ",[Ear Number],[Date of Birth],[Sex],[Breed],[Group]"
            S = S & ",[Comment])"
            ' Every text value gets the "" null guard and Check_String. Date of Birth is the only
            ' date and Group the only number.
            S = S & " VALUES ('" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Ear Number").Value & "") & "'"
            S = S & ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#"
            S = S & ",'" & Check_String(Table1.Fields("Sex").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Breed").Value & "") & "'," & Table1.Fields("Group").Value
            S = S & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(S)
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

End Class
