' Gathers shared start-up and form helpers for a Windows Forms application. Form geometry and a
' default colour are saved and restored through Get_RegistryKey and Set_RegistryKey, keyed by form
' name or a "FormSettings" section. Start opens the ADO connection cn to the business database,
' creating, converting or upgrading it as needed, and loads feature switches through Set_Flags, so
' code that uses cn depends on it having run. Show_Status stores a total in frmMessage.Tag that
' Update_Status later reads back to drive the progress bar. create_table builds a SQL Server table
' through SMO from a class's attributed properties, or hands an existing table to validate_table.
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports System.Reflection
Imports Microsoft.Win32
Partial Module basHeader

    ''' <summary>
    ''' Saves position and size in a registry section named after the form, but only when both
    ''' coordinates are non-negative; a form at X = -8 stores nothing and keeps its earlier saved
    ''' values.
    ''' </summary>
    Sub remember_form(ByVal sender As Object)

        ' Late-bound Object, so Location, Height, Width and Name are resolved at run time and a
        ' sender without them throws.
        Dim frm As Object = sender
        Dim fX, fY, fH, fW As Integer

        fX = frm.Location.X
        fY = frm.Location.Y
        fH = frm.Height
        fW = frm.Width
        Dim fNme As String = frm.Name

        If fX >= 0 AndAlso fY >= 0 Then
            Set_RegistryKey("LocX", CStr(fX), fNme)
            Set_RegistryKey("LocY", CStr(fY), fNme)
            Set_RegistryKey("Height", CStr(fH), fNme)
            Set_RegistryKey("Width", CStr(fW), fNme)
        End If

        frm = Nothing

    End Sub
    ''' <summary>
    ''' Applies saved geometry only if all four values are numeric and fit the primary screen; for
    ''' example, on a 1920x1080 screen a stored LocX of 2000 is rejected and the form keeps its
    ''' designer position and size. Each value is checked on its own, not as position plus size.
    ''' </summary>
    Sub restore_form(ByRef sender As Object)

        Dim Xmax, Ymax, fX, fY, fH, fW As Integer
        Dim fX2, fY2, fH2, fW2 As String

        Xmax = Screen.PrimaryScreen.Bounds.Width
        Ymax = Screen.PrimaryScreen.Bounds.Height
        Dim fNme As String = sender.Name

        fX2 = Get_RegistryKey("LocX", fNme)
        fY2 = Get_RegistryKey("LocY", fNme)
        fH2 = Get_RegistryKey("Height", fNme)
        fW2 = Get_RegistryKey("Width", fNme)

        If IsNumeric(fX2) AndAlso IsNumeric(fY2) AndAlso IsNumeric(fH2) AndAlso IsNumeric(fW2) Then

            fX = CInt(fX2)
            fY = CInt(fY2)
            fH = CInt(fH2)
            fW = CInt(fW2)

            If fX >= 0 AndAlso fX <= Xmax AndAlso fY >= 0 AndAlso fY <= Ymax AndAlso fW <= Xmax AndAlso fH <= Ymax Then
                With sender
                    .Location = New Point(fX, fY)
                    .Height = fH : .Width = fW
                End With
            End If
        End If

    End Sub
    ''' <summary>
    ''' Callers can pass their own fallback RGB values; they are replaced only when all three
    ''' registry values are numeric, and ByRef returns the final values to the caller as well as
    ''' setting defColour.
    ''' </summary>
    Sub retrieve_DefColour(Optional ByRef Rv As Integer = 185, Optional ByRef Gv As Integer = 209, Optional ByRef Bv As Integer = 234)

        Dim rv2, gv2, bv2 As String
        rv2 = Get_RegistryKey("rgbR", "FormSettings")
        gv2 = Get_RegistryKey("rgbG", "FormSettings")
        bv2 = Get_RegistryKey("rgbB", "FormSettings")

        If IsNumeric(rv2) AndAlso IsNumeric(gv2) AndAlso IsNumeric(bv2) Then
            Rv = CInt(rv2)
            Gv = CInt(gv2)
            Bv = CInt(bv2)
        End If

        ' Color.FromArgb throws if any component lies outside 0 to 255, so an out-of-range stored
        ' value fails here.
        defColour = Color.FromArgb(Rv, Gv, Bv)

    End Sub
    ''' <summary>
    ''' Renames a registry value under a LocalMachine key by copying OldKey's data to NewKey and
    ''' then deleting OldKey, first in the base key and then in its "Jet" subkey. Opening for write
    ''' under LocalMachine needs sufficient rights.
    ''' </summary>
    Sub Set_SystemKey(ByVal OldKey As String, ByVal NewKey As String)

        Dim K As String
        Dim ObjReg As RegistryKey
        Dim j As Short
        Dim saveSetting As String = ""

        For j = 1 To 2                                'Try both 32 & 64 bit version of registry entries

            If j = 1 Then
                K = ""
            Else
                K = "\\Jet"
            End If

            ObjReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Seagate Software\\Jet\\3.0\\Engines" & K, True)

            If Not ObjReg Is Nothing Then
                ' A missing OldKey yields "", which leaves both names untouched; DeleteValue with
                ' False does not throw if the value is already gone.
                saveSetting = ObjReg.GetValue(OldKey, "")
                If saveSetting <> "" Then
                    ObjReg.SetValue(NewKey, saveSetting)
                    ObjReg.DeleteValue(OldKey, False)
                End If
                ObjReg.Close()
            End If

        Next

    End Sub
    ''' <summary>
    ''' Returns the stored service year start when MilkFlag is set and the date is not the
    ''' 01/01/1980 sentinel; otherwise it builds "01/11/" plus the year of the last recording. For
    ''' example, with a last recording of 15/06/2023 in a day-first culture, 01/11/2023 is later, so
    ''' one year is taken off to give 01/11/2022. Without MilkFlag the sentinel itself is returned.
    ''' </summary>
    Function Set_ServiceYearStart() As Date

        Dim Rst As New ADODB.Recordset

        ' Only the first row is read, so the parameters table is treated as holding a single
        ' record.
        Rst.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        If MilkFlag Then        'Process depends on start up used when con2014 was run
            If CDate(Rst.Fields("Service Year Start Date").Value) <> CDate("01/01/1980") Then
                Set_ServiceYearStart = Rst.Fields("Service Year Start Date").Value
            Else
                ' The string is converted to Date using the current culture's day and month order.
                Set_ServiceYearStart = "01/11/" & CStr(Year(Rst.Fields("Last Recording Date").Value))
                If Set_ServiceYearStart > CDate(Rst.Fields("Last Recording Date").Value) Then
                    Set_ServiceYearStart = DateAdd(DateInterval.Year, -1, Set_ServiceYearStart)
                End If
            End If
        Else                    'Traditional start up used
            Set_ServiceYearStart = "01/01/1980"
        End If

        Rst.Close()

    End Function
    Sub Show_Help(ByVal parentForm As Control, ByVal HelpID As String)

        Help.ShowHelp(parentForm, HELP_FILE, HelpNavigator.TopicId, HelpID)

    End Sub
    ''' <summary>
    ''' SetupFlag holds the mode only while the modal dialog is open and is reset to 0 afterwards.
    ''' Dispose makes the next use of frmSetup build a fresh form.
    ''' </summary>
    Sub Show_Setup(ByVal X As Short)

        SetupFlag = X
        frmSetup.ShowDialog()
        frmSetup.Dispose()
        SetupFlag = 0
    End Sub
    ''' <summary>
    ''' Shows a non-modal progress window. The total is kept in Tag as text (Str$ adds a leading
    ''' space, which CInt accepts) for Update_Status to read.
    ''' </summary>
    Sub Show_Status(ByVal Caption As String, ByVal Title As String, ByVal TotalSize As Integer, Optional ByVal CancelEnabled As Boolean = False)

        frmMessage.Text = Title
        frmMessage.Label1.Text = Caption
        frmMessage.Tag = Str$(TotalSize)
        frmMessage.Show()
        ' Lets the window paint before the caller carries on with long work on the same thread.
        Application.DoEvents()

    End Sub
    Sub Show_Warning()

        frmWarning.Text = APP_STRING
        frmWarning.Label1.Text = "Welcome to " & APP_NAME & "."
        frmWarning.Label2.Text = "This is an evaluation copy of the program which will expire 60 days after installation."
        frmWarning.ShowDialog()
        frmWarning.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the business database chosen by BusNum, asks for the password if one is set, brings
    ''' the schema to version 14, and then copies the parameter fields into the numbered Set_Flags
    ''' slots.
    ''' </summary>
    Public Sub Start()

        Dim Rst As New ADODB.Recordset
        Dim DBVersion As Short

        CancelFlag = False
        'Define & open connection to current business database
        BusStr = ToStr(BusNum)
        ' For BusNum 3 this gives DATA_PATH & "BUS3\" & PRODUCT & ".MDB".
        BUS_FILE = DATA_PATH & "BUS" & BusStr & "\" & PRODUCT & ".MDB"

        ' The handler covers the rest of the sub. Error 3024 creates a blank database and Resume
        ' re-runs the statement that failed; any other error shows its message and ends the
        ' application.
        On Error GoTo GetOut                'See if database has already been set up
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        Rst.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        frmMenu.Text = APP_STRING & " : " & Rst.Fields("Business Name").Value
        BusName = Rst.Fields("Business Name").Value
        If Trim$(Rst.Fields("Password").Value) <> "" Then Get_Input("Password", "Please enter the password for this business:", "Password:", 10, Trim(Rst.Fields("Password").Value))

        DBVersion = Rst.Fields("Version Number").Value
        Rst.Close()
        ' End stops the whole process at once if the password prompt was cancelled.
        If CancelFlag Then End      'Could be set in previous line

        ' Exactly 14 needs neither conversion nor upgrade, but Check_NewTablesAndFields still runs
        ' for every version.
        Select Case DBVersion
            Case Is < 14 : Run_Conversion()
            Case Is > 14 : Run_Upgrade()
        End Select

        Check_NewTablesAndFields()

        ' The recordset is reopened after any migration so the flag fields are read from the
        ' updated schema.
        Rst.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Set_Flags(0, Rst.Fields("Anilog Version").Value)
        Set_Flags(1, Rst.Fields("Com Port").Value)
        Set_Flags(8, Rst.Fields("Anilog Feature").Value)
        Rst.Close()

        Rst.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Set_Flags(2, Rst.Fields("Sort Animals By Official Tag").Value)
        Set_Flags(3, Rst.Fields("Stock Control in Pharmacy").Value)
        Set_Flags(4, Rst.Fields("Enable Management Groups").Value)
        Set_Flags(9, Rst.Fields("Record Purchase and Sales Invoices").Value)
        Set_Flags(10, Rst.Fields("Use Traditional lists in Sales Returns").Value)
        Rst.Close()

        Rst.Open("SELECT * FROM [Premium Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Set_Flags(5, Rst.Fields("Region").Value)
        Set_Flags(6, Rst.Fields("Enable Beef Calf Premium").Value)
        If Rst.Fields("Check for Claims on Startup").Value Then rptStartUpChecks.Do_StartupChecks()
        Rst.Close()

        Rst.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Set_Flags(7, Rst.Fields("Feed Budgeting Required").Value)
        Rst.Close()

        Exit Sub

GetOut:
        Select Case Err.Number
            Case 3024                                           'Null or missing DB
                Create_BlankDb()
                Resume
        End Select
        MessageBox.Show(Err.Description, APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End

    End Sub
    ''' <summary>
    ''' Str$ puts a leading space before non-negative numbers; Trim$ removes it, so 7 becomes "7".
    ''' </summary>
    Function ToStr(ByVal X As Short) As String

        ToStr = Trim$(Str$(X))

    End Function

    Sub Update_ByGroupStatus(ByVal X As Short, ByVal Y As Short)

        ' Math.Abs stores a VB True (-1) as 1 and leaves 0 as 0.
        cn.Execute("UPDATE [Misc Values] SET [Produce Reports By Group] = " & Math.Abs(X) & ",[Milk Flag] = " & Math.Abs(Y))
        cn.Execute("UPDATE [Headings] SET [Copyright] = '" & Replace(LSet(COPYRIGHT, 64), "'", "''") & "'")

    End Sub
    Public Sub Update_Log(ByVal X As Short)

        Dim FileNum As Short

        FileNum = FreeFile()
        ' Output mode replaces the log, so it only ever holds the last value and the date.
        FileOpen(FileNum, LOG_FILE, OpenMode.Output)
        PrintLine(FileNum, X)
        PrintLine(FileNum, """" & Format$(Today, "dd/MM/yyyy") & """")
        FileClose(FileNum)

    End Sub
    Sub Update_Status(ByVal FileTotal As Integer)

        Dim TotalSize As Integer
        Dim PercentOfComplete As Short

        ' Reads back the total saved by Show_Status; a total of 0 becomes 1 so the division cannot
        ' fail.
        TotalSize = CInt(frmMessage.Tag)
        If TotalSize = 0 Then TotalSize = 1
        ' Set ProgressBar to reflect what portion is complete.  Note that but we don't
        ' want the control to go above 100%, so limit Percent to 100 in those cases.
        PercentOfComplete = CShort(CSng(FileTotal / TotalSize) * 100)
        ' For example, a Tag of 200 with FileTotal 50 gives 25; FileTotal 250 would give 125,
        ' which is capped at 100.
        If PercentOfComplete > 100 Then PercentOfComplete = 100
        frmMessage.ProgressBar1.Value = PercentOfComplete
    End Sub
    Sub View_Report(ByVal Title As String, ByVal FileName As String, ByVal Heading1 As String, ByVal Heading2 As String, ByVal Formula As String, ByVal Destination As Short, ByVal Copies As Short, ByVal Orientation As Short, ByVal File1 As String, ByVal File2 As String, ByVal ExportFile As String, ByVal ZoomFactor As Short, ByVal ShowAsDialog As Boolean, ByVal PrinterName As String)

        Dim frmView As New frmViewer

        ' Load_Report does the loading and any printing, and reports success. Destination 0 shows
        ' the viewer, 1 and 2 only clean up, and a failed load just disposes of the form.
        If frmView.Load_Report(Title, FileName, Heading1, Heading2, Formula, Destination, Copies, Orientation, File1, File2, ExportFile, ZoomFactor, PrinterName) Then
            Select Case Destination
                Case 0 : frmView.Text = Title
                    If ShowAsDialog Then
                        frmView.ShowDialog()
                        frmView.Dispose()
                    Else
                        ' A non-modal viewer is not disposed here, so it stays open until the user
                        ' closes it.
                        frmView.Show()
                    End If
                Case 1, 2                         'Printer
                    frmView.CleanUp_Report()
                    frmView.Dispose()
            End Select
        Else
            frmView.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Creates table TName (plural by default) in DBase from the public properties of class TnClass
    ''' when it does not exist, and otherwise passes the table to validate_table.
    ''' </summary>
    Sub create_table(ByVal DBase As String, ByVal TName As String, Optional ByVal add_an_s As Boolean = True, Optional ByVal TnClass As String = "")
        If TnClass = "" Then TnClass = TName
        Dim RetName As String = TName
        Dim connString As String
        Dim Dt2 As DataType = Nothing
        Dim dVal1 As Integer
        Dim dVal2 As Integer = 0

        If DBase = BUS_DB Then
            connString = BusDBConnection
        Else
            connString = DatDBConnection
        End If

        '*****************SMO******************
        Dim conn As New SqlConnection(connString)
        Dim srvr As New Server(New ServerConnection(conn))
        Dim db As Database = srvr.Databases(DBase)

        Dim objType As Type = GetType(AdministrationWay)
        Dim objName As String = objType.AssemblyQualifiedName
        ' The class is found by putting TnClass in place of AdministrationWay in that type's
        ' assembly-qualified name, so it must share that type's namespace and assembly or
        ' Type.GetType returns Nothing.
        objName = Replace(objName, "AdministrationWay", TnClass)

        Dim trcObject As Object = Activator.CreateInstance(Type.GetType(objName))


        If add_an_s Then TName += "s" ' The table name also pluralizes the element name by adding an s to it.
        Dim tExists As Boolean = db.Tables.Contains(TName)        'Flag is used partly because we create the table in SMO after it may exist from the Validate_
        Try
        If Not tExists Then

            Dim tbl As New Table(db, TName)

            Dim idx As New Index(tbl, "PK_" & TName)
            idx.IndexKeyType = IndexKeyType.DriPrimaryKey

            For Each t As PropertyInfo In trcObject.GetType().GetProperties()  'This loop goes through all the properties of the class and creates the assoc. columns
                ' Uses the first attribute's text only. For text such as X(DbType = "Decimal(9,2)
                ' NOT NULL", IsPrimaryKey = True), the two trims leave just the part between the
                ' outer brackets.
                Dim columnDefinition As String = t.GetCustomAttributesData()(0).ToString()        'THe type and length(if any) of the column, whether it is the primary key... are all here
                columnDefinition = Mid(columnDefinition, InStr(columnDefinition, "(") + 1) ' Lose everything preceding the first open bracket
                columnDefinition = Left$(columnDefinition, InStrRev(columnDefinition, ")") - 1)  ' Lose every ")" to the right of the last

                Dim FirstWord, SecondWord As String

                ' Need an index to adjust for any commas within the discription params(eg if the dec places are >=2, then need to put then back into columndefinition)
                Dim X As Integer
                Dim Cdef() As String = Split(columnDefinition, ",")
                X = 0
                For Each defn As String In Cdef
                    ' Splitting that example on commas gives `DbType = "Decimal(9`, `2) NOT NULL"`
                    ' and ` IsPrimaryKey = True`. The middle piece has no "=", so it is joined
                    ' back onto the first piece. The leftover piece matches no key below and is
                    ' ignored.
                    If InStr(defn, "=") = 0 And X > 0 Then Cdef(X - 1) += "," + defn ' if no "=" assume its a commanumber
                    X += 1
                Next

                dVal2 = 0
                FirstWord = ""                      'this is the longer version
                SecondWord = FirstWord              'this is just the primary key flag
                For Each cd As String In Cdef
                    Dim Cd2() As String = Split(cd, "=")
                    Select Case Trim(Cd2(0))        'Trim to get rid of leading spaces - most here are spaces.
                        Case "DbType"
                            FirstWord = Replace(Trim(Cd2(1)), """", "")         ' get rid of quotes
                        Case "IsPrimaryKey" : SecondWord = Cd2(1) 'will be TRUE or FALSE
                    End Select
                Next
                'Strip out any superflous info & any stuff to the right of the first space = max in ('nvarchar(max)')
                X = InStr(FirstWord, " ") : If X > 1 Then FirstWord = Left(FirstWord, X - 1)
                Dim strLength As String = ""
                X = InStr(FirstWord, "(")
                If X > 1 Then
                    strLength = Mid(FirstWord, X + 1)   ' includes the closing )
                    FirstWord = Left(FirstWord, X - 1)  ' easy to just drop brackets
                    X = InStr(strLength, ")")   'strip out and closing )
                    If X > 0 Then
                        strLength = Left(strLength, X - 1)

                        X = InStr(strLength, ",")
                        If X > 0 Then
                            Dim strVal2 As String = Mid(strLength, X + 1)
                            If IsNumeric(strVal2) Then dVal2 = CInt(strVal2)
                            strLength = Left(strLength, X - 1)
                        End If
                    End If
                    If IsNumeric(strLength) Then
                        dVal1 = CInt(strLength)
                    Else
                        ' "NVarChar(MAX)" becomes NVarCharMax. The match is case-sensitive, so
                        ' "max" would not match.
                        If strLength = "MAX" Then FirstWord += "Max" 'to match the enum NVarCharMax
                    End If
                End If

                ' At this point - first word will be eg. NVarchar, length will be the length and dval2 will the decimal places(required for some fields only - eg DEC(,5), MONEY)

                Select Case FirstWord
                    Case "Bit" : Dt2 = DataType.Bit
                    Case "Char" : Dt2 = DataType.Char(dVal1)
                    Case "Date" : Dt2 = DataType.Date
                    Case "DateTime" : Dt2 = DataType.DateTime
                    Case "Decimal" : Dt2 = DataType.Decimal(dVal2, dVal1)
                    Case "Int" : Dt2 = DataType.Int
                    Case "Money" : Dt2 = DataType.Money
                    Case "NChar" : Dt2 = DataType.NChar(dVal1)
                    Case "Numeric" : Dt2 = DataType.Numeric(dVal2, dVal1)
                    Case "NVarChar" : Dt2 = DataType.NVarChar(dVal1)
                    Case "NVarCharMax" : Dt2 = DataType.NVarCharMax

                    ' A type not listed shows a message, and Stop then halts execution.
                    Case Else : MessageBox.Show("UnHandled datatype", "Fatal Stop", MessageBoxButtons.OK)
                        Stop
                End Select

                ' Every column is created NOT NULL, in the order the properties are returned.
                Dim col As New Column(tbl, t.Name, Dt2)
                col.Nullable = False
                tbl.Columns.Add(col)

                ' Each property flagged True joins the primary key, so several flagged properties
                ' make a composite key.
                If SecondWord.Contains("True") Then
                    idx.IndexedColumns.Add(New Microsoft.SqlServer.Management.Smo.IndexedColumn(idx, t.Name))
                End If
            Next

            tbl.Indexes.Add(idx) ' only adding the PK index

            tbl.Create()

        End If
        Finally
            ' The connection is closed whether creation succeeds or throws; an exception still
            ' goes on to the caller.
            conn.Close()
        End Try
        If tExists Then
            ' The singular name and the pluralising flag are passed on, so validate_table works
            ' out the same table name.
            validate_table(DBase, RetName, add_an_s, TnClass)
        End If

    End Sub

End Module
