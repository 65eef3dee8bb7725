Partial Public Class frmConversion13
  Inherits System.Windows.Forms.Form


  'ADO objects used in this module to convert table
  Private cn2 As New ADODB.Connection

  ''' <summary>
  ''' Shared by every Update_ routine, and each one opens it again, so each routine must close it
  ''' before the next one runs.
  ''' </summary>
  Private Table1 As New ADODB.Recordset

  Private TEMP_FILE As String

  ''' <summary>
  ''' Example: O'Brien becomes O''Brien, so the quote does not end the literal.
  ''' </summary>
  Private Function SQL_Text(ByVal Value As Object) As String
    'Doubles single quotes so the value can sit inside a quoted SQL literal
    Return Replace(Value & "", "'", "''")
  End Function

  Private Sub Update_AnilogTagBucket()
    Dim Command1 As String

    'This routine converts the [Anilog Tag Bucket] table from the old database to the new database

    'Open new copy of Table for processing
    Command1 = "SELECT * FROM [Anilog Tag Bucket] ORDER BY [Electronic Tag]"
    ' Reads come from the old database through cn2, and each INSERT goes through cn into the new
    ' one.
    Table1.Open(Command1, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

    'Convert old table to new table
    Show_ProgressBar("Anilog Tag Bucket")
    While Not Table1.EOF
      'Save record to new version of table
      Command1 = "INSERT INTO [Anilog Tag Bucket] ([Electronic Tag]"
      Command1 = Command1 + ",[Official Tag],[Ear Number])"
      Command1 = Command1 + " VALUES ('" & SQL_Text(Table1.Fields("Electronic Tag").Value) & "'"
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Official Tag").Value) & "'"
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Ear Number").Value) & "')"
      cn.Execute(Command1)
      Update_ProgressBar()

      Table1.MoveNext()
    End While

    'close table as conversion complete
    Table1.Close()

  End Sub

  Private Sub Update_APRHistory()
    Dim Command1 As String

    'This routine converts the [APR History] table from the old database to the new database
    'Open records for processing
    Command1 = "SELECT * FROM [APR History] ORDER BY [Date],[Type],[Sequence],[Occurrence]"
    Table1.Open(Command1, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

    'Convert old table to new table
    Show_ProgressBar("APR History")
    While Not Table1.EOF
      'Save record to new version of table
      Command1 = "INSERT INTO [APR History] ([Date],[Type],[Sequence],[Occurrence]"
      Command1 = Command1 + ",[Electronic Tag],[Group],[Data],[Omit from Occurrences])"
      Command1 = Command1 + " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Type").Value) & "'"
      ' Sequence and Group are numeric and go in unquoted, so the field's text is placed straight
      ' into the SQL.
      Command1 = Command1 + "," & Table1.Fields("Sequence").Value
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Occurrence").Value) & "'"
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Electronic Tag").Value) & "'"
      Command1 = Command1 + "," & Table1.Fields("Group").Value
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Data").Value) & "'"
      Command1 = Command1 + "," & Table1.Fields("Omit from Occurrences").Value & ")"
      cn.Execute(Command1)
      Update_ProgressBar()

      Table1.MoveNext()
    End While

    'close table as conversion complete
    Table1.Close()

  End Sub

  Private Sub Update_BCMSParameters()
    Dim Command1 As String

    'This routine converts the [BCMS Parameters] table from the old database to the new database
    Table1.Open("SELECT * FROM [BCMS Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
    ' Only the first row of the old table is read, and the UPDATE has no WHERE clause, so it sets
    ' every row in the new table.
    Command1 = "UPDATE [BCMS Parameters] SET [Method Used] = " & Table1.Fields("Method Used").Value

    'The new version has a BCMS Username field
    'This did not exist in the old version
    If IsColumn_Present("BCMS Parameters", "BCMS Username", TEMP_FILE) Then
      Command1 = Command1 + ",[BCMS Username] = '" & SQL_Text(Table1.Fields("BCMS Username").Value) & "'"
    Else
      'old version allowed only the BCMS ID number to be entered
      Command1 = Command1 + ",[BCMS Username] = '" & SQL_Text(Table1.Fields("BCMS ID").Value) & "'"
    End If
    Command1 = Command1 + ",[BCMS Password] = '" & SQL_Text(Table1.Fields("BCMS Password").Value) & "'"
    Command1 = Command1 + ",[SIS Number] = '" & SQL_Text(Table1.Fields("SIS Number").Value) & "'"
    ' The # delimiters mark a date literal for the Jet/Access SQL dialect.
    Command1 = Command1 + ",[Last Movement Notified] = #" & Format_Date(Table1.Fields("Last Movement Notified").Value) & "#"
    Command1 = Command1 + ",[Last Movement Number] = " & Table1.Fields("Last Movement Number").Value
    Command1 = Command1 + ",[Last Passport Notified] = #" & Format_Date(Table1.Fields("Last Passport Notified").Value) & "#"
    Command1 = Command1 + ",[Last Passport Number] = " & Table1.Fields("Last Passport Number").Value
    'The new version added option of putting premiums on passports, so the column name changed
    If IsColumn_Present("BCMS Parameters", "Last Premium Notified", TEMP_FILE) Then
      Command1 = Command1 + ",[Last Premium Notified] = #" & Format_Date(Table1.Fields("Last Premium Notified").Value) & "#"
    Else
      ' Older files name this column Last Premium Claimed, so its value goes into the new Last
      ' Premium Notified column.
      Command1 = Command1 + ",[Last Premium Notified] = #" & Format_Date(Table1.Fields("Last Premium Claimed").Value) & "#"
    End If
    Command1 = Command1 + ",[Last Premium Number] = " & Table1.Fields("Last Premium Number").Value
    Command1 = Command1 + ",[Last Death Notified] = #" & Format_Date(Table1.Fields("Last Death Notified").Value) & "#"
    Command1 = Command1 + ",[Last Death Number] =" & Table1.Fields("Last Death Number").Value
    Command1 = Command1 + ",[Directory for BCMS Files] = '" & SQL_Text(Table1.Fields("Directory for BCMS Files").Value) & "'"
    Command1 = Command1 + ",[Automatically Send Valid Files] =" & Table1.Fields("Automatically Send Valid Files").Value

    cn.Execute(Command1)

    Table1.Close()

  End Sub

  Private Sub Update_BESParameters()
    Dim Command1 As String

    'This routine converts the [BES Parameters] table from the old database to the new database

    If Not IsTable_Present("BES Parameters", TEMP_FILE) Then Exit Sub

    'Open records for processing
    Table1.Open("SELECT * FROM [BES Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
    Command1 = "UPDATE [BES Parameters] SET [Method Used] = " & Table1.Fields("Method Used").Value
    Command1 = Command1 + ",[ScotEID Username] = '" & SQL_Text(Table1.Fields("ScotEID Username").Value) & "'"
    Command1 = Command1 + ",[ScotEID Password] = '" & SQL_Text(Table1.Fields("ScotEID Password").Value) & "'"
    Command1 = Command1 + ",[Last Calving Notified] = #" & Format_Date(Table1.Fields("Last Calving Notified").Value) & "#"
    Command1 = Command1 + ",[Last Calving Number] = " & Table1.Fields("Last Calving Number").Value

    'Missing from original
    If IsColumn_Present("BES Parameters", "Last Disposal Number", TEMP_FILE) Then
      Command1 = Command1 + ",[Last Disposal Notified] = #" & Format_Date(Table1.Fields("Last Disposal Notified").Value) & "#"
      Command1 = Command1 + ",[Last Disposal Number] = " & Table1.Fields("Last Disposal Number").Value
    End If

    Command1 = Command1 + ",[Last Weighing Notified] = #" & Format_Date(Table1.Fields("Last Weighing Notified").Value) & "#"
    Command1 = Command1 + ",[Last Weighing Number] = " & Table1.Fields("Last Weighing Number").Value
    Command1 = Command1 + ",[Directory for BES Files] = '" & SQL_Text(Table1.Fields("Directory for BES Files").Value) & "'"
    Command1 = Command1 + ",[Automatically Send Valid Files] = " & Table1.Fields("Automatically Send Valid Files").Value

    cn.Execute(Command1)

    Table1.Close()

  End Sub

  Private Sub Update_BullPerformance()
    Dim Command1 As String
    Dim COUNTER As Short

    'This routine converts the [Bull Performance] table from the old database to the new database
    'Open records for processing
    Table1.Open("SELECT * FROM [Bull Performance]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

    'Convert old table to new table
    Show_ProgressBar("Bull Performance")
    ' The INSERT lists 11 columns, Animal Number and Value 1 to Value 10, so the old table needs
    ' the same ten Value fields.
    While Not Table1.EOF
      'Save record to new version of table
      Command1 = "INSERT INTO [Bull Performance] ([Animal Number]"
      For COUNTER = 1 To 10
        ' Str puts a leading space before a positive number, so Str(1) gives " 1" and the column
        ' is [Value 1]. The read in the next loop builds the same name.
        Command1 = Command1 + ",[Value" & Str(COUNTER) & "]"
      Next COUNTER
      Command1 = Command1 + " ) VALUES (" & Table1.Fields("Animal Number").Value
      For COUNTER = 1 To 10
        Command1 = Command1 + "," & Table1.Fields("Value" & Str(COUNTER)).Value
      Next COUNTER
      Command1 = Command1 + ")"
      cn.Execute(Command1)
      Update_ProgressBar()

      Table1.MoveNext()
    End While

    'close table as conversion complete
    Table1.Close()

  End Sub

  Private Sub Update_Calvings()
    Dim Command1 As String
    Dim Prefix As String
    Dim COUNTER As Short
    Dim HERD_RECORDING As Boolean

    'This routine converts the [Calvings] table from the old database to the new database
    HERD_RECORDING = IsColumn_Present("Calvings", "Cow Docility", TEMP_FILE)

    'Open records for processing
    Command1 = "SELECT * FROM [Calvings] ORDER BY [Animal Number],[Date],[Sequence]"
    Table1.Open(Command1, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

    'Convert old table to new table
    Show_ProgressBar("Calvings")
    While Not Table1.EOF
      'Save record to new version of table
      Command1 = "INSERT INTO [Calvings] ([Animal Number],[Date],[Sequence]"
      Command1 = Command1 + ",[No of Calves],[Score Code],[Bull Used],[Cow Docility]"
      Command1 = Command1 + ",[Caesarean],[Malpresentation]"
      For COUNTER = 1 To 3
        ' Str gives a leading space here too, so Prefix is "Calf 1", "Calf 2" and "Calf 3".
        Prefix = "Calf" & Str(COUNTER)
        Command1 = Command1 + ",[" & Prefix & " ID]"
        Command1 = Command1 + ",[" & Prefix & " Tag]"
        Command1 = Command1 + ",[" & Prefix & " Sex]"
        Command1 = Command1 + ",[" & Prefix & " Colour]"
        Command1 = Command1 + ",[" & Prefix & " Vigour]"
        Command1 = Command1 + ",[" & Prefix & " Size]"
        Command1 = Command1 + ",[" & Prefix & " Status]"
      Next COUNTER
      Command1 = Command1 + ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
      Command1 = Command1 + ",[Lactose],[Cell Count],[Times Milked],[Production Index],[Dried Off])"
      Command1 = Command1 + " VALUES (" & Table1.Fields("Animal Number").Value
      Command1 = Command1 + ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
      Command1 = Command1 + "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("No of Calves").Value
      Command1 = Command1 + ",'" & SQL_Text(Table1.Fields("Score Code").Value) & "'," & Table1.Fields("Bull Used").Value

      If HERD_RECORDING Then
        Command1 = Command1 + "," & Table1.Fields("Cow Docility").Value & "," & Table1.Fields("Caesarean").Value
        Command1 = Command1 + "," & Table1.Fields("Malpresentation").Value
      Else
        'Dummy values if not in herd recording
        Command1 = Command1 + ",0,0,0"
      End If

      For COUNTER = 1 To 3
        Prefix = "Calf" & Str(COUNTER)

        If IsDBNull(Table1.Fields(Prefix & " ID").Value) Then
          ' This assigns to the old recordset's field. With an optimistic lock, ADO saves the
          ' edited record when MoveNext leaves it, so the padding is also written to the old
          ' database.
          Table1.Fields(Prefix & " ID").Value = Space(10)
        End If
        Command1 = Command1 + ",'" & Check_String(Table1.Fields(Prefix & " ID").Value) & "'"

        If IsDBNull(Table1.Fields(Prefix & " Tag").Value) Then
          Table1.Fields(Prefix & " Tag").Value = Space(20)
        End If
        Command1 = Command1 + ",'" & Check_String(Table1.Fields(Prefix & " Tag").Value) & "'"
        Command1 = Command1 + "," & If(IsDBNull(Table1.Fields(Prefix & " Sex").Value), "Null", Table1.Fields(Prefix & " Sex").Value)
        Command1 = Command1 + ",'" & SQL_Text(Table1.Fields(Prefix & " Colour").Value) & "'"
        If HERD_RECORDING Then
          Command1 = Command1 + "," & Table1.Fields(Prefix & " Vigour").Value
          Command1 = Command1 + "," & Table1.Fields(Prefix & " Size").Value
        Else
          'missing fields
          Command1 = Command1 + ",0,0"
        End If

        Command1 = Command1 + "," & If(IsDBNull(Table1.Fields(Prefix & " Status").Value), "Null", Table1.Fields(Prefix & " Status").Value)
      Next COUNTER

      Command1 = Command1 + "," & Table1.Fields("Peak Yield").Value & "," & Table1.Fields("Total Yield").Value
      Command1 = Command1 + "," & Table1.Fields("305 Day Yield").Value & "," & Table1.Fields("Butterfat").Value
      Command1 = Command1 + "," & Table1.Fields("Protein").Value & "," & Table1.Fields("Lactose").Value
      Command1 = Command1 + "," & Table1.Fields("Cell Count").Value & "," & Table1.Fields("Times Milked").Value
      Command1 = Command1 + "," & Table1.Fields("Production Index").Value
      ' The closing bracket ends the VALUES list after the 40th value.
      Command1 = Command1 + ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#)"
      cn.Execute(Command1)
      Update_ProgressBar()

      Table1.MoveNext()
    End While

    'close table as conversion complete
    Table1.Close()

  End Sub


End Class
