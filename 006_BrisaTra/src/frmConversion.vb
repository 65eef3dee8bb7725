' Copies records table by table from the database on cn2 into the database reached through cn.
' Each routine opens the shared Table1 recordset on cn2, builds one INSERT or UPDATE string per
' source row and passes it to cn.Execute. Version_Number picks which source columns exist and how
' they map to the target columns. Because every routine opens and closes the same Table1, they
' must run one after another, and each expects Table1 to be closed on entry. The per-table
' routines call Show_ProgressBar once before their row loop and Update_ProgressBar once for each
' copied row.
Imports MailKit
Imports MailKit.Net.Pop3
Imports MimeKit
Imports MimeKit.Utils
Imports Ionic.Zip

Partial Public Class frmConversion
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Source connection; every SELECT in this class runs against it, while the writes go through
	''' cn.
	''' </summary>
	Private cn2 As ADODB.Connection
	''' <summary>
	''' Reused recordset: each routine opens it with cursor type 3 (static) and lock type 3
	''' (optimistic), then closes it before returning.
	''' </summary>
	Private Table1 As ADODB.Recordset
	''' <summary>
	''' Passed to IsTable_Present and IsColumn_Present, which decide whether an optional table or
	''' column is read.
	''' </summary>
	Private TEMP_FILE As String
	''' <summary>
	''' Gates the source layout, for example below 10 the key column is "Metal Tag" instead of
	''' "Animal Number".
	''' </summary>
	Private Version_Number As Short

	Private Sub Update_MonthlyYields()

		' The whole table is skipped when it does not exist in the source.
		If IsTable_Present("Monthly Yields", TEMP_FILE) = True Then
			Table1.Open("SELECT * FROM [Monthly Yields]", cn2, 3, 3)
			Show_ProgressBar("Monthly Yields")
			Do While Table1.EOF = False
				Dim I As Short
				Dim sSQL As String = "INSERT INTO [Monthly Yields] ([Year],[Month],[Sequence]"
				' Str adds a leading space for positive numbers, so I = 1 produces the column
				' names [Quantity 1] and [Value 1].
				For I = 1 To 24
					sSQL = sSQL & ",[Quantity" & Str(I) & "],[Value" & Str(I) & "]"
				Next
				sSQL = sSQL & ",[Total Dry],[Total Culled],[Total Purchased],[Total Entries])"
				sSQL = sSQL & " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Month").Value
				sSQL = sSQL & "," & Table1.Fields("Sequence").Value
				For I = 1 To 24
					' A null value in the source field is set to 0, so the VALUES list never gets
					' an empty slot such as ",,".
					If IsDBNull(Table1.Fields("Quantity" & Str(I)).Value) Then Table1.Fields("Quantity" & Str(I)).Value = 0
					If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
					sSQL = sSQL & "," & Table1.Fields("Quantity" & Str(I)).Value & "," & Table1.Fields("Value" & Str(I)).Value
				Next
				sSQL = sSQL & "," & Table1.Fields("Total Dry").Value & "," & Table1.Fields("Total Culled").Value
				sSQL = sSQL & "," & Table1.Fields("Total Purchased").Value & "," & Table1.Fields("Total Entries").Value & ")"
				cn.Execute(sSQL)
				Update_ProgressBar()
				Table1.MoveNext()
			Loop
			Table1.Close()
		End If
	End Sub


	Private Sub Update_Movements()

		Dim sSQL As String
		Dim sTable As String
		Dim sField As String
		sField = "Animal Number"
		sTable = "Movements"
		' Below version 10 the source rows have no "Animal Number" column, so the name of the
		' column that holds the key is handed to Get_AnimalNumber.
		If Version_Number < 10 Then sField = "Metal Tag"
		sSQL = "SELECT * FROM [Movements] ORDER BY [" & sField & "],[Date],[Sequence]"
		Table1.Open(sSQL, cn2, 3, 3)
		Show_ProgressBar("Movements")
		Do While Table1.EOF = False
			' For milk data below version 9, type "G" rows go to [Groups] and all other rows go to
			' [Movements]; otherwise sTable stays "Movements".
			If MilkFlag And Version_Number < 9 Then
				If Table1.Fields("Movement Type").Value = "G" Then
					sTable = "Groups"
				Else
					sTable = "Movements"
				End If
			End If
			sSQL = "INSERT INTO [" & sTable & "] ([Animal Number],[Date],[Sequence]"
			sSQL = sSQL & ",[Moved From],[Moved To],[Haulier],[Vehicle Number],[Registered],[Comment])"
			sSQL = sSQL & " VALUES (" & Get_AnimalNumber(sField)
			sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			sSQL = sSQL & "," & Table1.Fields("Sequence").Value
			' LSet pads or cuts the text to exactly 6 characters.
			sSQL = sSQL & ",'" & Check_String(LSet(Table1.Fields("Moved From").Value, 6)) & "'"
			If Version_Number > 10 Then
				' When Moved To is blank and the vehicle number is 6 characters long, that value
				' is written as Moved To and the vehicle column is filled with 15 spaces.
				If Trim(Table1.Fields("Moved To").Value) = "" And Len(Table1.Fields("Vehicle Number").Value) = 6 Then
					sSQL = sSQL & ",'" & Check_String(Table1.Fields("Vehicle Number").Value) & "'"
					sSQL = sSQL & ",'" & Check_String(LSet(Table1.Fields("Haulier").Value, 6)) & "'"
					sSQL = sSQL & ",'" & Space(15) & "'"
				Else
					sSQL = sSQL & ",'" & Check_String(LSet(Table1.Fields("Moved To").Value, 6)) & "'"
					sSQL = sSQL & ",'" & Check_String(LSet(Table1.Fields("Haulier").Value, 6)) & "'"
					sSQL = sSQL & ",'" & Check_String(Table1.Fields("Vehicle Number").Value) & "'"
				End If
			Else
				' Sources up to version 10 have no haulier or vehicle data, so space-filled values
				' of 6 and 15 characters are written instead.
				sSQL = sSQL & ",'" & Check_String(LSet(Table1.Fields("Moved To").Value, 6)) & "'"
				sSQL = sSQL & ",'" & Space(6) & "','" & Space(15) & "'"
			End If
			sSQL = sSQL & "," & Table1.Fields("Registered").Value
			' Appending "" turns a null comment into an empty string before quoting.
			sSQL = sSQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
			cn.Execute(sSQL)
			Update_ProgressBar()
			Table1.MoveNext()
		Loop
		Table1.Close()
	End Sub


	Private Sub Update_Notifications()

		'---- copy all records from the "Notifications" table ----
		If Version_Number > 12 Then
			Dim sSQL As String = "SELECT * FROM [Notifications] ORDER BY [Animal Number],[Type],[Sequence]"
			Table1.Open(sSQL, cn2, 3, 3)
			Show_ProgressBar("Notifications")
			Do While Table1.EOF = False
				sSQL = "INSERT INTO [Notifications] ([Animal Number],[Type],[Sequence]"
				sSQL = sSQL & ",[Status],[Date Submitted],[Ref No],[Comment])"
				sSQL = sSQL & " VALUES (" & Table1.Fields("Animal Number").Value
				sSQL = sSQL & "," & Table1.Fields("Type").Value
				sSQL = sSQL & "," & Table1.Fields("Sequence").Value
				sSQL = sSQL & "," & Table1.Fields("Status").Value
				sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Date Submitted").Value) & "#"
				sSQL = sSQL & "," & Table1.Fields("Ref No").Value
				sSQL = sSQL & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
				cn.Execute(sSQL)
				Update_ProgressBar()
				Table1.MoveNext()
			Loop
			Table1.Close()
		End If
	End Sub


	Private Sub Update_OtherStatistics()

		If IsTable_Present("Other Statistics", TEMP_FILE) = True Then
			Table1.Open("SELECT * FROM [Other Statistics]", cn2, 3, 3)
			Show_ProgressBar("Other Statistics")
			Do While Table1.EOF = False
				Dim I As Short
				Dim sSQL As String = "INSERT INTO [Other Statistics] ([Group Code]"
				For I = 1 To 30
					sSQL = sSQL & ",[Value" & Str(I) & "]"
				Next
				sSQL = sSQL & ",[Dummy]) VALUES ('" & Check_String(LSet(Table1.Fields("Group Code").Value, 6)) & "'"
				For I = 1 To 30
					If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
					sSQL = sSQL & "," & Table1.Fields("Value" & Str(I)).Value
				Next
				sSQL = sSQL & ",'" & Check_String(Table1.Fields("Dummy").Value) & "')"
				cn.Execute(sSQL)
				Update_ProgressBar()
				Table1.MoveNext()
			Loop
			Table1.Close()
		End If
	End Sub


	Private Sub Update_Parameters()

		Table1.Open("SELECT * FROM [Business Parameters]", cn2, 3, 3)
		' Only the first source row is used, and it updates the existing target row(s) rather than
		' inserting.
		If Table1.EOF = False Then
			Dim I As Short
			Dim sSQL As String = "UPDATE [Business Parameters] SET [Business Name] = '" & Check_String(Table1.Fields("Business Name").Value) & "'"
			For I = 1 To 4
				sSQL = sSQL & ",[Address" & Str(I) & "] = '" & Check_String(Table1.Fields("Address" & Str(I)).Value & "") & "'"
			Next
			If Version_Number > 9 Then sSQL = sSQL & ",[Post Code] = '" & Check_String(Table1.Fields("Post Code").Value) & "'"
			sSQL = sSQL & ",[Tel Number] = '" & Check_String(Table1.Fields("Tel Number").Value) & "'"
			sSQL = sSQL & ",[Fax Number] = '" & Check_String(Table1.Fields("Fax Number").Value & "") & "'"
			If Version_Number > 9 Then
				' Mobile and VAT columns are included only when the source actually has them.
				If IsColumn_Present("Business Parameters", "Mobile Number", TEMP_FILE) = True Then sSQL = sSQL & ",[Mobile Number] = '" & Check_String(Table1.Fields("Mobile Number").Value) & "'"
				sSQL = sSQL & ",[Email Address] = '" & Check_String(Table1.Fields("Email Address").Value & "") & "'"
				If IsColumn_Present("Business Parameters", "VAT Reg Number", TEMP_FILE) = True Then sSQL = sSQL & ",[VAT Reg Number] = '" & Check_String(Table1.Fields("VAT Reg Number").Value) & "'"
				sSQL = sSQL & ",[Holding Number] = '" & Check_String(Table1.Fields("Holding Number").Value) & "'"
			Else
				' At version 9 and below, the holding number is read from the source's "CPH
				' Number" column.
				sSQL = sSQL & ",[Holding Number] = '" & Check_String(Table1.Fields("CPH Number").Value) & "'"
			End If
			sSQL = sSQL & ",[CTSSIS Number] = '" & Check_String(Table1.Fields("CTSSIS Number").Value) & "'"
			sSQL = sSQL & ",[Last CTSSIS Date] = #" & Format_Date(Table1.Fields("Last CTSSIS Date").Value) & "#"
			sSQL = sSQL & ",[IPASIS Number] = '" & Check_String(Table1.Fields("IPASIS Number").Value) & "'"
			sSQL = sSQL & ",[Last IPASIS Date] = #" & Format_Date(Table1.Fields("Last IPASIS Date").Value) & "#"
			sSQL = sSQL & ",[Password] = '" & Check_String(Table1.Fields("Password").Value) & "'"
			sSQL = sSQL & ",[Anilog Version] = " & Table1.Fields("Anilog Version").Value
			If IsColumn_Present("Business Parameters", "Anilog Feature", TEMP_FILE) = True Then sSQL = sSQL & ",[Anilog Feature] = " & Table1.Fields("Anilog Feature").Value
			sSQL = sSQL & ",[Com Port] = " & Table1.Fields("Com Port").Value
			If Version_Number > 9 Then
				sSQL = sSQL & ",[Last Animal Number] = " & Table1.Fields("Last Animal Number").Value
				sSQL = sSQL & ",[Last Pharmacy Number] = " & Table1.Fields("Last Pharmacy Number").Value
				If Version_Number > 10 Then sSQL = sSQL & ",[Last Temporary Number] = " & Table1.Fields("Last Temporary Number").Value
			End If
			cn.Execute(sSQL)
		End If
		Table1.Close()
	End Sub

	Private Sub Update_PDs()

		Dim sSQL As String
		Dim sTable As String
		Dim sField As String

		sField = "Animal Number"
		sTable = "[PDs]"
		If Version_Number < 10 Then sField = "Metal Tag"
		' Below version 12 there is no PDs table, so PD data comes from [Services] rows with a PD
		' Result above 0.
		If Version_Number < 12 Then sTable = "[Services] WHERE [PD Result] > 0"
		sSQL = "SELECT * FROM " & sTable & " ORDER BY [" & sField & "],[Date],[Sequence]"
		Table1.Open(sSQL, cn2, 3, 3)
		Show_ProgressBar("PDs")
		Do While Table1.EOF = False
			sSQL = "INSERT INTO [PDs] ([Animal Number],[Date],[Sequence]"
			sSQL = sSQL & ",[PD Result],[Foetal Count],[Age of Foetus],[Gestation]"
			sSQL = sSQL & ",[Calving Due],[Comment])"
			sSQL = sSQL & " VALUES (" & Get_AnimalNumber(sField)
			sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
			sSQL = sSQL & "," & Table1.Fields("Sequence").Value
			If MilkFlag Or Version_Number > 9 Then
				sSQL = sSQL & "," & Table1.Fields("PD Result").Value
			Else
				' For non-milk sources at version 9 and below, results 2 and 3 are swapped; any
				' other result is copied unchanged.
				Select Case Table1.Fields("PD Result").Value
					Case 2
						sSQL = sSQL & ",3"
					Case 3
						sSQL = sSQL & ",2"
					Case Else
						sSQL = sSQL & "," & Table1.Fields("PD Result").Value
				End Select
			End If
			If Version_Number > 11 Then
				sSQL = sSQL & "," & Table1.Fields("Foetal Count").Value
				sSQL = sSQL & "," & Table1.Fields("Age of Foetus").Value
				sSQL = sSQL & "," & Table1.Fields("Gestation").Value
				sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Calving Due").Value) & "#"
			Else
				' Older rows get Foetal Count 1 and Age of Foetus equal to the days from Date to
				' PD Date, so a service 45 days before the PD gives 45.
				sSQL = sSQL & ",1," & DateDiff(DateInterval.Day, CDate(Table1.Fields("Date").Value), CDate(Table1.Fields("PD Date").Value))
				' Gestation is fixed at 283 days, and Calving Due is Date plus 283 days.
				sSQL = sSQL & ",283,#" & Format_Date(DateAdd(DateInterval.Day, 283, CDate(Table1.Fields("Date").Value))) & "#"
			End If
			sSQL = sSQL & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
			cn.Execute(sSQL)
			Update_ProgressBar()
			Table1.MoveNext()
		Loop
		Table1.Close()
	End Sub


	Private Sub Update_Peaks()

		If IsTable_Present("Peaks", TEMP_FILE) = True Then
			Table1.Open("SELECT * FROM [Peaks]", cn2, 3, 3)
			' Only one row is copied; Peaks is treated as a single-record table.
			If Table1.EOF = False Then
				Dim I As Short
				Dim sSQL As String = "INSERT INTO [Peaks] ("
				For I = 1 To 12
					sSQL = sSQL & "[Heifers" & Str(I) & "],[Cows" & Str(I) & "],"
				Next
				' The [Dummy] column ends both lists, so the trailing comma left by the loops is
				' never dangling.
				sSQL = sSQL & "[Dummy]) VALUES ("
				For I = 1 To 12
					' No null check is made here, unlike the Monthly Yields and Other Statistics
					' loops.
					sSQL = sSQL & Table1.Fields("Heifers" & Str(I)).Value & "," & Table1.Fields("Cows" & Str(I)).Value & ","
				Next
				sSQL = sSQL & "'" & Check_String(Table1.Fields("Dummy").Value) & "')"
				cn.Execute(sSQL)
			End If
			Table1.Close()
		End If
	End Sub

End Class
