Imports ADODB

''' <summary>
''' The copy routines for the one-row settings tables. The new database already holds each
''' table's default row (Create_BusDb), so these UPDATE it with the first row of the old table.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    Private Sub Update_BCMSParameters()
        Dim Command1 As String

        ' Table1 is one recordset shared by all the copy routines in this class. Each routine
        ' opens it on the source connection cn2, reads the current (first) row and closes it
        ' again. Opening it while another routine still had it open would raise an ADO error.
        Table1.Open("SELECT * FROM [BCMS Parameters]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        ' The whole row becomes one UPDATE with no WHERE clause, so it sets every row of the
        ' target table, which here is the single default row. Numeric and yes/no values are
        ' concatenated unquoted as their text form. The first assignment follows SET directly and
        ' every later one begins with a comma.
        Command1 = "UPDATE [BCMS Parameters] SET [Method Used] = " & Table1.Fields("Method Used").Value

        ' Older files hold only the BCMS ID, which becomes the username.
        If IsColumn_Present("BCMS Parameters", "BCMS Username", TEMP_FILE) Then
            ' Text values go between single quotes after passing through Check_String. Appending
            ' an empty string first makes Check_String always receive a String, even when the
            ' field holds DBNull.
            Command1 = Command1 + ",[BCMS Username] = '" & Check_String(Table1.Fields("BCMS Username").Value & "") & "'"
        Else
            Command1 = Command1 + ",[BCMS Username] = '" & Check_String(Table1.Fields("BCMS ID").Value & "") & "'"
        End If
        Command1 = Command1 + ",[BCMS Password] = '" & Check_String(Table1.Fields("BCMS Password").Value & "") & "'"
        Command1 = Command1 + ",[SIS Number] = '" & Check_String(Table1.Fields("SIS Number").Value & "") & "'"
        ' Format_Date output is wrapped in # marks, the Jet/Access delimiters for a date literal,
        ' so the target column receives a date rather than text.
        Command1 = Command1 + ",[Last Movement Notified] = #" & Format_Date(Table1.Fields("Last Movement Notified").Value) & "#"
        Command1 = Command1 + ",[Last Movement Number] = " & Table1.Fields("Last Movement Number").Value
        Command1 = Command1 + ",[Last Passport Notified] = #" & Format_Date(Table1.Fields("Last Passport Notified").Value) & "#"
        Command1 = Command1 + ",[Last Passport Number] = " & Table1.Fields("Last Passport Number").Value
        ' Older files name this column Last Premium Claimed.
        If IsColumn_Present("BCMS Parameters", "Last Premium Notified", TEMP_FILE) Then
            ' Whichever source column exists, the value always lands in the target's Last Premium
            ' Notified, so the rename is absorbed here.
            Command1 = Command1 + ",[Last Premium Notified] = #" & Format_Date(Table1.Fields("Last Premium Notified").Value) & "#"
        Else
            Command1 = Command1 + ",[Last Premium Notified] = #" & Format_Date(Table1.Fields("Last Premium Claimed").Value) & "#"
        End If
        Command1 = Command1 + ",[Last Premium Number] = " & Table1.Fields("Last Premium Number").Value
        Command1 = Command1 + ",[Last Death Notified] = #" & Format_Date(Table1.Fields("Last Death Notified").Value) & "#"
        Command1 = Command1 + ",[Last Death Number] =" & Table1.Fields("Last Death Number").Value
        Command1 = Command1 + ",[Directory for BCMS Files] = '" & Check_String(Table1.Fields("Directory for BCMS Files").Value & "") & "'"
        Command1 = Command1 + ",[Automatically Send Valid Files] =" & Table1.Fields("Automatically Send Valid Files").Value

        ' The statement runs on cn, the target connection; the source connection cn2 is only read
        ' from.
        cn.Execute(Command1)

        ' Closing here frees Table1 for the next routine that opens it.
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Email settings are copied one of two ways. When the source has its own Email Parameters
    ''' table, the target is replaced row by row. Otherwise only the target's default row is updated
    ''' from mail columns held in the source's BCMS Parameters.
    ''' </summary>
    Private Sub Update_EmailParameters()
        Dim Z As String

        ' A file that already has Email Parameters has all rows replaced. Otherwise the settings
        ' are taken from its BCMS Parameters.
        If IsTable_Present("Email Parameters", TEMP_FILE) Then
            ' Emptying the target first, default row included, keeps the inserts below from
            ' colliding with Breed Codes already present. The target then ends with exactly the
            ' source's rows.
            cn.Execute("DELETE * FROM [Email Parameters]")
            ' Rows are read in Breed Code order, so the inserts and the progress bar advance in
            ' that order.
            Table1.Open("SELECT * FROM [Email Parameters] ORDER BY [Breed Code] ASC", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' The bar is labelled once before the loop and advanced once per inserted row by
            ' Update_ProgressBar.
            Show_ProgressBar("Email Parameters")

            ' An empty source table skips the loop entirely and leaves the target Email Parameters
            ' table with no rows at all.
            Do While Not Table1.EOF
                ' A fresh INSERT is built for each row. The column list and the VALUES list must
                ' stay in the same order, eleven entries each, or values land in the wrong
                ' columns.
                Z = "INSERT INTO [Email Parameters] ([Breed Code],[Email Documents]"
                Z = Z & ",[SMTP Mail Server],[Authentication Required],[Username]"
                Z = Z & ",[Password],[Port Number],[Encryption Method],[Source Address]"
                Z = Z & ",[Destination Address],[Carbon Copy Address])"
                Z = Z & " VALUES ('" & Check_String(Table1.Fields("Breed Code").Value & "") & "'"
                Z = Z & "," & Table1.Fields("Email Documents").Value
                Z = Z & ",'" & Check_String(Table1.Fields("SMTP Mail Server").Value & "") & "'"
                Z = Z & "," & Table1.Fields("Authentication Required").Value
                Z = Z & ",'" & Check_String(Table1.Fields("Username").Value & "") & "'"
                Z = Z & ",'" & Check_String(Table1.Fields("Password").Value & "") & "'"
                Z = Z & "," & Table1.Fields("Port Number").Value
                Z = Z & "," & Table1.Fields("Encryption Method").Value
                Z = Z & ",'" & Check_String(Table1.Fields("Source Address").Value & "") & "'"
                Z = Z & ",'" & Check_String(Table1.Fields("Destination Address").Value & "") & "'"
                Z = Z & ",'" & Check_String(Table1.Fields("Carbon Copy Address").Value & "") & "')"
                ' Each row is executed as soon as it is built, so an error part way through leaves
                ' the earlier rows already inserted.
                cn.Execute(Z)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        Else
            ' In this branch the mail settings come from the source's BCMS Parameters row. The
            ' SIS-prefixed address columns there map onto the unprefixed target columns.
            Table1.Open("SELECT * FROM [BCMS Parameters]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
            Z = "UPDATE [Email Parameters] SET [SMTP Mail Server] = '" & Check_String(Table1.Fields("SMTP Mail Server").Value & "") & "'"
            Z = Z & ",[Authentication Required] = " & Table1.Fields("Authentication Required").Value
            Z = Z & ",[Username] = '" & Check_String(Table1.Fields("Username").Value & "") & "'"
            Z = Z & ",[Password] = '" & Check_String(Table1.Fields("Password").Value & "") & "'"
            Z = Z & ",[Source Address] = '" & Check_String(Table1.Fields("SIS Source Address").Value & "") & "'"
            Z = Z & ",[Destination Address] = '" & Check_String(Table1.Fields("SIS Destination Address").Value & "") & "'"
            Z = Z & ",[Carbon Copy Address] = '" & Check_String(Table1.Fields("SIS Carbon Copy Address").Value & "") & "'"
            ' Only the row whose Breed Code is six spaces is updated.
            Z = Z & " WHERE [Breed Code] = '" & Space(6) & "'"
            ' Email Documents, Port Number and Encryption Method are not set here, so the default
            ' row keeps its existing values for them.
            cn.Execute(Z)
            Table1.Close()
        End If
    End Sub

    ''' <summary>
    ''' The feed settings row is copied only when the source table has a row. An empty source leaves
    ''' the target's defaults untouched.
    ''' </summary>
    Private Sub Update_FeedParameters()
        Dim Z As String

        Table1.Open("SELECT * FROM [Feed Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            ' Each line appends the previous column's value and then opens the next assignment, so
            ' a value's column name sits at the end of the line before it.
            Z = "UPDATE [Feed Parameters] SET [Milk Price] = "
            Z = Z & Table1.Fields("Milk Price").Value & ",[Total Milk] = "
            Z = Z & Table1.Fields("Total Milk").Value & ",[Total Concs] = "
            Z = Z & Table1.Fields("Total Concs").Value & ",[Cost of Concs] = "
            Z = Z & Table1.Fields("Cost of Concs").Value & ",[Total Other Concs] = "
            Z = Z & Table1.Fields("Total Other Concs").Value & ",[Cost of Other Concs] = "
            Z = Z & Table1.Fields("Cost of Other Concs").Value & ",[Total Other Feeds] = "
            Z = Z & Table1.Fields("Total Other Feeds").Value & ",[Cost of Other Feeds] = "
            Z = Z & Table1.Fields("Cost of Other Feeds").Value
            cn.Execute(Z)
        End If

        Table1.Close()

    End Sub

    ''' <summary>
    ''' The twelve monthly forage figures are copied in one UPDATE whose assignments are generated
    ''' by the loop instead of being listed.
    ''' </summary>
    Private Sub Update_ForageParameters()
        Table1.Open("SELECT * FROM [Forage Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim Sql As String = "UPDATE [Forage Parameters] SET "
        For I As Short = 1 To 12
            ' Str puts a leading space before a positive number, so I = 1 yields the column name
            ' "Month 1" and the fragment "[Month 1] = value".
            Sql &= "[Month" & Str(I) & "] = " & Table1.Fields("Month" & Str(I)).Value
            ' A comma follows every month except the last. I = 12 therefore ends the statement
            ' with "[Month 12] = value" and nothing after it.
            If I < 12 Then Sql &= ","
        Next
        cn.Execute(Sql)

        Table1.Close()
    End Sub

    Private Sub Update_Headings()
        Table1.Open("SELECT * FROM [Headings]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim Sql As String = "UPDATE [Headings] SET "
            For I As Short = 1 To 5
                Sql &= "[Heading" & Str(I) & "] = '" & Check_String(Table1.Fields("Heading" & Str(I)).Value & "") & "',"
            Next
            Sql &= "[Copyright] = '" & Check_String(Table1.Fields("Copyright").Value & "") & "'"
            cn.Execute(Sql)
        End If
        Table1.Close()
    End Sub

    ''' <summary>
    ''' The stocking density limit, livestock unit factors, claimed counts and forage area are
    ''' copied as unquoted numbers in one UPDATE of the default row.
    ''' </summary>
    Private Sub Update_IACSParameters()
        Dim SQLstring As String

        Table1.Open("SELECT * FROM [IACS Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        SQLstring = "UPDATE [IACS Parameters] SET [Density Limit] = " & Table1.Fields("Density Limit").Value
        SQLstring = SQLstring & ",[LUs for Cows] = " & Table1.Fields("LUs for Cows").Value
        SQLstring = SQLstring & ",[LUs for Males under 2] = " & Table1.Fields("LUs for Males under 2").Value
        SQLstring = SQLstring & ",[LUs for Males over 2] = " & Table1.Fields("LUs for Males over 2").Value
        SQLstring = SQLstring & ",[LUs for Heifers under 2] = " & Table1.Fields("LUs for Heifers under 2").Value
        SQLstring = SQLstring & ",[LUs for Heifers over 2] = " & Table1.Fields("LUs for Heifers over 2").Value
        SQLstring = SQLstring & ",[LUs for Sheep] = " & Table1.Fields("LUs for Sheep").Value
        SQLstring = SQLstring & ",[Sheep Claimed] = " & Table1.Fields("Sheep Claimed").Value
        SQLstring = SQLstring & ",[LUs for Dairy Cows] = " & Table1.Fields("LUs for Dairy Cows").Value
        SQLstring = SQLstring & ",[Dairy Cows Claimed] = " & Table1.Fields("Dairy Cows Claimed").Value
        SQLstring = SQLstring & ",[Forage Area] = " & Table1.Fields("Forage Area").Value

        cn.Execute(SQLstring)

        Table1.Close()
    End Sub

    ''' <summary>
    ''' The miscellaneous values row is copied when the source has one: per-sex calf figures, value
    ''' settings and feature switches. Some switches fall back to the registry for files that lack
    ''' them.
    ''' </summary>
    Private Sub Update_MiscValues()
        Dim SQLstring As String

        Dim Index As Short
        ' These words are the leading part of the per-sex column names, for example "Male Calf
        ' Weight" or "Bull Kill Out".
        Dim SexAbbrevs As String() = {"Male", "Female", "Bull"}

        Table1.Open("SELECT * FROM [Misc Values]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            SQLstring = "UPDATE [Misc Values] SET "
            ' Each of the three entries adds four assignments, twelve in all. The comma before an
            ' entry is skipped only at Index 0, so the very first assignment follows SET with no
            ' comma.
            For Index = 0 To 2
                If Index > 0 Then SQLstring = SQLstring & ","
                SQLstring = SQLstring & "[" & SexAbbrevs(Index) & " Calf Weight] = " & Table1.Fields(SexAbbrevs(Index) & " Calf Weight").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " Calf Value] = " & Table1.Fields(SexAbbrevs(Index) & " Calf Value").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " DLWG] = " & Table1.Fields(SexAbbrevs(Index) & " DLWG").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " Kill Out] = " & Table1.Fields(SexAbbrevs(Index) & " Kill Out").Value
            Next Index
            SQLstring = SQLstring & ",[Pence Kg LWG] = " & Table1.Fields("Pence Kg LWG").Value
            SQLstring = SQLstring & ",[Cow Value] = " & Table1.Fields("Cow Value").Value
            SQLstring = SQLstring & ",[Bull Value] = " & Table1.Fields("Bull Value").Value
            SQLstring = SQLstring & ",[Verify Official Tags] = " & Table1.Fields("Verify Official Tags").Value
            SQLstring = SQLstring & ",[Show Official Tags on Reports] = " & Table1.Fields("Show Official Tags on Reports").Value
            SQLstring = SQLstring & ",[Sort Animals By Official Tag] = " & Table1.Fields("Sort Animals By Official Tag").Value
            SQLstring = SQLstring & ",[Double Spaced SRP] = " & Table1.Fields("Double Spaced SRP").Value
            SQLstring = SQLstring & ",[Stock Control in Pharmacy] = " & Table1.Fields("Stock Control in Pharmacy").Value
            SQLstring = SQLstring & ",[Go Direct to Animal Records] = " & Table1.Fields("Go Direct to Animal Records").Value
            SQLstring = SQLstring & ",[Generate Official Tags in Calvings] = " & Table1.Fields("Generate Official Tags in Calvings").Value

            ' The assignment is opened here and its value is supplied by whichever branch below
            ' runs.
            SQLstring = SQLstring & ",[Enable Management Groups] = "
            ' Older files may lack this column; the value then comes from the registry.
            If IsColumn_Present("Misc Values", "Enable Management Groups", TEMP_FILE) Then
                SQLstring = SQLstring & Table1.Fields("Enable Management Groups").Value
            Else
                ' Val turns the registry text into a number and gives 0 when the text has no
                ' leading digits. An empty or non-numeric key therefore sets the column to 0.
                SQLstring = SQLstring & Val(Get_RegistryKey("Enable Management Groups"))
            End If

            SQLstring = SQLstring & ",[Produce Reports By Group] = " & Table1.Fields("Produce Reports by Group").Value
            SQLstring = SQLstring & ",[Milk Flag] = " & Table1.Fields("Milk Flag").Value
            ' The invoice settings are new in version 14; a file that has them keeps them.
            If IsColumn_Present("Misc Values", "Record Purchase and Sales Invoices", TEMP_FILE) Then
                SQLstring = SQLstring & ",[Record Purchase and Sales Invoices] = " & Table1.Fields("Record Purchase and Sales Invoices").Value
            End If
            ' Each optional column is appended only when the source has it. Otherwise it is left
            ' out of the SET list and the target keeps its default value.
            If IsColumn_Present("Misc Values", "Use Traditional lists in Sales Returns", TEMP_FILE) Then
                SQLstring = SQLstring & ",[Use Traditional lists in Sales Returns] = " & Table1.Fields("Use Traditional lists in Sales Returns").Value
            End If

            cn.Execute(SQLstring)
        End If

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Premium settings are read from the current row of a forward-only cursor and written to the
    ''' default row in one UPDATE.
    ''' </summary>
    Private Sub Update_PremiumParameters()
        Dim SQLstring As String

        Call Table1.Open("SELECT * FROM [Premium Parameters]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        SQLstring = "UPDATE [Premium Parameters] SET [Region] = " & Table1.Fields("Region").Value
        SQLstring = SQLstring & ",[Check for Claims on Startup] = " & Table1.Fields("Check for Claims on Startup").Value
        SQLstring = SQLstring & ",[Enable Beef Calf Premium] = " & Table1.Fields("Enable Beef Calf Premium").Value
        SQLstring = SQLstring & ",[Beef Calf Limit] = " & Table1.Fields("Beef Calf Limit").Value
        SQLstring = SQLstring & ",[Beef Calf Claimed] = " & Table1.Fields("Beef Calf Claimed").Value
        SQLstring = SQLstring & ",[Beef Calf Value] = " & Table1.Fields("Beef Calf Value").Value
        SQLstring = SQLstring & ",[Print Bar Codes on Claim Forms] = " & Table1.Fields("Print Bar Codes on Claim Forms").Value
        SQLstring = SQLstring & ",[Convert Males to Bulls] = "
        ' Older files keep this setting in the registry.
        If IsColumn_Present("Premium Parameters", "Convert Males to Bulls", TEMP_FILE) Then
            SQLstring = SQLstring & Table1.Fields("Convert Males to Bulls").Value
        Else
            ' As with the other registry fallbacks, Val yields 0 for a missing or non-numeric
            ' value.
            SQLstring = SQLstring & Val(Get_RegistryKey("Convert Males to Bulls"))
        End If

        Call cn.Execute(SQLstring)

        Call Table1.Close()

    End Sub

    ''' <summary>
    ''' The recording parameters row is copied when present, mixing unquoted numbers, # date
    ''' literals and quoted text columns.
    ''' </summary>
    Private Sub Update_RecordingParameters()
        Dim sSQL As String
        sSQL = "SELECT * FROM [Recording Parameters]"
        Table1.Open(sSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not Table1.EOF Then
            sSQL = "UPDATE [Recording Parameters] SET [Milk Region] = " & Table1.Fields("Milk Region").Value
            sSQL = sSQL & ",[Milk Recording Method] = " & Table1.Fields("Milk Recording Method").Value
            ' Each date column goes through Format_Date and between # marks, as in the BCMS
            ' routine.
            sSQL = sSQL & ",[Current Recording Date] = #" & Format_Date(Table1.Fields("Current Recording Date").Value) & "#"
            sSQL = sSQL & ",[Last Recording Date] = #" & Format_Date(Table1.Fields("Last Recording Date").Value) & "#"
            sSQL = sSQL & ",[Previous Recording Date] = #" & Format_Date(Table1.Fields("Previous Recording Date").Value) & "#"
            sSQL = sSQL & ",[Inter Recording Change Trigger] = " & Table1.Fields("Inter Recording Change Trigger").Value
            sSQL = sSQL & ",[Drop in Yield Trigger] = " & Table1.Fields("Drop in Yield Trigger").Value
            sSQL = sSQL & ",[Total Milk] = " & Table1.Fields("Total Milk").Value
            sSQL = sSQL & ",[Current Action List Date] = #" & Format_Date(Table1.Fields("Current Action List Date").Value) & "#"
            sSQL = sSQL & ",[Last Action List Date] = #" & Format_Date(Table1.Fields("Last Action List Date").Value) & "#"
            sSQL = sSQL & ",[Period Covered by Action List] = " & Table1.Fields("Period Covered by Action List").Value
            sSQL = sSQL & ",[Service Year Start Date] = #" & Format_Date(Table1.Fields("Service Year Start Date").Value) & "#"
            sSQL = sSQL & ",[Target days for 1st Service] = " & Table1.Fields("Target Days for 1st Service").Value
            sSQL = sSQL & ",[Financial Year Start Date] = #" & Format_Date(Table1.Fields("Financial Year Start Date").Value) & "#"
            sSQL = sSQL & ",[PD Period] = " & Table1.Fields("PD Period").Value
            sSQL = sSQL & ",[Dry Period] = " & Table1.Fields("Dry Period").Value
            sSQL = sSQL & ",[Minimum Concentrates for Cows] = " & Table1.Fields("Minimum Concentrates for Cows").Value
            sSQL = sSQL & ",[Maximum Concentrates for Cows] = " & Table1.Fields("Maximum Concentrates for Cows").Value
            sSQL = sSQL & ",[Minimum Concentrates for Heifers] = " & Table1.Fields("Minimum Concentrates for Heifers").Value
            sSQL = sSQL & ",[Maximum Concentrates for Heifers] = " & Table1.Fields("Maximum Concentrates for Heifers").Value
            sSQL = sSQL & ",[In Parlour Concentrates Value] = " & Table1.Fields("In Parlour Concentrates Value").Value
            sSQL = sSQL & ",[Parlour Feeder Graduation] = " & Table1.Fields("Parlour Feeder Graduation").Value
            sSQL = sSQL & ",[Lead Feed Method] = " & Table1.Fields("Lead Feed Method").Value
            sSQL = sSQL & ",[Lead Feed Period] = " & Table1.Fields("Lead Feed Period").Value
            sSQL = sSQL & ",[Feed Value for Cows] = " & Table1.Fields("Feed Value for Cows").Value
            sSQL = sSQL & ",[Feed Value for Heifers] = " & Table1.Fields("Feed Value for Heifers").Value
            sSQL = sSQL & ",[Feed Budgeting Required] = " & Table1.Fields("Feed Budgeting Required").Value
            sSQL = sSQL & ",[Maintain Bull Records] = " & Table1.Fields("Maintain Bull Records").Value
            sSQL = sSQL & ",[Maintain Inseminator Records] = " & Table1.Fields("Maintain Inseminator Records").Value
            sSQL = sSQL & ",[Maintain Calf Records] = " & Table1.Fields("Maintain Calf Records").Value
            sSQL = sSQL & ",[Calf Business Number] = " & Table1.Fields("Calf Business Number").Value
            sSQL = sSQL & ",[Calf Location] = '" & Check_String(Table1.Fields("Calf Location").Value & "") & "'"
            ' The Calf Sex assignment is opened here and completed by one of the two branches
            ' below, so it always receives a value.
            sSQL = sSQL & ",[Calf Sex] = "
            ' Files without this column take the registry value instead.
            If IsColumn_Present("Recording Parameters", "Calf Sex", TEMP_FILE) Then
                sSQL = sSQL & Table1.Fields("Calf Sex").Value
            Else
                sSQL = sSQL & Val(Get_RegistryKey("Calf Sex"))
            End If
            ' When the source lacks this column, the target keeps its existing value.
            If IsColumn_Present("Recording Parameters", "Group for Calvings", TEMP_FILE) Then
                sSQL = sSQL & ",[Group for Calvings] = '" & Check_String(Table1.Fields("Group for Calvings").Value & "") & "'"
            End If
            ' Group for Calvings, when present, is the last assignment, so the statement ends
            ' either with it or with the Calf Sex value.
            cn.Execute(sSQL)
        End If
        Table1.Close()
    End Sub

    ''' <summary>
    ''' The ScotEID settings were the BES Parameters before version 14. A file without them keeps
    ''' the new defaults.
    ''' </summary>
    Private Sub Update_ScotEIDParameters()
        ' vArray supplies the event names that form the "Last ... Notified" and "Last ... Number"
        ' column names below.
        Dim j As Short
        Dim vArray As String() = {"Calving", "Disposal", "Weighing"}

        ' When the source has no BES Parameters table, the routine returns before opening Table1,
        ' so there is nothing to close.
        If Not IsTable_Present("BES Parameters", TEMP_FILE) Then Exit Sub

        Table1.Open("SELECT * FROM [BES Parameters]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        ' The values come from the source's BES Parameters table but are written to ScotEID
        ' Parameters in the target.
        Dim strSql As String = "UPDATE [ScotEID Parameters] SET [Method Used] = " & Table1.Fields("Method Used").Value
        strSql = strSql & ",[ScotEID Username] = '" & Check_String("" & Table1.Fields("ScotEID Username").Value) & "'"
        strSql = strSql & ",[ScotEID Password] = '" & Check_String("" & Table1.Fields("ScotEID Password").Value) & "'"
        ' UBound(vArray, 1) is 2, so the loop runs for Calving, Disposal and Weighing in turn.
        For j = 0 To UBound(vArray, 1)
            ' Not every older file has the disposal columns.
            If IsColumn_Present("BES Parameters", "Last " & vArray(j) & " Number", TEMP_FILE) Then
                ' The presence of the Number column decides whether both the Notified date and the
                ' Number are copied. When it is absent, that event's pair keeps the target
                ' defaults.
                strSql = strSql & ",[Last " & vArray(j) & " Notified] = #" & Format_Date(Table1.Fields("Last " & vArray(j) & " Notified").Value) & "#"
                strSql = strSql & ",[Last " & vArray(j) & " Number] = " & Table1.Fields("Last " & vArray(j) & " Number").Value
            End If
        Next
        ' The source column Directory for BES Files feeds the renamed target column Directory for
        ' ScotEID Files.
        strSql = strSql & ",[Directory for ScotEID Files] = '" & Check_String("" & Table1.Fields("Directory for BES Files").Value) & "'"
        strSql = strSql & ",[Automatically Send Valid Files] = " & Table1.Fields("Automatically Send Valid Files").Value
        cn.Execute(strSql)
        Table1.Close()
    End Sub

    ''' <summary>
    ''' The yield and prediction dates are copied when the source table has a row; otherwise the
    ''' target's defaults stay.
    ''' </summary>
    Private Sub Update_YieldParameters()
        Table1.Open("SELECT * FROM [Yield Parameters]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        If Table1.EOF = False Then
            Dim strSql As String = "UPDATE [Yield Parameters] SET [Yield Date] = #" & Format_Date(Table1.Fields("Yield Date").Value) & "#"
            strSql = strSql & ",[Prediction Date] = #" & Format_Date(Table1.Fields("Prediction Date").Value) & "#"
            cn.Execute(strSql)
        End If
        Table1.Close()
    End Sub

End Class
