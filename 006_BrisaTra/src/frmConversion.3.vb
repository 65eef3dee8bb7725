''' <summary>
''' Converts the open business's database, older than version 14, to the current layout
''' (Run_Conversion shows it modally and restarts the program when it returns OK). Its copy
''' routines are in frmConversion.vb, frmConversion.2.vb and frmConversion.4.vb to .8.vb.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    Private Animals As New ADODB.Recordset
    Private RecCount As Integer
    Private RecNo As Integer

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

        Label2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        ProgressBar1.Visible = True

        ' Start set BUS_FILE to the open business and Run_Conversion closed cn on it. From here
        ' TEMP_FILE holds the original database and BUS_FILE the new one being built, so
        ' IsTable_Present and IsColumn_Present look at the old file.
        TEMP_FILE = BUS_FILE
        BUS_FILE = Get_TempFile("CAT")

        Label3.Text = BusStr

        ' cn is the new database and cn2 the old one; every Update routine reads from cn2
        ' through Table1 and inserts through cn.
        cn2 = New ADODB.Connection
        Table1 = New ADODB.Recordset
        cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TEMP_FILE)

        ' The old version decides which columns the Update routines read.
        Table1.Open("SELECT * FROM [Business Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Version_Number = Table1.Fields("Version Number").Value
        Table1.Close()

        Create_BusDb()
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)

        ' The animal tables come first: before version 10 the other tables find their animals
        ' by tag in the new records (Get_AnimalNumber), bulls before the cows that name them.
        Update_Records("Bull Records")
        Update_Records("Cow Records")
        Update_Records("Calf Records")

        Update_ActionList()
        Update_AgeBands()
        Update_AnilogHistory()
        Update_AnilogNewTags()
        Update_AnilogTagBucket()
        Update_APRHistory()
        Update_BCMSParameters()
        Update_ScotEIDParameters()
        Update_BullPerformance()
        Update_Calvings()
        Update_Codes()
        Update_DailyMilk()
        Update_DisposalReasons()
        Update_EmailParameters()
        Update_FeedAnalysis()
        Update_FeedBudgets()
        Update_FeedParameters()
        Update_FeedPlan()
        Update_FeedPlanDetails()
        Update_FeedPlanGroups()
        Update_FeedPrices()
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
        ' The converted database overwrites the original only after both connections are closed.
        My.Computer.FileSystem.CopyFile(BUS_FILE, TEMP_FILE, True)
        BUS_FILE = TEMP_FILE

        MsgBox("Conversion Complete.", MsgBoxStyle.Information, Me.Text)
        ' OK tells Run_Conversion to start the program again on the converted data.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Function Check_String(ByVal X As String) As String
        ' Quotes become backticks so values can sit inside single-quoted SQL literals; "O'Neil" is
        ' stored as "O`Neil".
        Check_String = Replace(X, "'", "`")
    End Function

    Private Sub frmConversion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        CleanUp_Files()
    End Sub

    Private Sub frmConversion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME
    End Sub

    ''' <summary>
    ''' Returns the new Animal Number for the animal the current Table1 row names in sField. From
    ''' version 10 that column is the Animal Number itself; before it, sField ("Metal Tag" or
    ''' "Bull Used") holds a tag, which is looked up as Official Tag in the Cow, Calf and Bull
    ''' records already converted, in that order. No match gives 0.
    ''' </summary>
    Private Function Get_AnimalNumber(ByVal sField As String) As Integer

        If sField = "Animal Number" Then Return Table1.Fields(sField).Value

        Get_AnimalNumber = 0

        Dim Metal_Tag As String = Table1.Fields(sField).Value & ""
        Dim Table_Name As Short = 0
        Dim More As Boolean = False

        Do While Table_Name < 3 And Not More
            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = cn
            Cmd.CommandText = "SELECT [Animal Number] FROM [" & T(Table_Name) & "] WHERE [Official Tag] = ?"
            Cmd.Parameters.Append(Cmd.CreateParameter("Tag", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Metal_Tag)), Metal_Tag))
            Animals.Open(Cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            More = Not Animals.EOF
            If Not More Then Table_Name += 1 Else Get_AnimalNumber = Animals.Fields("Animal Number").Value
            Animals.Close()
        Loop

    End Function

    ''' <summary>
    ''' Before version 12 the records have no Last PD; pregnancy diagnoses are kept on the
    ''' animal's Services rows (PD Result above 0, dated by PD Date). Returns the latest PD Date
    ''' of the animal on the current Table1 row in the old database, or 01/01/1980 when it has
    ''' none.
    ''' </summary>
    Private Function Get_LastPDDate() As Date

        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        Get_LastPDDate = CDate("01/01/1980")

        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = cn2
        Cmd.CommandText = "SELECT [PD Date] FROM [Services] WHERE [" & sField & "] = ? AND [PD Result] > 0 ORDER BY [PD Date] DESC"
        If Version_Number < 10 Then
            Dim Metal_Tag As String = Table1.Fields(sField).Value & ""
            Cmd.Parameters.Append(Cmd.CreateParameter("Animal", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Metal_Tag)), Metal_Tag))
        Else
            Cmd.Parameters.Append(Cmd.CreateParameter("Animal", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, Table1.Fields(sField).Value))
        End If
        Animals.Open(Cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Animals.EOF Then Get_LastPDDate = Animals.Fields("PD Date").Value
        Animals.Close()

    End Function

    ''' <summary>
    ''' Must be called after Table1 is opened, since the count comes from it.
    ''' </summary>
    Public Sub Show_ProgressBar(ByVal Title As String)
        RecNo = 1
        ' RecordCount gives a real count only with a static cursor, which is why each Update
        ' routine opens Table1 as adOpenStatic before calling this.
        RecCount = Table1.RecordCount
        Label5.Text = Title
    End Sub

    Public Sub Update_ProgressBar()

        ' RecNo is incremented before the division, so it is at least 1. With RecCount at 0 the
        ' result is Infinity, which Math.Min caps at 100.
        RecNo += 1
        ProgressBar1.Value = CInt(Math.Min(100, (RecNo / RecCount) * 100))

        ' This lets the form repaint and the bar move while the copy loop runs on the UI thread.
        System.Windows.Forms.Application.DoEvents()

    End Sub

End Class
