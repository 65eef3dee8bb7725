''' <summary>
''' Builds a selective animal report in a new Jet database. Create_SelectiveReport reads the layout
''' file of the chosen report, stores its limits and column codes, and creates a sort table whose
''' extra columns and sort index follow those codes. It also creates empty tables for report lines,
''' titles and footers. Do_SelectiveReport runs the steps in a fixed order (close any open
''' connection, create, merge, print), then picks a layout variant and width from TotalCols and
''' shows the result. Module fields carry the database path, sort key, limits and code-to-title map
''' between the steps. Two helpers rewrite UK tags and compute daily weight gain.
''' </summary>
Module rptSelectiveReporting

  ''' <summary>
  ''' Path of the temporary database made by each Create_SelectiveReport run. Do_SelectiveReport
  ''' passes it to View_Report, so it must stay set after Create closes its connection.
  ''' </summary>
  Private DB_FILE As String
  ''' <summary>
  ''' Comma-separated bracketed column titles in the order the layout file lists them. The sort
  ''' index on [Sort Table] is built from it.
  ''' </summary>
  Private SortKey As String
  Private TotalCols As Short
  ''' <summary>
  ''' Maps a column code (0 to 150) to its bracketed title. Create fills it for each code the layout
  ''' file lists, and stores "" for codes Column_Title does not know.
  ''' </summary>
  Private Index(150) As String
  Private Sex() As String = {"", "Male", "Female", "Bull"}
  ''' <summary>
  ''' The limits of the layout file's second line, read by Create: column code, from, to. Merge reports only the
  ''' animals whose value of each limited column lies within one of that column's ranges.
  ''' </summary>
  Private Limits As New List(Of String())

  'Data Access Objects
  Private Temp As New ADODB.Connection
  Private Animals As New ADODB.Recordset
  Private Calvings As New ADODB.Recordset
  Private Codes As New ADODB.Recordset
  Private Misc As New ADODB.Recordset
  Private Notifications As New ADODB.Recordset
  Private Parents As New ADODB.Recordset
  Private Recording As New ADODB.Recordset
  Private Snap As New ADODB.Recordset
  Private Snap2 As New ADODB.Recordset
  Private Weeks As New ADODB.Recordset
  Private Weighings As New ADODB.Recordset

  Private T() As String = {"Cow Records", "Calf Records", "Bull Records"}
  Private Report_IsRunning As Boolean = False

  ''' <summary>
  ''' adStateOpen is 1. Create ends by closing Temp, so this only has work to do when an earlier run
  ''' failed partway with the connection still open. Without it, Temp.Open in Create would fail on
  ''' an open connection.
  ''' </summary>
  Sub Clear_SelectiveReport()

    If Temp.State = 1 Then Temp.Close()

  End Sub

  ''' <summary>
  ''' Rebuilds the report database from nothing on every run. It reads the layout file into Limits,
  ''' SortKey and Index, and leaves Temp closed when it returns.
  ''' </summary>
  Sub Create_SelectiveReport()

    Dim CatX As New ADOX.Catalog
    Dim Available, Col, i As Short
    Dim Col_Names, Title, Comma, Data_Type As String
    ' FreeFile gives an unused file number, so this read does not clash with other files the
    ' program has open.
    Dim F As Short = FreeFile()
    Dim SourceFile As String
    Dim Header(2), Sheaf() As String
    ' Each run gets a new temporary file, so the tables below never already exist when they are
    ' created.
    DB_FILE = Get_TempFile("REPORT")
    CatX.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
            & DB_FILE & ";Jet OLEDB:Engine Type=5")
    ' The catalog keeps its own connection to the new file. It is closed here so the database is
    ' reached only through Temp from now on.
    CType(CatX.ActiveConnection, ADODB.Connection).Close()
    Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

    '=== Create Tables ===

    Col_Names = "CREATE TABLE [Sort Table] ([Ear Number] TEXT (10)"
    ' [Animal Number] and [Type] are always present, whatever columns the layout chooses.
    Col_Names = Col_Names & ",[Animal Number] LONG, [Official Tag] TEXT (20)"
    Col_Names = Col_Names & ",[Type] INTEGER"

    '=== Add required columns ===

    SourceFile = DATA_PATH & "DAT\" & PREFIX & "SRP" & Format(RepNo, "00") & ".DAT"
    FileOpen(F, SourceFile, OpenMode.Input)
    ' The Finally closes the file number even when an Input call fails on a short or malformed
    ' file. The exception still reaches Do_SelectiveReport.
    Try

    ' Cleared so limits from the previous report do not carry over into this one.
    Limits.Clear()

    '=== The first line (the sort: the columns in their order) is skipped, the second holds the limits ===

    For Available = 1 To 2

      ' Each line starts with a count. For example, 2 on the limits line means two code/from/to
      ' triples follow.
      Input(F, Col)

      For i = 1 To Col

        Input(F, Header(0))
        ' Only the limits line carries a range after each code. The first line holds bare codes,
        ' so reading three values there would misalign every later read.
        If Available = 2 Then Input(F, Header(1)) : Input(F, Header(2))
        If Available = 2 Then Limits.Add(New String() {Header(0), Header(1), Header(2)})

      Next i

    Next Available

    SortKey = ""
    ' Available is reused as the count of the final list of codes. Those codes set both the extra
    ' table columns and the sort order.
    Input(F, Available)
    For i = 1 To Available

      Data_Type = ""
      Comma = ""
      ' A comma is needed only once SortKey already holds a title. Codes without a title add
      ' nothing, so no stray commas appear.
      If Trim(SortKey) <> "" Then Comma = ","
      Input(F, Header(0))

      ' Data_Type is reset to "" before each call because Column_Title leaves it unchanged for
      ' codes 1 and 8 and for unknown codes.
      Title = Column_Title(Header(0), Data_Type)

      ' The code arrives as text and is converted to an array index here. A code outside 0 to 150
      ' raises an error.
      Index(Header(0)) = Title

      If Trim(Title) <> "" Then SortKey = SortKey & Comma & Title

      ' Codes 1 and 8 return a title but no type. They join the sort key but are not added as
      ' columns again, because the table already has them.
      If Trim(Data_Type) <> "" Then Col_Names = Col_Names & "," & Title & " " & Data_Type

    Next i
    Finally
      FileClose(F)
    End Try

    ' The table definition is finished only after the file has been read, because the column list
    ' depends on it.
    Col_Names = Col_Names & ")"
    Temp.Execute(Col_Names)

    ' With no usable codes, the report is ordered by tag columns, which always exist.
    If SortKey = "" Then SortKey = "[Ear Number],[Official Tag]"

    ' Jet allows at most ten fields in an index, so only the first ten columns are indexed.
    Col_Names = "CREATE INDEX [Sort Index] ON [Sort Table] (" _
                    & String.Join(",", Split(SortKey, ",").Take(10)) & ")"
    Temp.Execute(Col_Names)

    ' Each printed report line is stored with its line number as the primary key, so line numbers
    ' must be unique.
    Col_Names = "CREATE TABLE [Report Table] ([Line Number] INTEGER, [Content] TEXT (255)"
    Col_Names = Col_Names & ",CONSTRAINT [Main Index] PRIMARY KEY ([Line Number]))"
    Temp.Execute(Col_Names)

    ' Empty tables. Later steps and the viewer read headings and footers from them.
    Col_Names = "CREATE TABLE [Report Titles] ([Heading 1] TEXT (255),[Heading 2] TEXT (255))"
    Temp.Execute(Col_Names)

    Col_Names = "CREATE TABLE [Report Footers] ([Footer 1] TEXT (255),[Footer 2] TEXT (255)"
    Col_Names = Col_Names & ",[Footer 3] TEXT (255),[Footer 4] TEXT (255))"
    Temp.Execute(Col_Names)

    ' Closing here matches Clear_SelectiveReport's check.
    Temp.Close()

  End Sub

  ''' <summary>
  ''' The column title ([Name]) of a column code of the layout file, and its data type in [Sort Table] (none for the
  ''' tag columns, which are always there); "" for a code that names no column. frmSelectiveReports lists the columns
  ''' by these titles.
  ''' </summary>
  Function Column_Title(ByVal Code As Short, ByRef Data_Type As String) As String

    ' Any code without a Case, such as 20 or 100, returns "".
    Dim Title As String = ""

      ' Codes with no Case, such as 20 or 21, leave Title empty and add neither a column nor a sort
      ' field.
      Select Case Code

        Case 1
          Title = "[Ear Number]"

        Case 2
          Title = "[Date of Birth]"
          Data_Type = "DATETIME"

        Case 3
          Title = "[Age]"
          Data_Type = "SINGLE"

        Case 4
          Title = "[Sex]"
          Data_Type = "INTEGER"

        Case 5
          Title = "[Genetic Sire]"
          Data_Type = "TEXT (10)"

        Case 6
          Title = "[Genetic Dam]"
          Data_Type = "TEXT (10)"

        Case 7
          Title = "[Breed]"
          Data_Type = "TEXT (6)"

        Case 8
          Title = "[Official Tag]"

        Case 9
          Title = "[Name]"
          Data_Type = "TEXT (30)"

        Case 10
          Title = "[Comment]"
          Data_Type = "TEXT (30)"

        Case 11
          Title = "[Status]"
          Data_Type = "INTEGER"

        Case 12
          Title = "[Sub Status]"
          Data_Type = "INTEGER"

        Case 13
          Title = "[Premium Status]"
          Data_Type = "INTEGER"

        Case 14
          Title = "[CCD Number]"
          Data_Type = "TEXT (25)"

        Case 15
          Title = "[First Premium Date]"
          Data_Type = "DATETIME"

        Case 16
          Title = "[Second Premium Date]"
          Data_Type = "DATETIME"

        Case 17
          Title = "[Condition Score]"
          Data_Type = "SINGLE"

        Case 18
          Title = "[Lactation Number]"
          Data_Type = "INTEGER"

        Case 19
          Title = "[Last Calved]"
          Data_Type = "DATETIME"

        Case 22
          Title = "[Dried Off]"
          Data_Type = "DATETIME"

        Case 23
          Title = "[Times Served]"
          Data_Type = "INTEGER"

        Case 24
          Title = "[Last Served]"
          Data_Type = "DATETIME"

        Case 25
          Title = "[Bull Used]"
          Data_Type = "TEXT (20)"

        Case 26
          Title = "[Expected Calving]"
          Data_Type = "DATETIME"

        Case 27
          Title = "[Conception]"
          Data_Type = "INTEGER"

        Case 30
          Title = "[Current Group]"
          Data_Type = "TEXT (6)"

        Case 31
          Title = "[Current Location]"
          Data_Type = "TEXT (6)"

        Case 32
          Title = "[Date Moved]"
          Data_Type = "DATETIME"

        Case 36
          Title = "[Purchase Price]"
          Data_Type = "INTEGER"

        Case 37
          Title = "[Cull Code]"
          Data_Type = "TEXT (6)"

        Case 38
          Title = "[Date Sold]"
          Data_Type = "DATETIME"

        Case 39
          Title = "[Sold To]"
          Data_Type = "TEXT (6)"

        Case 40
          Title = "[Dead Weight]"
          Data_Type = "SINGLE"

        Case 41
          Title = "[Sale Price]"
          Data_Type = "SINGLE"

        Case 45
          Title = "[Latest Weight]"
          Data_Type = "SINGLE"

        Case 46
          Title = "[DLWG]"
          Data_Type = "SINGLE"

        Case 47
          Title = "[DLWG On Cow]"
          Data_Type = "SINGLE"

        Case 48
          Title = "[DLWG Off Cow]"
          Data_Type = "SINGLE"

        Case 49
          Title = "[Margin]"
          Data_Type = "SINGLE"

        Case 50
          Title = "[Margin Per Day]"
          Data_Type = "SINGLE"

        Case 51
          Title = "[Purchase Price per kg]"
          Data_Type = "SINGLE"

        Case 52
          Title = "[Sale Price per kg]"
          Data_Type = "SINGLE"

        Case 53
          Title = "[Date Bought]"
          Data_Type = "DATETIME"

        Case 54
          Title = "[Bought From]"
          Data_Type = "TEXT (6)"

        Case 55
          Title = "[SCP Claimed]"
          Data_Type = "INTEGER"

        Case 56
          Title = "[HLCA Claimed]"
          Data_Type = "INTEGER"

        Case 57
          Title = "[Grade]"
          Data_Type = "TEXT (10)"

        Case 58
          Title = "[Genetic Sire Tag]"
          Data_Type = "TEXT (20)"

        Case 59
          Title = "[Genetic Dam Tag]"
          Data_Type = "TEXT (20)"

        Case 60
          Title = "[Electronic Tag]"
          Data_Type = "TEXT (20)"

        Case 61
          Title = "[Peak Yield]"
          Data_Type = "SINGLE"

        Case 62
          Title = "[Gestation]"
          Data_Type = "INTEGER"

        Case 63
          Title = "[Services]"
          Data_Type = "INTEGER"

        Case 64
          Title = "[Males]"
          Data_Type = "INTEGER"

        Case 65
          Title = "[Females]"
          Data_Type = "INTEGER"

        Case 66
          Title = "[Twins]"
          Data_Type = "INTEGER"

        Case 67
          Title = "[Sale Type]"
          Data_Type = "TEXT (1)"

        Case 68
          Title = "[DLWG Purchase]"
          Data_Type = "SINGLE"

        Case 71
          Title = "[Last Calfs Sire]"
          Data_Type = "TEXT (20)"

        Case 72
          Title = "[Colour]"
          Data_Type = "TEXT (6)"

        Case 73
          Title = "[Stillborns]"
          Data_Type = "INTEGER"

        Case 74
          Title = "[Replaced By]"
          Data_Type = "TEXT (20)"

        Case 75
          Title = "[First Premium Due]"
          Data_Type = "DATETIME"

        Case 76
          Title = "[Second Premium Due]"
          Data_Type = "DATETIME"

        Case 78
          Title = "[Surrogate Dam]"
          Data_Type = "TEXT (10)"

        Case 79
          Title = "[Surrogate Dam Tag]"
          Data_Type = "TEXT (20)"

        Case 80
          Title = "[Date Registered]"
          Data_Type = "DATETIME"

        Case 81
          Title = "[Passport Type]"
          Data_Type = "INTEGER"

        Case 82
          Title = "[Method Used]"
          Data_Type = "INTEGER"

        Case 83
          Title = "[Calving Score]"
          Data_Type = "TEXT (6)"

        Case 84
          Title = "[First Premium Value]"
          Data_Type = "SINGLE"

        Case 85
          Title = "[Second Premium Value]"
          Data_Type = "SINGLE"

        Case 86
          Title = "[Slaughter Premium Date]"
          Data_Type = "DATETIME"

        Case 87
          Title = "[Slaughter Premium Value]"
          Data_Type = "SINGLE"

        Case 88
          Title = "[30 Month Date]"
          Data_Type = "DATETIME"

        Case 89
          Title = "[Date Castrated]"
          Data_Type = "DATETIME"

        Case 90
          Title = "[Target Weight]"
          Data_Type = "SINGLE"

        Case 91
          Title = "[Sire Breed]"
          Data_Type = "TEXT (6)"

        Case 92
          Title = "[Dam Breed]"
          Data_Type = "TEXT (6)"

        Case 93
          Title = "[Purchase Invoice Number]"
          Data_Type = "TEXT (10)"

        Case 94
          Title = "[Sales Invoice Number]"
          Data_Type = "TEXT (10)"

        Case 95
          Title = "[Dams Sire]"
          Data_Type = "TEXT (10)"

        Case 96
          Title = "[Dams Dam]"
          Data_Type = "TEXT (10)"

        Case 97
          Title = "[Days on Farm]"
          Data_Type = "INTEGER"

        Case 98
          Title = "[Date Replaced]"
          Data_Type = "DATETIME"

        Case 99
          Title = "[Purchase Age]"
          Data_Type = "INTEGER"

        Case 101
          Title = "[24 Month Date]"
          Data_Type = "DATETIME"

        Case 102
          Title = "[Dams Sire Breed]"
          Data_Type = "TEXT (6)"

        Case 103
          Title = "[Dams Dam Breed]"
          Data_Type = "TEXT (6)"

        Case 104
          Title = "[Date Grouped]"
          Data_Type = "DATETIME"

        Case 105
          Title = "[FCI]"
          Data_Type = "INTEGER"

        Case 106
          Title = "[PCI]"
          Data_Type = "INTEGER"

        Case 107
          Title = "[Current Recording]"
          Data_Type = "SINGLE"

        Case 108
          Title = "[Previous Recording]"
          Data_Type = "SINGLE"

        Case 109
          Title = "[Peak Yield]"
          Data_Type = "SINGLE"

        Case 110
          Title = "[Days in Milk]"
          Data_Type = "INTEGER"

        Case 111
          Title = "[Expected Dry]"
          Data_Type = "DATETIME"

        Case 112
          Title = "[Days Dry]"
          Data_Type = "INTEGER"

        Case 113
          Title = "[Change L/Week]"
          Data_Type = "SINGLE"

        Case 114
          Title = "[Weeks < Par]"
          Data_Type = "INTEGER"

        Case 115
          Title = "[Total Yield]"
          Data_Type = "SINGLE"

        Case 116
          Title = "[305 Day Yield]"
          Data_Type = "SINGLE"

        Case 117
          Title = "[Last Oestrus]"
          Data_Type = "DATETIME"

        Case 118
          Title = "[Concs / Feed]"
          Data_Type = "SINGLE"

        Case 119
          Title = "[Kg / Litre]"
          Data_Type = "SINGLE"

        Case 120
          Title = "[Butterfat]"
          Data_Type = "SINGLE"

        Case 121
          Title = "[Protein]"
          Data_Type = "SINGLE"

        Case 122
          Title = "[Lactose]"
          Data_Type = "SINGLE"

        Case 123
          Title = "[Cell Count]"
          Data_Type = "SINGLE"

        Case 124
          Title = "[Butterfat Weight]"
          Data_Type = "SINGLE"

        Case 125
          Title = "[Protein Weight]"
          Data_Type = "SINGLE"

        Case 126
          Title = "[Lactose Weight]"
          Data_Type = "SINGLE"

        Case 127
          Title = "[Average Butterfat]"
          Data_Type = "SINGLE"

        Case 128
          Title = "[Average Protein]"
          Data_Type = "SINGLE"

        Case 129
          Title = "[Average Lactose]"
          Data_Type = "SINGLE"

        Case 130
          Title = "[Average Cell Count]"
          Data_Type = "SINGLE"

        Case 131
          Title = "[Days to Oestrus]"
          Data_Type = "INTEGER"

        Case 132
          Title = "[Days to Service]"
          Data_Type = "INTEGER"

        Case 133
          Title = "[4 Weeks MOPF]"
          Data_Type = "SINGLE"

        Case 134
          Title = "[Total MOPF]"
          Data_Type = "SINGLE"

        Case 135
          Title = "[Days in Milk P Lact]"
          Data_Type = "INTEGER"

        Case 136
          Title = "[Total Yield P Lact]"
          Data_Type = "SINGLE"

        Case 137
          Title = "[305 Day Yield P Lact]"
          Data_Type = "SINGLE"

        Case 138
          Title = "[Peak Yield P Lact]"
          Data_Type = "SINGLE"

        Case 139
          Title = "[Recording P Lact]"
          Data_Type = "SINGLE"

        Case 140
          Title = "[Milk P Lact]"
          Data_Type = "SINGLE"

        Case 141
          Title = "[Lifetime Yield]"
          Data_Type = "SINGLE"

        Case 142
          Title = "[Purchase Weight]"
          Data_Type = "SINGLE"

        Case 143
          Title = "[Date Weighed]"
          Data_Type = "DATETIME"

        Case 144
          Title = "[Birth Weight]"
          Data_Type = "SINGLE"

        Case 145
          Title = "[Last PD]"
          Data_Type = "DATETIME"

        Case 146
          Title = "[PD Result]"
          Data_Type = "INTEGER"

        Case 147
          Title = "[No of Foetus]"
          Data_Type = "INTEGER"

        Case 148
          Title = "[Alert]"
          Data_Type = "INTEGER"

        Case 149
          Title = "[Latest DLWG]"
          Data_Type = "SINGLE"

      End Select

    Return Title

  End Function

  ''' <summary>
  ''' Runs the whole report. Destination 0 or 1 opens the viewer; higher values skip the viewer
  ''' after printing. Errors are shown in a message box and recorded in ErrorFlag rather than
  ''' raised.
  ''' </summary>
  Sub Do_SelectiveReport(ByVal Heading1 As String, ByVal Heading2 As String, _
                         ByVal Destination As Short, ByVal Copies As Short, _
                         ByVal PrinterName As String)

    ' P picks a variant of the REPORT1 layout, and W is the width passed to View_Report. Both keep
    ' these defaults when TotalCols is 89 or less.
    Dim P As String = ""
    Dim W As Short = 100

    '=== Prevent Re-Entry ====

    If Report_IsRunning = True Then Exit Sub

    ' Every exception is handled inside. This means the reset of Report_IsRunning after the Try is
    ' always reached, and a failed run does not block later ones.
    Try

      ErrorFlag = False
      Report_IsRunning = True

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      ' Order matters. Clear frees any leftover connection, Create builds the tables and loads
      ' Limits, Merge filters animals against Limits, and Print fills the report.
      Clear_SelectiveReport()
      Create_SelectiveReport()
      Merge_SelectiveReport()
      Print_SelectiveReport(Destination)

      ' The first matching case wins, so the tests go from highest to lowest. For example,
      ' TotalCols 120 fails the checks for more than 146 and more than 131, then matches more than
      ' 111, giving "c" with W left at 100. TotalCols 150 gives "e" with W 120.
      Select Case TotalCols

        Case Is > 146
          P = "e"
          W = 120

        Case Is > 131
          P = "d"
          W = 110

        Case Is > 111
          P = "c"

        Case Is > 99
          P = "b"
          W = 120

        Case Is > 89
          P = "a"
          W = 110

      End Select

      If Destination < 2 _
          Then View_Report("Selective Reporting", "REPORT1" & P, _
                            Heading1, Heading2, "", Destination, _
                            Copies, 0, DB_FILE, "", "", W, False, PrinterName)

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      ' The message form is disposed on both the success and the error path.
      frmMessage.Dispose()

    Catch ex As Exception

      ErrorFlag = True
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      ' Err.Description gives the text of the exception caught here.
      System.Windows.Forms.MessageBox.Show(Err.Description, "Selective Reporting", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
      frmMessage.Dispose()

    End Try

    Report_IsRunning = False

  End Sub

  ''' <summary>
  ''' Only tags starting with "UK" change: the ninth character becomes "z" unless it is a space. For
  ''' example, "UK123456700123" becomes "UK123456z00123". Any other tag is returned unchanged.
  ''' </summary>
  Public Function Format_Tag(ByVal Ear_Tag As String) As String

    If Left(Ear_Tag, 2) = "UK" And Mid(Ear_Tag, 9, 1) <> " " _
        Then Return Left(Ear_Tag, 8) & "z" & Mid(Ear_Tag, 10, 11) _
        Else Return Ear_Tag

  End Function

  ''' <summary>
  ''' Returns the daily weight gain between the first and last weighings in Content that fall within
  ''' the given date range. It returns 0 when no positive span of days can be formed. Content holds
  ''' fixed 17-character records, with the weight in characters 1 to 7 and the date in characters 9
  ''' to 16.
  ''' </summary>
  Public Function Get_DLWG(ByVal Content As String, ByVal Start_Date As Date, _
                           ByVal End_Date As Date, ByVal DOB As Date, _
                           ByVal DefaultWeight As Single)

    ' W is the next slot to fill, counting down. The first match goes into slot 1 and every later
    ' match overwrites slot 0.
    Dim W As Short = 2

    ' - - Get Strtweight and EndWeight Values - 

    Dim i As Short
    Dim WeightyDate(2) As Date
    For i = 0 To 1
      ' Both slots start on the same fixed date. If nothing matches, Days is 0 and the function
      ' returns 0.
      WeightyDate(i) = "01/01/1980"
    Next i

    Dim Weighty(2) As Single

    For i = 0 To 1
      Weighty(i) = 0.0
    Next i

    Dim Days As Integer

    Dim WtDate As Date
    ' The number of whole records, from the length divided by 17. For example, 34 characters gives
    ' 2 records.
    Dim j As Short = CShort(Len(Content) / 17)

    ' Records are read from last to first. Slot 1 therefore ends up with the last matching record
    ' and slot 0 with the first.
    For i = j To 1 Step -1
      WtDate = CDate(Mid(Content, (17 * (i - 1)) + 9, 8))
      If WtDate >= Start_Date And WtDate <= End_Date Then
        If W > 0 Then W -= 1
        WeightyDate(W) = WtDate
        Weighty(W) = CSng(Val(Mid(Content, (17 * (i - 1)) + 1, 7)))
      End If
    Next i

    ' When only one weighing matches and its weight is non-zero, the gain is measured from birth.
    ' DOB and DefaultWeight act as the starting point.
    If W = 1 And Weighty(1) <> 0 Then
      WeightyDate(0) = DOB
      Weighty(0) = DefaultWeight
    End If

    ' Worked example: 250 kg in slot 0 and 310 kg in slot 1, 60 days apart, gives (310 - 250) / 60
    ' = 1.0 per day.
    Days = CInt(DateDiff(DateInterval.Day, WeightyDate(0), WeightyDate(1)))

    ' A zero or negative span returns 0 rather than dividing by it.
    If Days > 0 Then Return (Weighty(1) - Weighty(0)) / Days

    Return 0

  End Function

End Module
