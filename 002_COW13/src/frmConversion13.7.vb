' Copies rows for one table at a time from the recordset source connection cn2 into the same-named
' table on cn, building an INSERT statement per row from literal values. Every routine reuses the
' shared recordset Table1: it opens it, calls Show_ProgressBar once, then calls Update_ProgressBar
' for each row and closes it at the end, so the routines must run one after another. Optional
' tables and columns are probed in TEMP_FILE with IsTable_Present and IsColumn_Present, and fixed
' defaults fill the gaps. Dates go through Format_Date inside # delimiters, and text has its
' single quotes doubled by Check_String or Replace.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frmConversion13
	Inherits System.Windows.Forms.Form
	
	
	Private Sub Update_ReTaggings()
		
		Dim SQL As String
		
		' Rows are read sorted by animal, date and sequence, so they are inserted in that order.
		SQL = "SELECT * FROM [ReTaggings] ORDER BY [Animal Number],[Date],[Sequence]"
		Table1.Open(SQL,  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("ReTaggings")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]"
			
			SQL = SQL & ",[Tags Lost],[Date Replaced],[Previous Tag],[Comment])"
			' Animal Number and Sequence are added unquoted, so they must hold numeric values.
			SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
			
			SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			SQL = SQL & "," & Table1.Fields("Sequence").Value
			SQL = SQL & "," & Table1.Fields("Tags Lost").Value
			SQL = SQL & ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"
			' Appending "" turns a Null field into an empty string before quote handling, so a
			' missing tag is stored as ''.
			SQL = SQL & ",'" & Check_String(Table1.Fields("Previous Tag").Value & "") & "'"
			SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
			
			' The insert runs on cn, the target connection, while Table1 reads from cn2.
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_Services()
		
		Dim SQL As String
		' Both flags are checked once before the loop, because the source layout is the same for
		' every row.
		Dim Has_Embryo_Ref_No As Boolean
		Dim Has_Donor_Cow As Boolean
		
		Has_Embryo_Ref_No = IsColumn_Present("Services", "Embryo Ref No", TEMP_FILE)
		Has_Donor_Cow = IsColumn_Present("Services", "Donor Cow", TEMP_FILE)
		
		SQL = "SELECT * FROM [Services] ORDER BY [Animal Number],[Date],[Sequence]"
		Table1.Open(SQL,  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Services")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [Services] ([Animal Number],[Date],[Sequence]"
			SQL = SQL & ",[Service Type],[Bull Used],[Inseminator Used],[Embryo Ref No]"
			SQL = SQL & ",[Donor Cow],[Date Out],[PD Date],[PD Result],[Comment])"
			SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
			
			SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			SQL = SQL & "," & Table1.Fields("Sequence").Value
			
			' Setting the field on the recordset means the next line reads 0, so a Null Service
			' Type is inserted as 0.
			If IsDBNull(Table1.Fields("Service Type").Value) Then Table1.Fields("Service Type").Value = 0
			
			SQL = SQL & "," & Table1.Fields("Service Type").Value
			' A Null bull is written as the SQL keyword Null, not as an empty literal.
			SQL = SQL & "," & If(IsDBNull(Table1.Fields("Bull Used").Value), "Null", Table1.Fields("Bull Used").Value)
			SQL = SQL & ",'" & Replace(Table1.Fields("Inseminator Used").Value & "", "'", "''") & "'"
			
			If Has_Embryo_Ref_No = True Then
				SQL = SQL & ",'" & Replace(Table1.Fields("Embryo Ref No").Value & "", "'", "''") & "'"
			Else
				' When the source has no Embryo Ref No column, a string of 10 spaces is inserted.
				SQL = SQL & ",'" & Space(10) & "'"
			End If
			
			If Has_Donor_Cow = True Then
				SQL = SQL & ",'" & Replace(Table1.Fields("Donor Cow").Value & "", "'", "''") & "'"
			Else
				' When the source has no Donor Cow column, a string of 20 spaces is inserted.
				SQL = SQL & ",'" & Space(20) & "'"
			End If
			
			' A Null Date Out is first replaced with 01/01/1980, so Format_Date always gets a date
			' string for this field.
			If IsDBNull(Table1.Fields("Date Out").Value) Then Table1.Fields("Date Out").Value = "01/01/1980"
			SQL = SQL & ",#" & Format_Date(Table1.Fields("Date Out").Value) & "#"
			SQL = SQL & ",#" & Format_Date(Table1.Fields("PD Date").Value) & "#"
			
			SQL = SQL & "," & If(IsDBNull(Table1.Fields("PD Result").Value), "Null", Table1.Fields("PD Result").Value)
			SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
			
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_SocietyDetails()
		
		Dim SQL As String
		
		' The whole copy is skipped when the source database has no Society Details table.
		If IsTable_Present("Society Details", TEMP_FILE) = True Then
			
			SQL = "SELECT * FROM [Society Details] ORDER BY [Breed Code] ASC"
			Table1.Open(SQL,  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			
			Call Show_ProgressBar("Society Details")
			
			Do While Not Table1.EOF
				
				SQL = "INSERT INTO [Society Details] ([Breed Code],[Method Used],[Member ID]"
				SQL = SQL & ",[Member Prefix],[Year Letter],[Horn],[Directory for Society Files]"
				SQL = SQL & ",[Last Registration Notified],[Last Registration Number]"
				SQL = SQL & ",[Last Weighing Notified],[Last Weighing Number]"
				SQL = SQL & ",[Automatically Send Valid Files])"
				' The literal 1 fills Method Used for every copied row, whatever the source holds.
				SQL = SQL & " VALUES ('" & Replace(Table1.Fields("Breed Code").Value & "", "'", "''") & "',1"
				SQL = SQL & ",'" & Replace(Table1.Fields("Member ID").Value & "", "'", "''") & "'"
				SQL = SQL & ",'" & Replace(Table1.Fields("Member Prefix").Value & "", "'", "''") & "'"
				SQL = SQL & ",'" & Replace(Table1.Fields("Year Letter").Value & "", "'", "''") & "'"
				' The Horn column check runs on every row. A source without Horn gets 0.
				If IsColumn_Present("Society Details", "Horn", TEMP_FILE) = True Then
					SQL = SQL & "," & Table1.Fields("Horn").Value
				Else
					SQL = SQL & ",0"
				End If
				SQL = SQL & ",'" & Replace(Table1.Fields("Directory for Society Files").Value & "", "'", "''") & "'"
				SQL = SQL & ",#" & Format_Date(Table1.Fields("Last Registration Notified").Value) & "#"
				SQL = SQL & "," & Table1.Fields("Last Registration Number").Value
				SQL = SQL & ",#" & Format_Date(Table1.Fields("Last Weighing Notified").Value) & "#"
				SQL = SQL & "," & Table1.Fields("Last Weighing Number").Value
				SQL = SQL & "," & Table1.Fields("Automatically Send Valid Files").Value & ")"
				
				cn.Execute(SQL)
				
				Call Update_ProgressBar()
				
				Table1.MoveNext()
				
			Loop 
			
			Table1.Close()
			
		End If
		
	End Sub
	
	Private Sub Update_StartupChecks()
		
		Dim SQL As String
		
		If IsTable_Present("Startup Checks", TEMP_FILE) = True Then
			
			' The target table is emptied first, so after this runs it holds only the source rows.
			cn.Execute("DELETE * FROM [Startup Checks]")
			
			SQL = "SELECT * FROM [Startup Checks] ORDER BY [Code] ASC"
			Table1.Open(SQL,  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			
			Call Show_ProgressBar("Startup Checks")
			
			Do While Not Table1.EOF
				
				SQL = "INSERT INTO [Startup Checks] ([Code],[Desc],[Limit]"
				SQL = SQL & ",[Period],[Male],[Female],[Bull],[Active])"
				SQL = SQL & " VALUES (" & Table1.Fields("Code").Value
				SQL = SQL & ",'" & Replace(Table1.Fields("Desc").Value & "", "'", "''") & "'"
				SQL = SQL & "," & Table1.Fields("Limit").Value
				SQL = SQL & "," & Table1.Fields("Period").Value
				SQL = SQL & "," & Table1.Fields("Male").Value
				SQL = SQL & "," & Table1.Fields("Female").Value
				SQL = SQL & "," & Table1.Fields("Bull").Value
				SQL = SQL & "," & Table1.Fields("Active").Value & ")"
				
				cn.Execute(SQL)
				
				Call Update_ProgressBar()
				
				Table1.MoveNext()
				
			Loop 
			
			Table1.Close()
			
		End If
		
	End Sub
	
	Private Sub Update_WeeklyFigures()
		
		Dim SQL As String
		
		' No ORDER BY is used here, so rows are inserted in whatever order the source returns.
		Table1.Open("SELECT * FROM [Weekly Figures]",  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Weekly Figures")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [Weekly Figures] ([Animal Number],[Lactation Number]"
			
			SQL = SQL & ",[Type],[Sequence],[Value])"
			
			SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
			SQL = SQL & "," & Table1.Fields("Lactation Number").Value & "," & Table1.Fields("Type").Value
			
			SQL = SQL & "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("Value").Value & ")"
			
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_WeeklyStatistics()
		
		Dim SQL As String
		Dim X As Short
		
		Table1.Open("SELECT * FROM [Weekly Statistics]",  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Weekly Statistics")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [Weekly Statistics] ([Date]"
			' Str adds a leading space for positive numbers, so the column names run "[Value 1]"
			' to "[Value 56]". Field lookups below use the same spelling.
			For X = 1 To 56
				SQL = SQL & ",[Value" & Str(X) & "]"
			Next 
			SQL = SQL & ") VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
			For X = 1 To 56
				' All 56 values are added unquoted, so each must be numeric.
				SQL = SQL & "," & Table1.Fields("Value" & Str(X)).Value
			Next 
			SQL = SQL & ")"
			
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_Weighings()
		
		Dim SQL As String
		
		SQL = "SELECT * FROM [Weighings] ORDER BY [Animal Number],[Date],[Sequence]"
		Table1.Open(SQL,  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Weighings")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]"
			SQL = SQL & ",[Weight Type],[Weight],[Creep Fed],[Comment])"
			SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
			SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			' The literal 0 after Sequence fills Weight Type for every row.
			SQL = SQL & "," & Table1.Fields("Sequence").Value & ",0"
			
			' A Null weight becomes 0 before it is added, so a bare Null never reaches the VALUES
			' list.
			If IsDBNull(Table1.Fields("Weight").Value) Then Table1.Fields("Weight").Value = 0
			
			' The trailing 0 fills Creep Fed for every row.
			SQL = SQL & "," & Table1.Fields("Weight").Value & ",0"
			SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
			
			' The progress bar advances before the insert here, unlike in the other routines.
			Call Update_ProgressBar()
			
			cn.Execute(SQL)
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_YieldBreakdowns()
		
		Dim SQL As String
		Dim Total_Value As Single
		Dim X As Short
		
		' The target is cleared before copying, so rows are replaced rather than added to.
		cn.Execute("DELETE * FROM [Yield Breakdowns]")
		
		Table1.Open("SELECT * FROM [Yield Breakdowns]",  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Yield Breakdowns")
		
		Do While Not Table1.EOF
			
			' The total is reset for each row, because it is the sum of that row's twelve values
			' only.
			Total_Value = 0
			
			SQL = "INSERT INTO [Yield Breakdowns] ([Set Number],[Type],[Sequence]"
			For X = 1 To 12
				SQL = SQL & ",[Value" & Str(X) & "]"
			Next 
			SQL = SQL & ",[Total Value])"
			SQL = SQL & " VALUES ('" & Replace(Table1.Fields("Set Number").Value & "", "'", "''") & "'," & Table1.Fields("Type").Value
			SQL = SQL & "," & Table1.Fields("Sequence").Value
			For X = 1 To 12
				SQL = SQL & "," & Table1.Fields("Value" & Str(X)).Value
				' Each value is inserted and also added to the running total. For example, values
				' 1.25 and 2.5 with the other ten at 0 give a Total Value of 3.75.
				Total_Value = Total_Value + Table1.Fields("Value" & Str(X)).Value
			Next 
			' Rounding to two places trims the float error that builds up from adding Single
			' values.
			SQL = SQL & "," & CStr(Math.Round(Total_Value, 2)) & ")"
			
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_YieldBreakdownSets()
		
		Dim SQL As String
		
		' Existing sets are deleted first, so set numbers from the source do not pile up on top of
		' old rows.
		cn.Execute("DELETE * FROM [Yield Breakdown Sets]")
		
		Table1.Open("SELECT * FROM [Yield Breakdown Sets]",  cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		
		Call Show_ProgressBar("Yield Breakdown Sets")
		
		Do While Not Table1.EOF
			
			SQL = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
			SQL = SQL & " VALUES ('" & Replace(Table1.Fields("Set Number").Value & "", "'", "''") & "','" & Replace(Table1.Fields("Desc").Value & "", "'", "''") & "'"
			SQL = SQL & "," & Table1.Fields("Omit from Occurrences").Value & ")"
			
			cn.Execute(SQL)
			
			Call Update_ProgressBar()
			
			Table1.MoveNext()
			
		Loop 
		
		Table1.Close()
		
	End Sub
	
	Private Sub Update_YieldParameters()
		
		Dim SQL As String
		
		' A forward-only cursor is enough because only the first source row is read.
		Table1.Open("SELECT * FROM [Yield Parameters]", cn2 , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
		
		' When the source table is empty, the target's dates are left unchanged.
		If Table1.EOF = False Then
			
			' The UPDATE has no WHERE clause, so both dates are set on every row of the target
			' table.
			SQL = "UPDATE [Yield Parameters] SET [Yield Date] = #" & Format_Date(Table1.Fields("Yield Date").Value) & "#"
			SQL = SQL & ",[Prediction Date] = #" & Format_Date(Table1.Fields("Prediction Date").Value) & "#"
			
			cn.Execute(SQL)
			
		End If
		
		Table1.Close()
		
	End Sub
	
	''' <summary>
	''' Copies any table laid out as Type, Sequence and Mx value columns named as Str gives them
	''' ("Value 1" to "Value Mx"). The target table named by TableX is emptied first, then refilled
	''' row by row from the source.
	''' </summary>
	Private Sub Update_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)
		
		Dim SQL As String
		Dim X As Short
		
		' TableX goes into the SQL inside brackets, so a name containing spaces still works.
		cn.Execute("DELETE * FROM [" & TableX & "]")

		Table1.Open("SELECT * FROM [" & TableX & "]", cn2 , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

		Call Show_ProgressBar(TableX)

		Do While Not Table1.EOF

			SQL = "INSERT INTO [" & TableX & "] ([Type],[Sequence]"
			For X = 1 To Mx
				SQL = SQL & ",[Value" & Str(X) & "]"
			Next X
			SQL = SQL & ") VALUES (" & Table1.Fields("Type").Value & "," & Table1.Fields("Sequence").Value
			For X = 1 To Mx
				SQL = SQL & "," & Table1.Fields("Value" & Str(X)).Value
			Next X
			SQL = SQL & ")"

			cn.Execute(SQL)

			Call Update_ProgressBar()

			Table1.MoveNext()

		Loop

		Table1.Close()

	End Sub
End Class
