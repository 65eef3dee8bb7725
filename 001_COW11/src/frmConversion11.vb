' Converts each business database from version 10 to a newly created database by copying its
' records table by table. For each business number up to the count read from the driver file, it
' checks the stored version and points BUS_FILE at a temporary file. It calls Create_BusDb, then
' reads every row of each table from the old file through cn2 and writes it to the new file
' through cn with generated INSERT statements. Finally it copies the new file over the old one.
' Table1 is shared by every copy routine, so each routine must close it before the next one opens
' it.
Option Strict Off
Option Explicit On

Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form
    Private Animals As New ADODB.Recordset
    ''' <summary>
    ''' Reads from the original database at TEMP_FILE, while cn writes to the new database at
    ''' BUS_FILE.
    ''' </summary>
    Private cn2 As New ADODB.Connection
    ''' <summary>
    ''' Used by IsVersion_OK and by every Update_ routine, which open it, walk it and close it
    ''' again.
    ''' </summary>
    Private Table1 As New ADODB.Recordset
    Private Table2 As New ADODB.Recordset
    ''' <summary>
    ''' Progress counters that Show_ProgressBar resets for each table.
    ''' </summary>
    Private RecCount As Integer
    Private RecNo As Integer
    ''' <summary>
    ''' Holds the original database path after BUS_FILE is redirected, and is the destination of the
    ''' final overwrite.
    ''' </summary>
    Private TEMP_FILE As String

    Private T() As String = {"Cow Records", "Calf Records", "Bull Records"}

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Show_Help(Me, 0)
    End Sub

    Private Sub ButtonStart_Click(sender As Object, e As EventArgs) Handles ButtonStart.Click
        Dim Bus As Short
        Dim F As Short

        F = FreeFile()
        Label2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        ProgressBar1.Visible = True

        ' The first value in the driver file is taken as the number of businesses, stored in No.
        FileOpen(F, DRVR_FILE, OpenMode.Input)
        Input(F, No)
        FileClose(F)

        ' With No = 3 the folders BUS1, BUS2 and BUS3 are processed, and with No = 0 nothing is
        ' converted but completion is still reported.
        For Bus = 1 To No
            ' Str puts a leading space before positive numbers, so Trim is needed to make 2 give
            ' "BUS2" rather than "BUS 2".
            BusStr = Trim(Str(Bus))
            BUS_FILE = DATA_PATH & "BUS" & BusStr & "\" & PRODUCT & ".MDB"

            ' Databases whose stored version is not 10 are skipped and left unchanged.
            If IsVersion_OK() = True Then
                ' The order matters: the original path must be saved before BUS_FILE is reassigned
                ' to the temporary file that Create_BusDb and cn then use.
                TEMP_FILE = BUS_FILE
                BUS_FILE = Get_TempFile("CAT")

                Label3.Text = CStr(Bus)

                Create_BusDb()
                Try
                cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
                cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TEMP_FILE)

                ' Each routine below opens Table1 on cn2 and inserts through cn, so both
                ' connections must be open first.
                Update_Records("Bull Records")
                Update_Records("Cow Records")
                Update_Records("Calf Records")

                Update_ActionList()
                Update_AnilogHistory()
                Update_AnilogNewTags()
                Update_AnilogTagBucket()
                Update_BCMSParameters()
                Update_BullPerformance()
                Update_Calvings()
                Update_Codes()
                Update_DailyMilk()
                Update_FeedAnalysis()
                Update_FeedBudgets()
                Update_FeedParameters()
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
                Update_OtherStatistics()
                Update_Parameters()
                Update_Peaks()
                Update_Pharmacy()
                Update_Premiums()
                Update_Quota()
                Update_RecordingParameters()
                Update_Replacements()
                Update_ReTaggings()
                Update_Services()
                Update_Statistics()
                Update_WeeklyFigures()
                Update_WeeklyStatistics()
                Update_Weighings()
                Update_YieldBreakdowns()
                Update_YieldBreakdownSets()
                Update_YieldParameters()
                Update_Yields("Yield in Milk", 12, 0)
                Update_Yields("Yield Dried Off", 12, 0)
                Update_Yields("Yield Culled", 12, 0)
                Update_Yields("Yield Calvings", 1, 0)
                Update_Yields("Yield Dry", 1, 0)
                Update_Yields("Yield Culls", 1, 0)
                Update_Yields("Yield 305", 12, 0)
                Update_Yields("Yield Totals", 12, 0)
                Update_Yields("Yield Values", 30, 0)
                Catch
                    If Table1.State <> ADODB.ObjectStateEnum.adStateClosed Then Table1.Close()
                    If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
                    If cn2.State <> ADODB.ObjectStateEnum.adStateClosed Then cn2.Close()
                    Throw
                End Try

                ' Both connections are closed before the copy so that neither file is held open,
                ' and True lets the copy replace the original.
                cn.Close()
                cn2.Close()
                My.Computer.FileSystem.CopyFile(BUS_FILE, TEMP_FILE, True)
            End If
        Next Bus
        MsgBox("Conversion Complete.", MsgBoxStyle.Information, Me.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces apostrophes with backticks so text can sit inside single-quoted SQL literals, so
    ''' "Bob's" becomes "Bob`s".
    ''' </summary>
    Private Function Check_String(ByVal X As String) As String
        Check_String = Replace(X, "'", "`")
    End Function

    Private Sub frmConversion11_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on Cancel and also after a successful conversion, because the Start handler ends by
        ' closing the form.
        Clean_UpFiles()
    End Sub

    Private Sub frmConversion11_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitialiseExceptionHandling()
        Get_Setup()
        Get_Config()
        Get_DataFolder()
        Get_TempFolder()
        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        ' Depends on PREFIX, so Get_Setup must run before this line.
        DRVR_FILE = DATA_PATH & "DAT\" & PREFIX & "DRVR.DAT"
    End Sub

    Private Sub Get_Setup()

        ' MilkFlag chooses between the DAIRY/COW names and the CATTLE/CAT names, which feed the
        ' database file name and the driver file name.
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

    Private Function IsVersion_OK() As Boolean
        Dim Version As Short

        ' At this point BUS_FILE is still the original path, and both cn and Table1 are closed
        ' before returning so the caller can reopen them.
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        Table1.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        ' The version is read from the first row of Business Parameters.
        Version = Table1.Fields("Version Number").Value
        Table1.Close()
        cn.Close()
        Return Version = 10
    End Function

    ''' <summary>
    ''' Must be called after Table1 is opened, because the static cursor used by the callers gives a
    ''' real RecordCount, while a forward-only cursor reports -1.
    ''' </summary>
    Public Sub Show_ProgressBar(ByVal Title As String)
        RecNo = 1
        RecCount = Table1.RecordCount
        Label5.Text = Title
    End Sub

    Private Sub Update_ActionList()
        Table1.Open("SELECT * FROM [Action List]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Action List")

        Dim S As String
        While Not Table1.EOF
            S = "INSERT INTO [Action List] ([Animal Number],[Date],[Action])"
            ' Animal Number and Action are written without quotes, so they go in as numeric
            ' values.
            S = S & " VALUES (" & Table1.Fields("Animal Number").Value
            ' Format_Date output is wrapped in # so Jet reads it as a date literal.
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

        S = "SELECT * FROM [Anilog History] ORDER BY [Type],[Date],[Electronic Tag]"
        Table1.Open(S, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog History")

        While Not Table1.EOF
            S = "INSERT INTO [Anilog History] ([Type],[Date],[Electronic Tag]"
            S = S & ",[Sequence],[Sub Type],[Group]"
            ' Str(I) keeps a leading space, so the columns become [Data 1] to [Data 4], and the
            ' same names are used for reading below.
            For I = 1 To 4
                S = S & ",[Data" & Str(I) & "]"
            Next I
            S = S & ")"
            ' Appending "" turns a Null field into an empty string before Check_String, so Null
            ' text columns are written as ''.
            S = S & " VALUES ('" & Check_String(Table1.Fields("Type").Value & "") & "'"
            S = S & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            S = S & ",'" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & "," & Table1.Fields("Sequence").Value
            S = S & ",'" & Check_String(Table1.Fields("Sub Type").Value & "") & "'"
            ' The Group column is not read from the source and is set to 0 for every row.
            S = S & ",0"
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
            S = S & " VALUES ('" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Ear Number").Value & "") & "'"
            ' Date of Birth, Sex, Breed and Group are not copied and get fixed defaults:
            ' 01/01/1980, a single space, six spaces and 0.
            S = S & ",#01/01/1980#,' ','" & Space(6) & "',0"
            S = S & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(S)
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    Private Sub Update_AnilogTagBucket()
        Dim S As String

        S = "SELECT * FROM [Anilog Tag Bucket] ORDER BY [Electronic Tag]"
        Table1.Open(S, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog Tag Bucket")

        While Not Table1.EOF
            ' Copies the three tag columns row by row, using the same quoting and Null handling as
            ' the other Anilog tables.
            S = "INSERT INTO [Anilog Tag Bucket] ([Electronic Tag]"
            S = S & ",[Official Tag],[Ear Number])"
            S = S & " VALUES ('" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Ear Number").Value & "") & "')"
            cn.Execute(S)
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

End Class
