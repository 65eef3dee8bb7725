''' <summary>
''' A version-5 DAIRY.MDB for the tests, made through the Jet stand-in. Its layout is every table and
''' column frmConversion6 reads from a version-5 file and nothing more; types follow how the code uses
''' each value (T text of a width, I integer, L long, S single, D date). "Value #12 S" stands for the
''' twelve columns [Value 1] to [Value 12], named with Str() as the code names them.
''' </summary>
Module Version5

    ''' <summary>
    ''' Columns shared by the cow, calf and bull record tables, which append their own columns to
    ''' it. Each spec is "Name Type" and specs are joined by semicolons; Columns splits at the last
    ''' space, so names may hold spaces but the type token may not.
    ''' </summary>
    Private ReadOnly Records As String = "Ear Number T10;Live Flag T1;Date of Birth D;Sire T10;Sire Tag T20;Genetic Dam T10;Genetic Dam Tag T20;" &
        "Surrogate Dam T10;Surrogate Dam Tag T20;Breed T6;Colour T6;Metal Tag T20;Electronic Tag T20;Name T30;Comment T30;" &
        "Current Location T6;Date Moved D;Current Group T6;Date Grouped D;Last Claimed D;Last Health D;Last ReTagged D;Last Weighed D;" &
        "Date Bought D;Bought From T6;Purchase Price S;Purchase Invoice Number T10;Passport Type I;Method Used I;CCD Status I;" &
        "CCD Number T25;Date Registered D;Prem 1 Date D;Prem 1 Value S;Prem 2 Date D;Prem 2 Value S;Date Culled D;Cull Flag T1;" &
        "Cull Code T6;Sold To T6;Dead Weight S;Sale Price S;Sales Invoice Number T10;Grade T10;Replaced By T20;Date Replaced D;" &
        "Prem 3 Claimed I;Prem 3 Date D;Prem 3 Value S;Status I"
    ''' <summary>
    ''' The leading semicolon lets this be concatenated straight onto another spec list. It is
    ''' appended to Cow Records and Calf Records.
    ''' </summary>
    Private ReadOnly Breeding As String = ";Times Served I;First Oestrus D;Last Oestrus D;First Served D;Last Served D;Bull Used T20;Inseminator Used T6;Claimed I"
    ''' <summary>
    ''' Base columns for the code lookup tables; the tables that need more columns add them after a
    ''' semicolon.
    ''' </summary>
    Private ReadOnly Code As String = "Code T6;Desc T20;Omit from Occurrences I"
    ''' <summary>
    ''' Bull Records uses this twice: once as written, and once with "Total" replaced by "Current".
    ''' That gives ten Total columns and ten matching Current columns.
    ''' </summary>
    Private ReadOnly Bulls As String = ";Total Services I;Total Positives I;Total Negatives I;Total Wastes I;Total Males I;Total Females I;Total Male Twins I;Total Female Twins I;Total Other Twins I;Total Stillborns I"

    ''' <summary>
    ''' Keyed by table name. Create builds a table for each key, and Columns and Add look the spec
    ''' up here, so a table missing from this dictionary makes them throw.
    ''' </summary>
    Public ReadOnly Tables As New Dictionary(Of String, String) From {
        {"Business Parameters", "Business Name T32;Address #4 T32;Tel Number T20;Fax Number T20;CPH Number T14;CTSSIS Number T15;Last CTSSIS Date D;Last IPASIS Date D;Password T10;Anilog Version I;Com Port I;Version Number I"},
        {"Cow Records", Records & ";Dried Off D;Lactation Number I;Lactation Week I;First Calved D;Last Calved D;Condition Score S;Current Recording S;Previous Recording S;Current Concentrates S;Previous Concentrates S;Milk Input S;Peak Yield S;Total Yield S;305 Day Yield S;Butterfat S;Protein S;Lactose S;Cell Count S;Current MOPF S;Previous MOPF S;4 Weeks MOPF S;Current Kg / Litre S;Previous Kg / Litre S;Weeks < Par I" & Breeding},
        {"Calf Records", Records & ";Sex I;Date Castrated D" & Breeding},
        {"Bull Records", Records & ";Bull Type I;Gestation I;Current Stock I;Stock Price S" & Bulls & Bulls.Replace("Total", "Current") & ";Omit from Occurrences I"},
        {"Action List", "Metal Tag T20;Date D;Action I"},
        {"Bull Performance", "Metal Tag T20;Value #10 I"},
        {"Calvings", "Metal Tag T20;Date D;Lactation Number I;No of Calves I;Score Code T6;Bull Used T20;Calf #3 ID T10;Calf #3 Tag T20;Calf #3 Sex I;Calf #3 Colour T6;Calf #3 Status I;Peak Yield S;Total Yield S;305 Day Yield S;Butterfat S;Protein S;Lactose S;Cell Count S;Times Milked I;Production Index S;Dried Off D"},
        {"Breed Codes", Code}, {"Calving Codes", Code}, {"Colour Codes", Code}, {"Health Codes", Code}, {"Unit Codes", Code},
        {"Cull Codes", Code & ";Eligible for SPS I"},
        {"Drug Codes", Code & ";Unit Code T6"},
        {"Group Codes", Code & ";Times Milked I;Parlour Concs for Heifers S;Parlour Concs for Cows S;Total Milk S;Total Cows I;Total Concs S;Cost of Concs S;Total Other Concs S;Cost of Other Concs S;Milk Correction S;Parlour Concs S;Parlour Concs Value S;Other Concs S;Other Concs Value S"},
        {"Inseminator Records", Code & ";Date of Birth D;Total Services I;Total Positives I;Total Negatives I;Total Wastes I;Total PD Positives I;Total PD Negatives I;Comment T30"},
        {"Location Codes", Code & ";Address #4 T32;CPH Number T14;Location Type I"},
        {"Daily Milk", "Date D;Total Milk S;Total Concs S"},
        {"Drug Details", "Code T6;Date D;Quantity Purchased S;Current Stock S;Cost S;Batch Number T20;Expiry D;Withdrawal 1 I;Withdrawal 2 I;Comment T30"},
        {"Ration Analysis", "Code T6;Analysis Code I;Value F"},
        {"Feed Budgets", "Group Code T6;Sequence I;Ration Code T6;Actual Quantity S;Budget Quantity S;Price S"},
        {"Feed Parameters", "Milk Price S;Total Milk S;Total Concs S;Cost of Concs S;Total Other Concs S;Cost of Other Concs S;Total Other Feeds S;Cost of Other Feeds S"},
        {"Rations", "Code T6;Desc T20;Ration Type T1;Analysis Type T1;Price S;Omit from Occurrences I"},
        {"Feed Statistics", "Date D;Group Code T6;Total Cows I;Total Milk S;Total Concs S;Cost of Concs S;Total Other Feed S;Cost of Other Feed S;Milk Value S"},
        {"Feed Usage", "Ration Code T6;Actual Quantity S;Budget Quantity S;Value S"},
        {"Fertility Statistics", "Value #84 I;Dummy T1"},
        {"Forage Parameters", "Month #12 S"},
        {"Group Statistics", "Date D;Group Code T6;Total Milk S;Total Cows I;Total Concs S"},
        {"Headings", "Heading #5 T64;Copyright T64"},
        {"Health", "Metal Tag T20;Date D;Sequence I;Health Code T6;Drug Code T6;Quantity S;Cost S;Batch Number T20;Expiry D;Withdrawal 1 I;Withdrawal 2 I;Person T10;Comment T30"},
        {"Herd Milk Analysis", "Date D;Butterfat S;Protein S;Lactose S;Cell Count S;Bacterial Count S"},
        {"IACS Parameters", "Density Limit S;Cow LU S;Male LU S;Male 2 LU S;Heifer LU S;Heifer 2 LU S;Ewe LU S;Sheep I;Dairy LU S;Dairy Cows I;Forage Area S"},
        {"Milk Recordings", "Ear Number T10;Metal Tag T20;Group Code T6;Recording #3 S"},
        {"Misc Values", "Calf Weight S;Calf Price S;Male DLWG S;Female DLWG S;Bull DLWG S;Pence Kg LWG S;Cow Price S;Bull Price S;Verify Tags I;Show Metal Tags I;Sort By Metal Tags I;Double Spaced SRP I;Stock Control in Pharmacy I;Do Startup Checks I"},
        {"Monthly Averages", "Month I;Quantity #6 I;Value #6 S;Times Served I;Total Served I;FCI S;Total FCI I"},
        {"Monthly Figures", "Year I;Month I;Sequence I;Total Cows I;Total in Milk I;Total Culled I;Total Purchased I;Total Calvings I;Total Milk S;Total Other Milk S;Milk Quota S;Milk Price S;Butterfat S;Protein S;Lactose S;Cell Count S;Bacterial Count S;Total Concs S;Cost of Concs S;Total Other Concs S;Cost of Other Concs S;Total Other Feeds S;Cost of Other Feeds S"},
        {"Monthly Performance", "Value #160 S;Dummy T1"},
        {"Monthly Yields", "Year I;Month I;Sequence I;Quantity #24 I;Value #24 S;Total Dry I;Total Culled I;Total Purchased I;Total Entries I"},
        {"Movements", "Metal Tag T20;Date D;Sequence I;Movement Type T1;Moved From T6;Moved To T6;Registered I;Comment T30"},
        {"Other Statistics", "Group Code T6;Value #30 S;Dummy T1"},
        {"Peaks", "Heifers #12 S;Cows #12 S;Dummy T1"},
        {"Premiums", "Metal Tag T20;Date D;Sequence I;Year I;Claimed I;Comment T30"},
        {"Quota", "Year I;Sequence I;Quota S;Price S"},
        {"Recording Parameters", "Milk Region I;Milk Recording Method I;Current Recording Date D;Last Recording Date D;Previous Recording Date D;Inter Recording Change Trigger S;Drop in Yield Trigger S;Total Milk S;Current Action List Date D;Last Action List Date D;Action List Period I;Service Year Date D;Target Days for 1st Service I;Financial Year Date D;PD Period I;Dry Period I;Min Concs Cows S;Max Concs Cows S;Min Concs Heifers S;Max Concs Heifers S;In Parlour Concs Value S;Parlour Feeder Graduation S;Lead Feed Method I;Lead Feed Period I;Feed Value for Cows S;Feed Value for Heifers S;Feed Budgeting I;Bull Records I;Inseminator Records I;Calf Records I;Calf Location T6"},
        {"Replacements", "Metal Tag T20;Date D;Sequence I;Replaced By T20;Last Claimed D;Comment T30"},
        {"ReTaggings", "Metal Tag T20;Date D;Sequence I;Previous Tag T20;Comment T30"},
        {"Services", "Metal Tag T20;Date D;Sequence I;Service Type I;Bull Used T20;Inseminator Used T6;PD Date D;PD Result I;Comment T30"},
        {"Statistics", "Region I;Heifers I;Prem 1 Limit I;Prem 1 Claimed I;Prem 1 Value S"},
        {"Weekly Figures", "Metal Tag T20;Lactation Number I;Type I;Sequence I;Value S"},
        {"Weekly Statistics", "Date D;Value #56 S"},
        {"Weighings", "Metal Tag T20;Date D;Sequence I;Weight S;Comment T30"},
        {"Yield Breakdowns", "Set Number T6;Type I;Sequence I;Value #12 S"},
        {"Yield Breakdown Sets", "Set Number T6;Desc T32"},
        {"Yield Parameters", "Yield Date D;Prediction Date D"},
        {"Yield in Milk", "Type I;Sequence I;Value #12 S"}, {"Yield Dried Off", "Type I;Sequence I;Value #12 S"},
        {"Yield Culled", "Type I;Sequence I;Value #12 S"}, {"Yield Calvings", "Type I;Sequence I;Value #1 S"},
        {"Yield Dry", "Type I;Sequence I;Value #1 S"}, {"Yield Culls", "Type I;Sequence I;Value #1 S"},
        {"Yield 305", "Type I;Sequence I;Value #12 S"}, {"Yield Totals", "Type I;Sequence I;Value #12 S"},
        {"Yield Values", "Type I;Sequence I;Value #30 S"}}

    ''' <summary>Each column of a table as its name and type letter(s), the "#n" runs spelt out.</summary>
    Public Function Columns(ByVal Table As String) As List(Of String())
        ' Expands one table's spec into name/type pairs. A name containing "#n" becomes n columns,
        ' with Str(I) and its leading space inserted where "#n" stood.
        Dim Result As New List(Of String())
        For Each Spec As String In Tables(Table).Split(";"c)
            ' The type is everything after the last space, for example "T10", "S" or "D". The name
            ' is everything before it.
            Dim Name As String = Spec.Substring(0, Spec.LastIndexOf(" "c)), Type As String = Spec.Substring(Spec.LastIndexOf(" "c) + 1)
            Dim Hash As Integer = Name.IndexOf("#"c)
            ' A name without "#" is a single column and is kept exactly as written.
            If Hash < 0 Then Result.Add({Name, Type}) : Continue For
            ' The count is the digits after "#" up to the next space. For "Calf #3 ID" it is "3",
            ' and for "Value #12" it is "12".
            Dim Count As String = Name.Substring(Hash + 1).Split(" "c)(0)
            For I As Short = 1 To CShort(Count)
                ' Str(1) gives " 1", so "Calf #3 ID" yields "Calf 1 ID", "Calf 2 ID" and "Calf 3
                ' ID". "Value #12" yields "Value 1" through "Value 12", because the text before
                ' "#" is trimmed and nothing follows the count.
                Result.Add({Name.Substring(0, Hash).TrimEnd() & Str(I) & Name.Substring(Hash + 1 + Count.Length), Type})
            Next
        Next
        ' Columns come out in spec order. Create and Add both walk this list, so table layout and
        ' insert order line up.
        Return Result
    End Function

    ''' <summary>Makes the file with every table empty, then the one row the settings tables hold.</summary>
    Public Sub Create(ByVal File As String)
        ' Engine Type 5 asks the Jet provider for a Jet 4.0 format file; the tables are added
        ' through a separate ADODB connection.
        Dim Cat As New ADOX.Catalog
        Cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File & ";Jet OLEDB:Engine Type=5")
        Dim Db As New ADODB.Connection
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File)
        ' Maps the first letter of a type to a Jet SQL type. Any digits after the letter become a
        ' text width. A letter missing from this map throws when its column is built.
        Dim JetType As New Dictionary(Of Char, String) From {{"I"c, "INTEGER"}, {"L"c, "LONG"}, {"S"c, "SINGLE"}, {"F"c, "DOUBLE"}, {"D"c, "DATETIME"}, {"T"c, "TEXT"}}
        For Each Table As String In Tables.Keys
            Dim Cols As New List(Of String)
            For Each C As String() In Columns(Table)
                ' For example, "Ear Number" with "T10" becomes "[Ear Number] TEXT (10)", and
                ' "Purchase Price" with "S" becomes "[Purchase Price] SINGLE".
                Cols.Add("[" & C(0) & "] " & JetType(C(1)(0)) & If(C(1).Length > 1, " (" & C(1).Substring(1) & ")", ""))
            Next
            ' Table and column names are bracketed because they contain spaces and characters such
            ' as "/" and "<".
            Db.Execute("CREATE TABLE [" & Table & "] (" & String.Join(", ", Cols) & ")")
        Next
        ' Each settings table gets exactly one row of blanks, so code that reads the single row of
        ' such a table finds one.
        For Each Table As String In {"Business Parameters", "Feed Parameters", "Forage Parameters", "Headings", "IACS Parameters", "Misc Values", "Recording Parameters", "Statistics", "Yield Parameters"}
            Add(Db, Table)
        Next
        ' Add has just written 0 into Version Number, so the version is set afterwards to mark the
        ' file as version 5.
        Db.Execute("UPDATE [Business Parameters] SET [Version Number] = 5")
        Db.Close()
    End Sub

    ''' <summary>
    ''' Inserts one row: the given name/value pairs, and every other column a blank of its type (text as
    ''' spaces to its width, as the product stores it; numbers 0; dates 1 January 2000).
    ''' </summary>
    Public Sub Add(ByVal Db As ADODB.Connection, ByVal Table As String, ByVal ParamArray Pairs() As Object)
        ' Values are passed as positional "?" parameters rather than spliced into the SQL, so text
        ' and dates need no quoting.
        Dim Cmd As New ADODB.Command With {.ActiveConnection = Db}
        Dim Names As New List(Of String)
        For Each C As String() In Columns(Table)
            Dim Value As Object
            ' Blanks depend on the type letter. For "T6" the value is six spaces, for "D" it is 1
            ' January 2000, and for every other letter (I, L, S, F) it is 0.
            Select Case C(1)(0)
                Case "T"c : Value = Space(CInt(C(1).Substring(1)))
                Case "D"c : Value = #1/1/2000#
                Case Else : Value = 0
            End Select
            ' Pairs alternates a column name and its value. A trailing name with no value is
            ' skipped because the loop stops at Length - 2. If a name appears twice, the later
            ' value wins. A name matching no column is ignored without error.
            For I As Integer = 0 To Pairs.Length - 2 Step 2
                If CStr(Pairs(I)) = C(0) Then Value = Pairs(I + 1)
            Next
            ' Names and parameters are appended in the same pass, so the nth "?" binds to the nth
            ' column.
            Names.Add("[" & C(0) & "]")
            ' Every column gets a parameter, so the insert always supplies the full row, defaults
            ' included.
            Cmd.Parameters.Append(Cmd.CreateParameter(Value:=Value))
        Next
        ' The placeholder list has one "?" per column, so a three-column table gives "VALUES
        ' (?,?,?)".
        Cmd.CommandText = "INSERT INTO [" & Table & "] (" & String.Join(",", Names) & ") VALUES (" & String.Join(",", Names.Select(Function(N) "?")) & ")"
        Cmd.Execute()
    End Sub

End Module
