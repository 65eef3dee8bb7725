' Copies the first row of the [Recording Parameters] table read through cn2 into the same-named
' table reached through cn, by building and running one UPDATE statement. The form-level recordset
' Table1 is opened, read and closed within the call, so it must be closed beforehand, and both
' connections must already be open. Numeric and flag fields go into the SQL as their plain text,
' dates are wrapped in # delimiters, and the one text field is quoted.
Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form

    Private Sub Update_RecordingParameters()

        ' Only the first row of the static, optimistically locked recordset is read, even though
        ' the query returns every row.
        Table1.Open("SELECT * FROM [Recording Parameters]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' If the source table is empty, nothing is written, but the recordset is still closed
        ' below.
        If Not Table1.EOF Then
            ' The statement has no WHERE clause, so every row in the destination table receives
            ' these values; non-date values are concatenated unquoted.
            Dim SQL As String = "UPDATE [Recording Parameters] SET [Milk Region] = " & Table1.Fields("Milk Region").Value
            SQL = SQL & ",[Milk Recording Method] = " & Table1.Fields("Milk Recording Method").Value
            ' Format_Date output is enclosed in #…#, the Jet/Access date-literal form, so the
            ' destination reads it as a date rather than a number or string.
            SQL = SQL & ",[Current Recording Date] = #" & Format_Date(Table1.Fields("Current Recording Date").Value) & "#"
            SQL = SQL & ",[Last Recording Date] = #" & Format_Date(Table1.Fields("Last Recording Date").Value) & "#"
            SQL = SQL & ",[Previous Recording Date] = #" & Format_Date(Table1.Fields("Previous Recording Date").Value) & "#"
            SQL = SQL & ",[Inter Recording Change Trigger] = " & Table1.Fields("Inter Recording Change Trigger").Value
            SQL = SQL & ",[Drop in Yield Trigger] = " & Table1.Fields("Drop in Yield Trigger").Value
            SQL = SQL & ",[Total Milk] = " & Table1.Fields("Total Milk").Value
            SQL = SQL & ",[Current Action List Date] = #" & Format_Date(Table1.Fields("Current Action List Date").Value) & "#"
            SQL = SQL & ",[Last Action List Date] = #" & Format_Date(Table1.Fields("Last Action List Date").Value) & "#"
            SQL = SQL & ",[Period Covered by Action List] = " & Table1.Fields("Period Covered by Action List").Value
            SQL = SQL & ",[Service Year Start Date] = #" & Format_Date(Table1.Fields("Service Year Start Date").Value) & "#"
            SQL = SQL & ",[Target days for 1st Service] = " & Table1.Fields("Target Days for 1st Service").Value
            SQL = SQL & ",[Financial Year Start Date] = #" & Format_Date(Table1.Fields("Financial Year Start Date").Value) & "#"
            SQL = SQL & ",[PD Period] = " & Table1.Fields("PD Period").Value
            SQL = SQL & ",[Dry Period] = " & Table1.Fields("Dry Period").Value
            SQL = SQL & ",[Minimum Concentrates for Cows] = " & Table1.Fields("Minimum Concentrates for Cows").Value
            SQL = SQL & ",[Maximum Concentrates for Cows] = " & Table1.Fields("Maximum Concentrates for Cows").Value
            SQL = SQL & ",[Minimum Concentrates for Heifers] = " & Table1.Fields("Minimum Concentrates for Heifers").Value
            SQL = SQL & ",[Maximum Concentrates for Heifers] = " & Table1.Fields("Maximum Concentrates for Heifers").Value
            SQL = SQL & ",[In Parlour Concentrates Value] = " & Table1.Fields("In Parlour Concentrates Value").Value
            SQL = SQL & ",[Parlour Feeder Graduation] = " & Table1.Fields("Parlour Feeder Graduation").Value
            SQL = SQL & ",[Lead Feed Method] = " & Table1.Fields("Lead Feed Method").Value
            SQL = SQL & ",[Lead Feed Period] = " & Table1.Fields("Lead Feed Period").Value
            SQL = SQL & ",[Feed Value for Cows] = " & Table1.Fields("Feed Value for Cows").Value
            SQL = SQL & ",[Feed Value for Heifers] = " & Table1.Fields("Feed Value for Heifers").Value
            SQL = SQL & ",[Feed Budgeting Required] = " & Table1.Fields("Feed Budgeting Required").Value
            SQL = SQL & ",[Maintain Bull Records] = " & Table1.Fields("Maintain Bull Records").Value
            SQL = SQL & ",[Maintain Inseminator Records] = " & Table1.Fields("Maintain Inseminator Records").Value
            SQL = SQL & ",[Maintain Calf Records] = " & Table1.Fields("Maintain Calf Records").Value
            SQL = SQL & ",[Calf Business Number] = " & Table1.Fields("Calf Business Number").Value
            ' Appending "" turns a Null field into an empty string before Replace, and doubling
            ' apostrophes keeps the literal intact, e.g. Shed 'A' becomes 'Shed ''A'''.
            SQL = SQL & ",[Calf Location] = '" & Replace(Table1.Fields("Calf Location").Value & "", "'", "''") & "'"
            ' Runs on cn rather than cn2, so the values read from one database are written into
            ' the other.
            cn.Execute(SQL)
        End If

        ' Reached whether or not a row existed, leaving Table1 closed and free for its next Open.
        Table1.Close()

    End Sub

End Class
