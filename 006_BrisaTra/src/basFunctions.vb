' Looks up single values and next numbers in Access tables through ADO, and builds parameterized
' commands and inserts from a table's column layout. The description, tag and pharmacy lookups use
' the shared connection cn, while the numbering, command and insert routines take their connection
' as an argument. Table_Fields produces the name/type/width array that Insert_Record consumes.
' Insert_Record then sends its values through New_Command, so each column binds to one ? mark in
' order. Text results are made fixed width with LSet, lookups that find no row give blanks, and
' sequence lookups give 1.
Option Strict Off
Option Explicit On

Module basFunctions

    ''' <summary>
    ''' Returns ReturnItem from the first row whose SearchItem equals SearchValue, as exactly
    ''' ReturnLength characters: LSet pads with spaces or cuts, so "Red" with a length of 6 gives
    ''' "Red   ", and a missing row gives 6 blanks.
    ''' </summary>
    Public Function Get_NumericDescription(TableName As String, SearchItem As String, SearchValue As Integer, ReturnItem As String, ReturnLength As Short) As String

        Dim rs_Temp = New ADODB.Recordset
        Dim tmpTagDescription As String

        tmpTagDescription = ""
        ' The number is written straight into the SQL text, while the table and column names are
        ' bracketed so names containing spaces still work.
        rs_Temp.Open("SELECT * FROM [" + TableName + "] WHERE [" + SearchItem + "] = " + CStr(SearchValue), cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_Temp.EOF = False Then
            tmpTagDescription = rs_Temp.Fields(ReturnItem).Value
        End If
        rs_Temp.Close()
        Get_NumericDescription = LSet(tmpTagDescription, ReturnLength)
    End Function

    Public Function Get_StringDescription(TableName As String, SearchItem As String, SearchValue As String, ReturnItem As String, ReturnLength As Short) As String

        Dim rs_Temp = New ADODB.Recordset
        Dim cmd_Temp As New ADODB.Command
        Dim tmpTagDescription As String

        tmpTagDescription = ""
        cmd_Temp.ActiveConnection = cn
        cmd_Temp.CommandText = "SELECT * FROM [" + TableName + "] WHERE [" + SearchItem + "] = ?"
        ' A Nothing search value is sent as an empty string, and the parameter size never drops
        ' below 1, even for an empty value.
        cmd_Temp.Parameters.Append(cmd_Temp.CreateParameter("SearchValue", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(SearchValue)), If(SearchValue, "")))
        rs_Temp.Open(cmd_Temp, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_Temp.EOF = False Then
            tmpTagDescription = rs_Temp.Fields(ReturnItem).Value
        End If
        rs_Temp.Close()
        Get_StringDescription = LSet(tmpTagDescription, ReturnLength)
    End Function

    Public Function Get_NextTagNumber(Item As Short, Offset As Short) As String
        Dim rs_Temp = New ADODB.Recordset
        Dim tmpTagDescription As String
        Dim tmpTagItem As String
        Dim NewTagItem As Short

        tmpTagDescription = ""
        rs_Temp.Open("SELECT * FROM [Herd Numbers] WHERE [Code] = " + CStr(Item), cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_Temp.EOF = False Then
            ' The six characters from position 3 of Desc form the first part of the tag.
            tmpTagItem = Mid(rs_Temp.Fields("Desc").Value, 3, 6)
            ' The five characters from position 10 are read as a number and advanced by Offset, so
            ' "00041" with Offset 1 gives "00042"; Format pads to at least five digits.
            tmpTagDescription = Format(Val(Mid(rs_Temp.Fields("Desc").Value, 10, 5)) + Offset, "00000")
            'Check only if both are numeric
            If IsNumeric(tmpTagItem) = True And IsNumeric(tmpTagDescription) = True Then
                ' The extra digit is the concatenated number mod 7, plus 1, so it is always
                ' between 1 and 7. For "123456" and "00042", 12345600042 leaves 6 after division
                ' by 7, which gives 7.
                NewTagItem = CDbl(tmpTagItem & tmpTagDescription) - (Int(CDbl(tmpTagItem & tmpTagDescription) / 7) * 7) + 1
                ' Continuing the example, the result is "UK123456700042".
                tmpTagDescription = "UK" & tmpTagItem & NewTagItem & tmpTagDescription
            End If
        End If
        rs_Temp.Close()
        ' When no row matches, this returns 20 blanks; when the parts are not both numeric, it
        ' returns the formatted serial alone, padded to 20.
        Get_NextTagNumber = LSet(tmpTagDescription, 20)
    End Function
    Public Function Get_NextItemNumber(conn As ADODB.Connection, Item As String, Update_Flag As Boolean) As Integer
        Dim rs_Next As New ADODB.Recordset
        Dim iid As Integer

        rs_Next.Open("SELECT * FROM [Business Parameters]", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The column name is built from Item, so an Item of "Animal" reads "Last Animal Number"
        ' from the first row of Business Parameters.
        iid = rs_Next.Fields("Last " + Item + " Number").Value + 1
        ' With Update_Flag False, the number is only previewed and not stored, so two previews in
        ' a row return the same value.
        If Update_Flag = True Then
            rs_Next.Fields("Last " + Item + " Number").Value = iid
            rs_Next.Update()
        End If
        rs_Next.Close()
        Get_NextItemNumber = iid
    End Function
    Public Function Get_NextSequence(conn As ADODB.Connection, Table_Name As String, Animal_Number As Integer) As Short
        Dim rs_NextSeq As New ADODB.Recordset
        Dim ssql As String

        ' An animal with no rows in the table starts at sequence 1.
        Get_NextSequence = 1
        ssql = "SELECT * FROM [" + Table_Name + "] WHERE [Animal Number] = " + CStr(Animal_Number)
        ssql = ssql + " ORDER BY [Sequence] DESC"
        rs_NextSeq.Open(ssql, conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_NextSeq.EOF = False Then
            ' The rows are sorted by Sequence, highest first, so the first row holds the maximum:
            ' existing sequences 1, 2 and 5 give 6.
            Get_NextSequence = rs_NextSeq.Fields("Sequence").Value + 1
        End If
        rs_NextSeq.Close()
    End Function

    Public Function Get_NextPharmacySequence(Drug_Code As String) As Short
        Dim rs_NextSeq As New ADODB.Recordset
        Dim cmd_NextSeq As New ADODB.Command
        Dim ssql As String

        Get_NextPharmacySequence = 1
        ssql = "SELECT * FROM [Pharmacy] WHERE [Drug Code] = ?"
        ssql = ssql + " ORDER BY [Sequence] DESC"
        cmd_NextSeq.ActiveConnection = cn
        cmd_NextSeq.CommandText = ssql
        ' As with the description lookup, a Nothing drug code binds as an empty string, with a
        ' parameter size of at least 1.
        cmd_NextSeq.Parameters.Append(cmd_NextSeq.CreateParameter("DrugCode", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Drug_Code)), If(Drug_Code, "")))
        rs_NextSeq.Open(cmd_NextSeq, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_NextSeq.EOF = False Then
            Get_NextPharmacySequence = rs_NextSeq.Fields("Sequence").Value + 1
        End If
        rs_NextSeq.Close()
    End Function

    ' The date the program stores for "no date".
    Friend Const NoDate As String = "01/01/1980"

    ''' <summary>
    ''' The businesses of the data folder, numbered 1 to mxBusNo: the name each business file holds, by its number.
    ''' </summary>
    Public Function Get_Businesses() As SortedDictionary(Of Short, String)
        Dim BusinessDB As String
        Dim cnBus As New ADODB.Connection
        Dim Business As New ADODB.Recordset
        Dim Businesses As New SortedDictionary(Of Short, String)

        ' Numbers whose file does not exist are skipped, so the dictionary can have gaps, such as
        ' keys 1 and 3 without 2.
        For BusCnt As Short = 1 To mxBusNo
            BusinessDB = DATA_PATH & "BUS" & CStr(BusCnt) & "\" & PRODUCT & ".MDB"
            If My.Computer.FileSystem.FileExists(BusinessDB) Then
                ' The one connection and recordset are reused for every business, which is why
                ' both are closed before the loop moves on.
                cnBus.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BusinessDB, "", "", -1)
                Business.Open("SELECT * FROM [Business Parameters]", cnBus, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                Businesses(BusCnt) = Trim(Business.Fields("Business Name").Value)
                Business.Close()
                cnBus.Close()
            End If
        Next
        Return Businesses

    End Function

    ''' <summary>
    ''' A command on conn with the values as its parameters, in order (Add_Parameter).
    ''' </summary>
    Public Function New_Command(conn As ADODB.Connection, SQL As String, ParamArray Values() As Object) As ADODB.Command
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = conn
        Cmd.CommandText = SQL
        For Each V As Object In Values
            Add_Parameter(Cmd, V)
        Next
        Return Cmd
    End Function

    ''' <summary>
    ''' The layout Insert_Record takes for every column conn's TableX has: its name, "S" (text, with its width), "D"
    ''' (a date) or "N" (a number).
    ''' </summary>
    Public Function Table_Fields(conn As ADODB.Connection, TableX As String) As String(,)
        Dim Columns As New ADODB.Recordset

        ' The condition matches no rows, so only the column metadata comes back.
        Columns.Open("SELECT * FROM [" & TableX & "] WHERE 1 = 0", conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim Fields(Columns.Fields.Count - 1, 2) As String
        For I As Integer = 0 To Columns.Fields.Count - 1
            With Columns.Fields(I)
                Fields(I, 0) = .Name
                ' Only adVarWChar columns count as text and only adDate columns as dates; every
                ' other type, including other text types, falls to "N".
                Fields(I, 1) = If(.Type = ADODB.DataTypeEnum.adVarWChar, "S", If(.Type = ADODB.DataTypeEnum.adDate, "D", "N"))
                Fields(I, 2) = If(.Type = ADODB.DataTypeEnum.adVarWChar, CStr(.DefinedSize), "0")
            End With
        Next I
        Columns.Close()
        Return Fields

    End Function

    ''' <summary>
    ''' Inserts one row into conn's TableX with every column of Fields (name, type "S"/"N"/"D",
    ''' text width): the value from Values when given, else blank text of the column's width, 0 or
    ''' 01/01/1980.
    ''' </summary>
    Public Sub Insert_Record(conn As ADODB.Connection, TableX As String, Fields(,) As String, Values As Dictionary(Of String, Object))

        Dim I As Short
        Dim Names As String = ""
        Dim Marks As String = ""
        ' Row holds one value per column, in the same order as Names and Marks.
        Dim Row(UBound(Fields)) As Object

        For I = 0 To UBound(Fields)
            ' Both appends belong to the single-line If, so a comma goes only between columns,
            ' giving "[A],[B]" and "?,?" for two columns.
            If I > 0 Then Names &= "," : Marks &= ","
            Names &= "[" & Fields(I, 0) & "]"
            Marks &= "?"
            Select Case Fields(I, 1)
                Case "S"
                    ' Appending "" turns Nothing into text, and apostrophes become backticks
                    ' before LSet fits the value to the column width: "O'Neil" at width 5 becomes
                    ' "O`Nei".
                    Row(I) = LSet(Replace(If(Values.ContainsKey(Fields(I, 0)), Values(Fields(I, 0)) & "", ""), "'", "`"), CInt(Fields(I, 2)))
                Case "D"
                    Row(I) = If(Values.ContainsKey(Fields(I, 0)), Values(Fields(I, 0)), CDate(NoDate))
                Case Else
                    ' Given values are forced to Double, so a non-numeric value for an "N" column
                    ' raises an error here, before any SQL runs.
                    Row(I) = If(Values.ContainsKey(Fields(I, 0)), CDbl(Values(Fields(I, 0))), 0.0)
            End Select
        Next I
        New_Command(conn, "INSERT INTO [" & TableX & "] (" & Names & ") VALUES (" & Marks & ")", Row).Execute()

    End Sub

    ''' <summary>
    ''' Offers to save a screen's unsaved changes as it closes (Check_Save), saving with Save. True
    ''' keeps the screen open: the user chose Cancel, or the save found an error and left Save_Flag
    ''' set.
    ''' </summary>
    Public Function Save_It(ByRef Save_Flag As Boolean, Save As Action) As Boolean
        Dim Response As Short

        Response = Check_Save(Save_Flag)
        If Response = MsgBoxResult.Yes Then
            Save()
            ' If Save_Flag is still set after Save runs, the save failed, and this is treated like
            ' Cancel so the screen stays open.
            If Save_Flag Then Response = MsgBoxResult.Cancel
        End If
        ' Any answer other than Cancel, including No, returns False and lets the screen close.
        Save_It = (Response = MsgBoxResult.Cancel)

    End Function

    ''' <summary>
    ''' The Include list of the occurrence screens: "(Please Select)", then the codes of TableX
    ''' when the Type chosen is a group or location; enabled only then.
    ''' </summary>
    Public Sub Load_Include(CBox As ComboBox, TableX As String, By_Group As Boolean)
        CBox.Items.Clear()
        CBox.Items.Add("(Please Select)")
        If By_Group Then Load_Codes(TableX, CBox, "", True, False)
        CBox.Enabled = By_Group
        ' Index 0 always selects the "(Please Select)" entry, whether or not codes were loaded.
        CBox.SelectedIndex = 0
    End Sub

End Module
