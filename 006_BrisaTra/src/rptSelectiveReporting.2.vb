Partial Module rptSelectiveReporting

  ''' <summary>
  ''' Fills [Sort Table] with a row per animal of the included tables (Include(0..2) as the other
  ''' reports take them) that passes the limits: the fixed tag columns and Type, and each chosen column the record holds
  ''' under that name (Sex, Expected Calving and the bull counters are read from the record's own
  ''' columns for them). Columns the record cannot give are left empty.
  ''' </summary>
  Sub Merge_SelectiveReport()

    Dim I As Short
    Dim Count As Integer
    Dim Names As String
    Dim Marks As String
    Dim Value As Object
    Dim Cmd As ADODB.Command
    Dim Titles() As String = Split(SortKey, ",")

    Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

    For I = 0 To 2
      If Include(I) Then

        Count = 0
        Animals.Open("SELECT * FROM [" & T(I) & "] ORDER BY [Ear Number] ASC", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_Status(T(I), "Selective Reporting", Animals.RecordCount, False)

        Do While Not Animals.EOF

          If Within_Limits(I) Then
            Cmd = New ADODB.Command
            Cmd.ActiveConnection = Temp
            Names = "[Ear Number],[Animal Number],[Official Tag],[Type]"
            Marks = "?,?,?,?"
            Add_Parameter(Cmd, Animals.Fields("Ear Number").Value)
            Add_Parameter(Cmd, Animals.Fields("Animal Number").Value)
            Add_Parameter(Cmd, Animals.Fields("Official Tag").Value)
            Add_Parameter(Cmd, I)

            For Each Title As String In Titles
              If Title <> "[Ear Number]" And Title <> "[Official Tag]" Then
                Value = Get_Value(I, Title)
                If Value IsNot Nothing Then
                  Names &= "," & Title
                  Marks &= ",?"
                  Add_Parameter(Cmd, Value)
                End If
              End If
            Next

            Cmd.CommandText = "INSERT INTO [Sort Table] (" & Names & ") VALUES (" & Marks & ")"
            Cmd.Execute()
          End If

          Update_Status(Count)
          Count += 1
          Animals.MoveNext()
        Loop
        Animals.Close()

      End If
    Next I

    Temp.Close()

  End Sub

  ''' <summary>
  ''' Writes the report lines: [Report Titles] gets the column titles and a rule, [Report Table]
  ''' one line per animal in the order of the chosen columns (with a blank line between animals
  ''' when Misc Values' Double Spaced SRP is set), [Report Footers] the number of animals.
  ''' TotalCols is the line width, which picks the report layout. A Destination past the viewer's
  ''' (2 and up) prints the lines as a text listing.
  ''' </summary>
  Sub Print_SelectiveReport(ByVal Destination As Short)

    Dim I As Short
    Dim Line_Number As Short = 0
    Dim Animal_Count As Integer = 0
    Dim Heading As String = ""
    Dim Content As String
    Dim Double_Spaced As Boolean = False
    Dim Titles() As String = Split(SortKey, ",")
    Dim Names(UBound(Titles)) As String
    Dim Widths(UBound(Titles)) As Short
    Dim Row() As String
    Dim Rows As New List(Of String())
    Dim Lines As New List(Of String)
    Dim SQL As String = "SELECT * FROM [Sort Table] ORDER BY " & SortKey

    Misc.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If Not Misc.EOF Then Double_Spaced = (Misc.Fields("Double Spaced SRP").Value <> 0)
    Misc.Close()

    Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

    ' A column is as wide as its title or its widest value. The values are read and formatted
    ' once, then laid out at those widths.
    For I = 0 To UBound(Titles)
      Names(I) = Mid(Titles(I), 2, Len(Titles(I)) - 2)
      Widths(I) = Len(Names(I))
    Next I
    Snap.Open(SQL, Temp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
    Show_Status("Processing", "Selective Reporting", Snap.RecordCount, False)
    Do While Not Snap.EOF
      ReDim Row(UBound(Titles))
      For I = 0 To UBound(Titles)
        Row(I) = Format_Value(Titles(I), Snap.Fields(Names(I)).Value)
        If Len(Row(I)) > Widths(I) Then Widths(I) = Len(Row(I))
      Next I
      Rows.Add(Row)
      Snap.MoveNext()
    Loop
    Snap.Close()

    For I = 0 To UBound(Titles)
      Heading &= LSet(Names(I), Widths(I)) & " "
    Next I
    Heading = RTrim(Heading)
    TotalCols = Len(Heading)

    For Each Row In Rows
      Content = ""
      For I = 0 To UBound(Titles)
        Content &= LSet(Row(I), Widths(I)) & " "
      Next I
      Content = RTrim(Content)
      If Len(Content) > TotalCols Then TotalCols = Len(Content)
      Lines.Add(Content)
      If Double_Spaced Then Lines.Add("")
      Animal_Count += 1
      Update_Status(Animal_Count)
    Next

    For Each Content In Lines
      Line_Number += 1
      Execute_Temp("INSERT INTO [Report Table] ([Line Number],[Content]) VALUES (?,?)", Line_Number, Content)
    Next
    Execute_Temp("INSERT INTO [Report Titles] ([Heading 1],[Heading 2]) VALUES (?,?)", Heading, New String("-"c, Len(Heading)))
    Execute_Temp("INSERT INTO [Report Footers] ([Footer 1],[Footer 2],[Footer 3],[Footer 4]) VALUES (?,?,?,?)", "Number of Animals: " & Animal_Count, "", "", "")

    Temp.Close()

    If Destination > 1 Then
      Dim F As Short = FreeFile()
      Dim File_Name As String = TEMP_PATH & "Selective.txt"
      FileOpen(F, File_Name, OpenMode.Output)
      PrintLine(F, Heading)
      PrintLine(F, New String("-"c, Len(Heading)))
      For Each Content In Lines
        PrintLine(F, Content)
      Next
      PrintLine(F, "")
      PrintLine(F, "Number of Animals: " & Animal_Count)
      FileClose(F)
      Print_File("Selective Reporting", File_Name, "Selective Reporting", If(TotalCols > 100, 1, 0))
    End If

  End Sub

  ''' <summary>
  ''' The value of a chosen column for the animal on the current Animals row of table I, or
  ''' Nothing when the record holds no such value.
  ''' </summary>
  Private Function Get_Value(ByVal I As Short, ByVal Title As String) As Object

    Dim Name As String = Mid(Title, 2, Len(Title) - 2)

    Select Case Name
      Case "Sex"
        ' Cows are female and bulls bulls; calves carry their own sex.
        If I = 0 Then Return 2
        If I = 2 Then Return 3
      Case "Expected Calving"
        Name = "Calving Due"
      Case "Services", "Males", "Females", "Stillborns"
        If I = 2 Then Name = "Total " & Name
      Case "Twins"
        If I = 2 Then Return Animals.Fields("Total Male Twins").Value + Animals.Fields("Total Female Twins").Value + Animals.Fields("Total Other Twins").Value
    End Select

    For Each F As ADODB.Field In Animals.Fields
      If String.Compare(F.Name, Name, True) = 0 Then
        If IsDBNull(F.Value) Then Return Nothing
        Return F.Value
      End If
    Next
    Return Nothing

  End Function

  ''' <summary>
  ''' True when the animal on the current Animals row of table I passes the limits: for each limited column, its
  ''' value lies within one of that column's ranges, compared as numbers when both ends are numbers, else as text
  ''' (a code picked in frmSelectiveCodes is the range from the code to itself).
  ''' </summary>
  Private Function Within_Limits(ByVal I As Short) As Boolean

    Dim Value As String

    For Each Code As String In Limits.Select(Function(L) L(0)).Distinct()
      Value = Trim(CStr(If(Get_Value(I, Column_Title(Code, "")), "")))
      If Not Limits.Any(Function(L) L(0) = Code AndAlso In_Range(Value, Trim(L(1)), Trim(L(2)))) Then Return False
    Next
    Return True

  End Function

  Private Function In_Range(ByVal Value As String, ByVal From As String, ByVal Upto As String) As Boolean
    If IsNumeric(From) And IsNumeric(Upto) Then Return Val(Value) >= Val(From) And Val(Value) <= Val(Upto)
    Return StrComp(Value, From, CompareMethod.Text) >= 0 And StrComp(Value, Upto, CompareMethod.Text) <= 0
  End Function

  ''' <summary>
  ''' A value as the report shows it: dates dd/MM/yyyy (blank for 01/01/1980), Sex by name,
  ''' numbers and text as they are.
  ''' </summary>
  Friend Function Format_Value(ByVal Title As String, ByVal Value As Object) As String

    If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
    If Title = "[Sex]" Then
      If Value >= 0 And Value <= 3 Then Return Sex(Value)
    End If
    If TypeOf Value Is Date Then
      If CDate(Value) = CDate("01/01/1980") Then Return ""
      Return Format(Value, "dd/MM/yyyy")
    End If
    Return Trim(CStr(Value))

  End Function

  ''' <summary>
  ''' Appends Value to Cmd as a parameter of its own type: text, date, or any number as a double.
  ''' The calving screen and the startup checks build their commands with it too.
  ''' </summary>
  Friend Sub Add_Parameter(ByVal Cmd As ADODB.Command, ByVal Value As Object)
    If TypeOf Value Is String Then
      Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Value)), Value))
    ElseIf TypeOf Value Is Date Then
      Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, Value))
    Else
      Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, Value))
    End If
  End Sub

  Private Sub Execute_Temp(ByVal SQL As String, ByVal ParamArray Values() As Object)
    New_Command(Temp, SQL, Values).Execute()
  End Sub

End Module
