' Copies tables read through cn2 into tables of the same name by running SQL on cn, with one
' Update_ method per table. Each method opens the shared Table1 recordset on cn2, builds a literal
' INSERT per source row (or a single UPDATE for the parameter tables) by concatenating field
' values, executes it on cn, advances the progress bar and closes Table1. Because every method
' reuses Table1, they must run one after another, each closing it before the next opens it. Text
' goes through Quote_Text or Check_String, dates are wrapped in # delimiters after Format_Date,
' and numbers go in unquoted.
#Region "Options"
Option Strict Off
Option Explicit On
#End Region

#Region "Imports"
Imports ADODB
#End Region

Partial Public Class frmConversion13
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Builds one INSERT per source row with 160 value columns followed by Dummy. Columns are named
	''' by position, so source and target must share the ValueN layout.
	''' </summary>
	Private Sub Update_MonthlyPerformance()
		
		Dim SQLstring As String
		Dim Item As Short
		
		' The optimistic lock makes the recordset writable, which the null-to-0 assignment in the
		' loop relies on. That assignment edits the source row, and ADO saves the edit when the
		' cursor moves.
		Call Table1.Open("SELECT * FROM [Monthly Performance]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Monthly Performance") ' Show progress bar
		
		Do Until Table1.EOF
			
			' 1. Build SQL string with all fields
			SQLstring = "INSERT INTO [Monthly Performance] ("
			' Str puts a leading space before positive numbers, so Item 1 gives "[Value 1]". The
			' column names carry that space, and the field lookups below use the same Str form to
			' match.
			For Item = 1 To 160 ' Create list of fields in order
				SQLstring = SQLstring & "[Value" & Str(Item) & "],"
			Next Item
			' Each loop pass ends with a comma, so Dummy closes both lists and absorbs the
			' trailing comma left by item 160.
			SQLstring = SQLstring & "[Dummy]) VALUES ("
			
			For Item = 1 To 160 ' Create list of field values in order
				' A null would add nothing to the string, leaving ",," and breaking the statement,
				' so it is replaced with 0 first.
				If IsDBNull(Table1.Fields("Value" & Str(Item)).Value) Then Table1.Fields("Value" & Str(Item)).Value = 0
				SQLstring = SQLstring & Table1.Fields("Value" & Str(Item)).Value & ","
			Next Item
			SQLstring = SQLstring & Quote_Text(Table1.Fields("Dummy").Value) & ")"
			
			' 2. Add the record
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' 3. Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Each row becomes Year, Month, Sequence, then 24 Quantity/Value pairs, then four totals,
	''' which is 55 columns in all. Unlike Monthly Performance, commas go before each value, so no
	''' trailing column is needed.
	''' </summary>
	Private Sub Update_MonthlyYields()
		
		Dim SQLstring As String
		Dim Item As Short
		
		Call Table1.Open("SELECT * FROM [Monthly Yields]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Monthly Yields") ' Show progress bar
		
		Do Until Table1.EOF
			
			' 1. Build SQL string with all fields
			SQLstring = "INSERT INTO [Monthly Yields] ([Year],[Month],[Sequence]"
			For Item = 1 To 24 ' Create list of fields in order
				' For Item 2 this appends ",[Quantity 2],[Value 2]", with the space coming from
				' Str. Value order must follow this pairing.
				SQLstring = SQLstring & ",[Quantity" & Str(Item) & "],[Value" & Str(Item) & "]"
			Next Item
			SQLstring = SQLstring & ",[Total Dry],[Total Culled],[Total Purchased],[Total Entries])"
			
			SQLstring = SQLstring & " VALUES ("
			' Year, Month and Sequence go in unquoted, so they must hold numbers.
			SQLstring = SQLstring & Table1.Fields("Year").Value & ","
			SQLstring = SQLstring & Table1.Fields("Month").Value
			SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
			For Item = 1 To 24 ' Create list of field values in order
				' Values go in unquoted, so they must be numeric to form valid SQL; a null becomes 0,
				' as in Monthly Performance.
				If IsDBNull(Table1.Fields("Quantity" & Str(Item)).Value) Then Table1.Fields("Quantity" & Str(Item)).Value = 0
				If IsDBNull(Table1.Fields("Value" & Str(Item)).Value) Then Table1.Fields("Value" & Str(Item)).Value = 0
				SQLstring = SQLstring & "," & Table1.Fields("Quantity" & Str(Item)).Value & "," & Table1.Fields("Value" & Str(Item)).Value
			Next Item
			' The totals have no null replacement and are written as read.
			SQLstring = SQLstring & "," & Table1.Fields("Total Dry").Value & "," & Table1.Fields("Total Culled").Value
			SQLstring = SQLstring & "," & Table1.Fields("Total Purchased").Value & "," & Table1.Fields("Total Entries").Value & ")"
			
			' 2. Add the record
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' 3. Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Source rows are read in key order (Animal Number, Date, Sequence), so the inserts arrive in
	''' that order as well.
	''' </summary>
	Private Sub Update_Movements()
		
		Dim SQLstring As String
		
		SQLstring = "SELECT * FROM [Movements] ORDER BY [Animal Number],[Date],[Sequence]"
		
		Call Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Movements") ' Show progress bar
		
		Do Until Table1.EOF
			
			SQLstring = "INSERT INTO [Movements] ([Animal Number],[Date],[Sequence]"
			SQLstring = SQLstring & ",[Moved From],[Moved To],[Haulier],[Vehicle Number],[Registered],[Comment])"
			
			SQLstring = SQLstring & " VALUES ("
			SQLstring = SQLstring & Table1.Fields("Animal Number").Value
			' The # signs mark a date literal in Jet/Access SQL, so Format_Date must return text
			' that this SQL can parse as a date.
			SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Moved From").Value)
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Moved To").Value)
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Haulier").Value)
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Vehicle Number").Value)
            SQLstring = SQLstring & "," & Table1.Fields("Registered").Value
			' Appending "" turns a null Comment into an empty string before Check_String. The
			' quotes are added here rather than through Quote_Text, so a null Comment is stored as
			' ''.
			SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
			
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' Release resources
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Notifications is copied only when the table exists in TEMP_FILE. Otherwise nothing is opened
	''' and no progress bar is shown.
	''' </summary>
	Private Sub Update_Notifications()
		
		Dim SQLstring As String
		
        If IsTable_Present("Notifications", TEMP_FILE) Then
			
			SQLstring = "SELECT * FROM [Notifications] ORDER BY [Animal Number],[Type],[Sequence]"
			
			Call Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			
			Call Show_ProgressBar("Notifications") ' Show progress bar
			
			Do Until Table1.EOF
				
				SQLstring = "INSERT INTO [Notifications] ([Animal Number],[Type],[Sequence]"
				SQLstring = SQLstring & ",[Status],[Date Submitted],[Ref No],[Comment])"
				
				SQLstring = SQLstring & " VALUES ("
				SQLstring = SQLstring & Table1.Fields("Animal Number").Value
				SQLstring = SQLstring & "," & Table1.Fields("Type").Value
				SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
				SQLstring = SQLstring & "," & Table1.Fields("Status").Value
				' Date Submitted is written as a # date literal. Type, Status and Ref No go in
				' unquoted, so they must be numeric.
				SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Date Submitted").Value) & "#"
				SQLstring = SQLstring & "," & Table1.Fields("Ref No").Value
				SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Comment").Value) & ")"
				
				Call cn.Execute(SQLstring) ' Update record in table
				
				' 3. Update Progress Bar
				Call Update_ProgressBar()
				
				' 4. Get next record in the list
				Call Table1.MoveNext()
				
			Loop 
			
			' Release resources
			Call Table1.Close()
			
		End If
		
	End Sub
	
	''' <summary>
	''' Builds Group Code (quoted), then 30 unquoted values with nulls set to 0, then Dummy, giving
	''' 32 columns per row.
	''' </summary>
	Private Sub Update_OtherStatistics()
		
		Dim SQLstring As String
		Dim Item As Short
		
		Call Table1.Open("SELECT * FROM [Other Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Other Statistics") ' Show progress bar
		
		Do Until Table1.EOF
			
			' 1. Build SQL string with all fields
			SQLstring = "INSERT INTO [Other Statistics] ([Group Code]"
			For Item = 1 To 30 ' Create list of fields in order
				SQLstring = SQLstring & ",[Value" & Str(Item) & "]"
			Next Item
			' Group Code is the only text key, so it goes through Quote_Text, while the values
			' that follow are numeric.
			SQLstring = SQLstring & ",[Dummy]) VALUES (" & Quote_Text(Table1.Fields("Group Code").Value)
			For Item = 1 To 30 ' Create list of field values in order
				If IsDBNull(Table1.Fields("Value" & Str(Item)).Value) Then Table1.Fields("Value" & Str(Item)).Value = 0
				SQLstring = SQLstring & "," & Table1.Fields("Value" & Str(Item)).Value
			Next Item
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Dummy").Value) & ")"
			
			' 2. Add the record
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' 3. Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Only the first source row is read, and the UPDATE has no WHERE clause, so every row of the
	''' target Business Parameters receives those values. If the source is empty, the target is left
	''' unchanged.
	''' </summary>
	Private Sub Update_Parameters()
		
		Dim SQLstring As String
		Dim Item As Short
		
		Call Table1.Open("SELECT * FROM [Business Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		If Not Table1.EOF Then
			
			' CStr needs a non-null value, so Business Name, Post Code and Tel Number must be
			' filled in. Fields that may be null use & "" instead.
			SQLstring = "UPDATE [Business Parameters] SET [Business Name] = '" & Check_String(CStr(Table1.Fields("Business Name").Value)) & "'"
			For Item = 1 To 4
				' Writes [Address 1] to [Address 4], with the space coming from Str.
				SQLstring = SQLstring & ",[Address" & Str(Item) & "] = '" & Check_String(Table1.Fields("Address" & Str(Item)).Value & "") & "'"
			Next Item
			SQLstring = SQLstring & ",[Post Code] = '" & Check_String(CStr(Table1.Fields("Post Code").Value)) & "'"
			SQLstring = SQLstring & ",[Tel Number] = '" & Check_String(CStr(Table1.Fields("Tel Number").Value)) & "'"
			SQLstring = SQLstring & ",[Fax Number] = '" & Check_String(Table1.Fields("Fax Number").Value & "") & "'"
			SQLstring = SQLstring & ",[Email Address] = '" & Check_String(Table1.Fields("Email Address").Value & "") & "'"
			SQLstring = SQLstring & ",[Holding Number] = " & Quote_Text(Table1.Fields("Holding Number").Value)
			SQLstring = SQLstring & ",[CTSSIS Number] = " & Quote_Text(Table1.Fields("CTSSIS Number").Value)
			' Both last-submission dates are written as # date literals through Format_Date.
			SQLstring = SQLstring & ",[Last CTSSIS Date] = #" & Format_Date(Table1.Fields("Last CTSSIS Date").Value) & "#"
			SQLstring = SQLstring & ",[IPASIS Number] = " & Quote_Text(Table1.Fields("IPASIS Number").Value)
			SQLstring = SQLstring & ",[Last IPASIS Date] = #" & Format_Date(Table1.Fields("Last IPASIS Date").Value) & "#"
			SQLstring = SQLstring & ",[Password] = " & Quote_Text(Table1.Fields("Password").Value)
			' These numeric settings go in unquoted, so each must hold a number for the statement
			' to parse.
			SQLstring = SQLstring & ",[Anilog Version] = " & Table1.Fields("Anilog Version").Value
			SQLstring = SQLstring & ",[Com Port] = " & Table1.Fields("Com Port").Value
			SQLstring = SQLstring & ",[Last Animal Number] = " & Table1.Fields("Last Animal Number").Value
			SQLstring = SQLstring & ",[Last Pharmacy Number] = " & Table1.Fields("Last Pharmacy Number").Value
			SQLstring = SQLstring & ",[Last Temporary Number] = " & Table1.Fields("Last Temporary Number").Value
			
			Call cn.Execute(SQLstring)
			
		End If
		
		' Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Rows are read in key order and inserted one by one. Date and Calving Due become # date
	''' literals, and the PD figures go in unquoted.
	''' </summary>
	Private Sub Update_PDs()
		
		Dim SQLstring As String
		
		SQLstring = "SELECT * FROM [PDs] ORDER BY [Animal Number],[Date],[Sequence]"
		
		Call Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("PDs") ' Show progress bar
		
		Do Until Table1.EOF
			
			SQLstring = "INSERT INTO [PDs] ([Animal Number],[Date],[Sequence]"
			SQLstring = SQLstring & ",[PD Result],[Foetal Count],[Age of Foetus],[Gestation]"
			SQLstring = SQLstring & ",[Calving Due],[Comment])"
			
			SQLstring = SQLstring & " VALUES ("
			SQLstring = SQLstring & Table1.Fields("Animal Number").Value
			SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
			
			SQLstring = SQLstring & "," & Table1.Fields("PD Result").Value
			SQLstring = SQLstring & "," & Table1.Fields("Foetal Count").Value
			SQLstring = SQLstring & "," & Table1.Fields("Age of Foetus").Value
			SQLstring = SQLstring & "," & Table1.Fields("Gestation").Value
			SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Calving Due").Value) & "#"
			SQLstring = SQLstring & "," & Quote_Text(Table1.Fields("Comment").Value) & ")"
			
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' Release resources
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Only the first source row is copied, as a single INSERT of 12 Heifers/Cows pairs plus Dummy
	''' (25 columns). An empty source adds nothing.
	''' </summary>
	Private Sub Update_Peaks()
		
		Dim SQLstring As String
		Dim Item As Short
		
		Call Table1.Open("SELECT * FROM [Peaks]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		If Not Table1.EOF Then
			
			SQLstring = "INSERT INTO [Peaks] ("
			
			For Item = 1 To 12
				SQLstring = SQLstring & "[Heifers" & Str(Item) & "],[Cows" & Str(Item) & "],"
			Next Item
			SQLstring = SQLstring & "[Dummy]) VALUES ("
			
			For Item = 1 To 12 ' Create list of field values in order
				' These values have no null replacement. As in Monthly Performance, each pass ends
				' with a comma, and Dummy absorbs the last one.
				SQLstring = SQLstring & Table1.Fields("Heifers" & Str(Item)).Value & "," & Table1.Fields("Cows" & Str(Item)).Value & ","
			Next Item
			SQLstring = SQLstring & Quote_Text(Table1.Fields("Dummy").Value) & ")"
			
			Call cn.Execute(SQLstring)
			
		End If
		
		' 3. Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Copies each Pharmacy row with 13 columns, mixing quoted text, # dates and unquoted numbers.
	''' </summary>
	Private Sub Update_Pharmacy()
		
		Dim SQLstring As String
		
		Call Table1.Open("SELECT * FROM [Pharmacy]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Pharmacy") ' Show progress bar
		
		Do Until Table1.EOF
			
			SQLstring = "INSERT INTO [Pharmacy] ([Drug Code],[Date],[Sequence]"
			SQLstring = SQLstring & ",[Quantity Purchased],[Current Stock],[Cost],[Batch Number]"
			SQLstring = SQLstring & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal],[Expired]"
			SQLstring = SQLstring & ",[Supplier],[Comment])"
			
			SQLstring = SQLstring & " VALUES (" & Quote_Text(Table1.Fields("Drug Code").Value)
			SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
			
			SQLstring = SQLstring & "," & Table1.Fields("Quantity Purchased").Value
			SQLstring = SQLstring & "," & Table1.Fields("Current Stock").Value
			SQLstring = SQLstring & "," & Table1.Fields("Cost").Value
			' Batch Number and Supplier use & "" before Check_String, so nulls become ''.
			SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
			SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
			SQLstring = SQLstring & "," & Table1.Fields("Beef Withdrawal").Value
			SQLstring = SQLstring & "," & Table1.Fields("Milk Withdrawal").Value
			SQLstring = SQLstring & "," & Table1.Fields("Expired").Value
			SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Supplier").Value & "") & "'"
			' The Comment column gets 30 spaces instead of the source row's comment.
			SQLstring = SQLstring & ",'" & Space(30) & "')"
			
			Call cn.Execute(SQLstring) ' Update record in table
			
			' 3. Update Progress Bar
			Call Update_ProgressBar()
			
			' 4. Get next record in the list
			Call Table1.MoveNext()
			
		Loop 
		
		' 3. Close table
		Call Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Uses a forward-only cursor with no EOF check, so the source must hold at least one row. The
	''' UPDATE has no WHERE clause and sets every target row.
	''' </summary>
	Private Sub Update_PremiumParameters()
		
		Dim SQLstring As String
		
		SQLstring = "SELECT * FROM [Premium Parameters]"
		
		Call Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
		
		SQLstring = "UPDATE [Premium Parameters] SET [Region] = " & Table1.Fields("Region").Value
		SQLstring = SQLstring & ",[Check for Claims on Startup] = " & Table1.Fields("Check for Claims on Startup").Value
		SQLstring = SQLstring & ",[Enable Beef Calf Premium] = " & Table1.Fields("Enable Beef Calf Premium").Value
		SQLstring = SQLstring & ",[Beef Calf Limit] = " & Table1.Fields("Beef Calf Limit").Value
		SQLstring = SQLstring & ",[Beef Calf Claimed] = " & Table1.Fields("Beef Calf Claimed").Value
		SQLstring = SQLstring & ",[Beef Calf Value] = " & Table1.Fields("Beef Calf Value").Value
		SQLstring = SQLstring & ",[Print Bar Codes on Claim Forms] = " & Table1.Fields("Print Bar Codes on Claim Forms").Value
		SQLstring = SQLstring & ",[Convert Males to Bulls] = "
		' The Convert Males to Bulls column may be missing from TEMP_FILE. When it is, the
		' registry setting is used instead.
		If IsColumn_Present("Premium Parameters", "Convert Males to Bulls", TEMP_FILE) Then
			SQLstring = SQLstring & Table1.Fields("Convert Males to Bulls").Value
		Else
            ' Val turns the registry text into a number, and text that does not start with a
            ' number gives 0.
            SQLstring = SQLstring & Val(Get_RegistryKey("Convert Males to Bulls"))
		End If
		
		Call cn.Execute(SQLstring) ' Update record in table
		
		' Close table
		Call Table1.Close()
		
	End Sub
End Class
