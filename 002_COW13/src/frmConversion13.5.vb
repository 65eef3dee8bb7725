Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Diagnostics.Process
Imports ADODB

Partial Public Class frmConversion13
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    Dim RecCount As Integer, RecNo As Integer 'Count of Records in an .mdb file

    Private Sub Update_Premiums()
        Dim sSQL As String
        sSQL = "SELECT * FROM [Premiums] ORDER BY [Animal Number],[Date],[Sequence]"
        ' Every routine here shares Table1, so each one must close it before it returns. ADO will
        ' not open a recordset that is already open.
        Table1.Open(Source:=sSQL, ActiveConnection:=cn2, CursorType:=CursorTypeEnum.adOpenStatic, LockType:=LockTypeEnum.adLockOptimistic)
        Try
        Call Show_ProgressBar("Premiums")
        Do While Not Table1.EOF		'Write the selected Active records
            sSQL = "INSERT INTO [Premiums] ([Animal Number],[Date],[Sequence]"
            sSQL = sSQL & ",[Year],[Claimed],[Comment])"
            ' Numbers go in without quotes, so each numeric field must hold a value or the
            ' statement is malformed.
            sSQL = sSQL & " VALUES (" & Table1.Fields("Animal Number").Value	'Animal Number
            ' Jet reads a date literal between # marks, so Format_Date must return a form Jet can
            ' parse.
            sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"	'Date
            sSQL = sSQL & "," & Table1.Fields("Sequence").Value			'Sequence Number
            sSQL = sSQL & "," & Table1.Fields("Year").Value			'Year
            sSQL = sSQL & "," & Table1.Fields("Claimed").Value			'Claimed Value
            sSQL = sSQL & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"	'Comment
            ' Rows are read through cn2 and written through cn. Both statements name the same
            ' [Premiums] table, so the two connections must point at different databases.
            cn.Execute(sSQL)
            Call Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Finally
        Table1.Close()
        End Try
    End Sub

    Public Sub Update_ProgressBar()
        RecNo = RecNo + 1
        ' The / operator works in Double, so record 3 of 12 gives 25. Min holds the bar at 100
        ' when RecNo passes RecCount. A RecCount of zero gives infinity, which is also capped to
        ' 100.
        ProgressBar1.Value = CInt(Min(100, RecNo / RecCount * 100))
        ' This lets the form repaint the bar between inserts. Any other queued events also run
        ' here.
        System.Windows.Forms.Application.DoEvents() 'Yield to the operating system
    End Sub

    Private Sub Update_Quota()
        Dim sSQL As String
        sSQL = "SELECT * FROM [Quota]"
        Table1.Open(Source:=sSQL, ActiveConnection:=cn2, CursorType:=CursorTypeEnum.adOpenStatic, LockType:=LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Quota")
        Do While Not Table1.EOF		'Write the Quota records
            sSQL = "INSERT INTO [Quota] ([Year],[Month],[Quota],[Price])"
            sSQL = sSQL & " VALUES (" & Table1.Fields("Year").Value		'Year
            sSQL = sSQL & "," & Table1.Fields("Month").Value			'Month
            sSQL = sSQL & "," & Table1.Fields("Quota").Value			'Quota
            sSQL = sSQL & "," & Table1.Fields("Price").Value & ")"			'Price
            cn.Execute(sSQL)
            Call Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    Private Sub Update_RecordingParameters()
        Dim sSQL As String
        sSQL = "SELECT * FROM [Recording Parameters]"
        Table1.Open(Source:=sSQL, ActiveConnection:=cn2, CursorType:=CursorTypeEnum.adOpenStatic, LockType:=LockTypeEnum.adLockOptimistic)
        ' Only the first source row is used. The UPDATE has no WHERE, so every row of the target
        ' table takes its values. An empty source leaves the target untouched.
        If Not Table1.EOF Then		'Write the Record - only one record in [Recording Parameters]
            sSQL = "UPDATE [Recording Parameters] SET [Milk Region] = " & Table1.Fields("Milk Region").Value 			'Milk Region
            sSQL = sSQL & ",[Milk Recording Method] = " & Table1.Fields("Milk Recording Method").Value      		'Milk Recording Method
            sSQL = sSQL & ",[Current Recording Date] = #" & Format_Date(Table1.Fields("Current Recording Date").Value) & "#"		'Current Recording Date
            sSQL = sSQL & ",[Last Recording Date] = #" & Format_Date(Table1.Fields("Last Recording Date").Value) & "#"			'Last Recording Date
            sSQL = sSQL & ",[Previous Recording Date] = #" & Format_Date(Table1.Fields("Previous Recording Date").Value) & "#"           'Previous Recording Date
            sSQL = sSQL & ",[Inter Recording Change Trigger] = " & Table1.Fields("Inter Recording Change Trigger").Value     	'Inter Recording Change Trigger
            sSQL = sSQL & ",[Drop in Yield Trigger] = " & Table1.Fields("Drop in Yield Trigger").Value			'Drop in Yield Trigger
            sSQL = sSQL & ",[Total Milk] = " & Table1.Fields("Total Milk").Value					'Total Milk
            sSQL = sSQL & ",[Current Action List Date] = #" & Format_Date(Table1.Fields("Current Action List Date").Value) & "#"            'Current Action List Date
            sSQL = sSQL & ",[Last Action List Date] = #" & Format_Date(Table1.Fields("Last Action List Date").Value) & "#"			'Last Action List Date
            sSQL = sSQL & ",[Period Covered by Action List] = " & Table1.Fields("Period Covered by Action List").Value           'Period Covered by Action List
            sSQL = sSQL & ",[Service Year Start Date] = #" & Format_Date(Table1.Fields("Service Year Start Date").Value) & "#"		'Service Year Start Date
            sSQL = sSQL & ",[Target days for 1st Service] = " & Table1.Fields("Target Days for 1st Service").Value          	'Target Days for 1st Service
            sSQL = sSQL & ",[Financial Year Start Date] = #" & Format_Date(Table1.Fields("Financial Year Start Date").Value) & "#"		'Financial Year Start Date
            sSQL = sSQL & ",[PD Period] = " & Table1.Fields("PD Period").Value						'PD Period
            sSQL = sSQL & ",[Dry Period] = " & Table1.Fields("Dry Period").Value					'Dry Period
            sSQL = sSQL & ",[Minimum Concentrates for Cows] = " & Table1.Fields("Minimum Concentrates for Cows").Value            	'Minimum Concentrates for Cows
            sSQL = sSQL & ",[Maximum Concentrates for Cows] = " & Table1.Fields("Maximum Concentrates for Cows").Value		'Maximum Concentrates for Cows
            sSQL = sSQL & ",[Minimum Concentrates for Heifers] = " & Table1.Fields("Minimum Concentrates for Heifers").Value    	'Minimum Concentrates for Heifers
            sSQL = sSQL & ",[Maximum Concentrates for Heifers] = " & Table1.Fields("Maximum Concentrates for Heifers").Value   	'Maximum Concentrates for Heifers
            sSQL = sSQL & ",[In Parlour Concentrates Value] = " & Table1.Fields("In Parlour Concentrates Value").Value		'In Parlour Concentrates Value
            sSQL = sSQL & ",[Parlour Feeder Graduation] = " & Table1.Fields("Parlour Feeder Graduation").Value		     	'Parlour Feeder Graduation 
            sSQL = sSQL & ",[Lead Feed Method] = " & Table1.Fields("Lead Feed Method").Value				'Lead Feed Method
            sSQL = sSQL & ",[Lead Feed Period] = " & Table1.Fields("Lead Feed Period").Value				'Lead Feed Period
            sSQL = sSQL & ",[Feed Value for Cows] = " & Table1.Fields("Feed Value for Cows").Value			'Feed Value for Cows
            sSQL = sSQL & ",[Feed Value for Heifers] = " & Table1.Fields("Feed Value for Heifers").Value   		'Feed Value for Heifers
            sSQL = sSQL & ",[Feed Budgeting Required] = " & Table1.Fields("Feed Budgeting Required").Value		'Feed Budgeting Required
            sSQL = sSQL & ",[Maintain Bull Records] = " & Table1.Fields("Maintain Bull Records").Value			'Maintain Bull Records
            sSQL = sSQL & ",[Maintain Inseminator Records] = " & Table1.Fields("Maintain Inseminator Records").Value 		'Maintain Inseminator Records
            sSQL = sSQL & ",[Maintain Calf Records] = " & Table1.Fields("Maintain Calf Records").Value			'Maintain Calf Records
            sSQL = sSQL & ",[Calf Business Number] = " & Table1.Fields("Calf Business Number").Value			'Calf Business Number
            ' Doubling each quote stops an apostrophe in the text from ending the SQL literal.
            sSQL = sSQL & ",[Calf Location] = '" & Replace(Table1.Fields("Calf Location").Value & "", "'", "''") & "'"	'Calf Location
            sSQL = sSQL & ",[Calf Sex] = "
            ' Files without this column take the registry value instead. Val returns 0 when that
            ' value is empty or not numeric.
            If IsColumn_Present("Recording Parameters", "Calf Sex", TEMP_FILE) Then
                sSQL = sSQL & Table1.Fields("Calf Sex").Value				'a new field in COW 13
            Else
                sSQL = sSQL & Val(Get_RegistryKey("Calf Sex"))				'from the Registry for COW 11
            End If
            ' When the source lacks this column, the target keeps its existing value.
            If IsColumn_Present("Recording Parameters", "Group for Calvings", TEMP_FILE) Then
                sSQL = sSQL & ",[Group for Calvings] = '" & Replace(Table1.Fields("Group for Calvings").Value & "", "'", "''") & "'"			'Group for Calvings
            End If
            cn.Execute(sSQL)
        End If
        Table1.Close()
    End Sub
End Class
