' Talks to a serial-connected reader in a bracketed command protocol: it sends configuration files
' and task lists to the reader, and reads its clock, ID, history and task data back into strings
' and files. Each public operation opens the port, issues one or more commands through
' SendCommand, then closes the port. It returns 0 on success, -1 when a reply did not match or
' timed out, and 2 when the port could not be opened. Incoming bytes reach the DataReceived
' handler, which splits them into bracketed responses and queues them in a hidden ListBox.
' SendCommand clears that list before each command and polls it, and callers then read response
' lines from it by position; GetAPRTaskErrorMessage turns any of these codes into text.
Imports System.IO.Ports

Public Class classAprTaskMode
    'class for handling communications with the Reader in Task Mode
    Dim ListBox1 As ListBox = New ListBox()
    ''' <summary>
    ''' Holds the characters of a response still arriving, since one read from the port may end
    ''' partway through a response.
    ''' </summary>
    Dim rxBuffer As String = ""
    ''' <summary>
    ''' One port object is reused by every operation; OpenSerialPort reconfigures it each time.
    ''' </summary>
    Dim SerialPort1 As SerialPort = New SerialPort
    ''' <summary>
    ''' Space, carriage return and line feed, the characters Check_String strips from text received
    ''' outside brackets.
    ''' </summary>
    Dim U() As String = {Chr(32), Chr(13), Chr(10)}

    ''' <summary>
    ''' The handler is attached once here, so it stays wired across every open and close of the
    ''' port.
    ''' </summary>
    Public Sub New()
        'setup sub to handle serial data received
        AddHandler SerialPort1.DataReceived, AddressOf DataReceived
    End Sub
    Private Sub AddToList(ByVal S As String)
        ListBox1.Items.Add(S)
    End Sub
    ''' <summary>
    ''' Removes every character listed in U from S; for example a stray CR LF pair between two
    ''' responses becomes empty and is then not queued.
    ''' </summary>
    Private Function Check_String(ByVal S As String) As String
        Dim k As Short, Count As Short
        Count = UBound(U)
        For k = 0 To Count
            S = Replace(S, U(k), "")
        Next
        Return S
    End Function
    ''' <summary>
    ''' Sends MsgSent in brackets and expects the same text followed by OK, so "ABC" sends "[ABC]"
    ''' and waits for "[ABCOK]".
    ''' </summary>
    Public Function ClearAPRItem(MsgSent As String, PortNumber As Integer) As Integer
        'clears an item in the APR
        Dim OK As Boolean
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            OK = SendCommand("[" & MsgSent & "]", "[" & MsgSent & "OK]")
            CloseSerialPort()
            ' Not True is False and Not False is True, and CInt turns True into -1, so success
            ' returns 0 and failure -1; the same conversion ends every operation below.
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Sub CloseSerialPort()
        If SerialPort1.IsOpen Then SerialPort1.Close()
    End Sub

    ''' <summary>
    ''' Runs on the SerialPort's event thread whenever bytes arrive, and may receive any fragment of
    ''' a response, so state carries over in rxBuffer.
    ''' </summary>
    Private Sub DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        'this function handles data from the reader.  It processes character by character and
        'when it find a "]" it assumes it's the end of a command string from the reader
        'in which case it gets added to listbox1 and the buffer is re-initialised.
        Dim i As Short, B As String, S As String
        S = SerialPort1.ReadExisting
        For i = 1 To Len(S)
            B = Mid(S, i, 1)
            Select Case B
                ' Text gathered since the last "]" is queued only if something besides spaces and
                ' line breaks remains; the new response then starts with the bracket itself.
                Case "["
                    'start character detected
                    If rxBuffer.Length <> 0 Then
                        'check for spurious data but leave blank lines in there as well
                        Dim AddStr As String = rxBuffer.ToString()
                        AddStr = Check_String(AddStr)
                        If AddStr.Length <> 0 Then
                            AddToList(AddStr)
                        End If
                    End If
                    rxBuffer = B
                ' The closing bracket completes the response, which is queued with both brackets,
                ' e.g. "[CSSOK]".
                Case "]"
                    'end character detected
                    rxBuffer += B
                    'Buffer contains a complete response.
                    AddToList(rxBuffer)
                    rxBuffer = ""
                Case Else
                    'add to buffer
                    rxBuffer += B
            End Select
        Next

    End Sub

    ''' <summary>
    ''' One header command opens the list, then each file line is sent as it stands and must come
    ''' back unchanged to count as accepted; sending stops at the first mismatch or timeout.
    ''' </summary>
    Public Function DownloadActionsToAPR(ActionsFile As String, PortNumber As Integer) As Integer
        'downloads any user-defined actions
        Dim dbFileNumber As Short, Ctr As Short, FileLine As String, OK As Boolean

        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            'open file
            FileOpen(dbFileNumber, ActionsFile, OpenMode.Input)
            OK = SendCommand("[XEACLIST]", "[XEACLISTOK]")
            While (Not EOF(dbFileNumber)) And OK
                FileLine = LineInput(dbFileNumber)
                OK = SendCommand(FileLine, FileLine)
                ' Progress is passed as the number of lines already sent, starting at 0.
                basHeader.Update_Status(Ctr)
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function DownloadAlertStringsToAPR(AlertsFile As String, PortNumber As Integer) As Integer
        'downloads user defined alert strings
        Dim dbFileNumber As Short, Ctr As Short, FileLine As String, OK As Boolean
        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            'open file
            FileOpen(dbFileNumber, AlertsFile, OpenMode.Input)
            ' Same pattern as the actions download, with a different header command and reply
            ' check.
            OK = SendCommand("[XEALERT]", "[XEALERTOK]")
            While (Not EOF(dbFileNumber)) And OK
                FileLine = LineInput(dbFileNumber)
                ' The reply expected is the first eight characters of the line followed by "OK]".
                OK = SendCommand(FileLine, Left(FileLine, 8) & "OK]")
                basHeader.Update_Status(Ctr)
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function DownloadDatabaseToAPR(ProgramFile As String, PortNumber As Integer) As Integer
        'downloads all database entries
        Dim dbFileNumber As Short, Ctr As Short, FileLine As String, OK As Boolean
        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            'open file
            FileOpen(dbFileNumber, ProgramFile, OpenMode.Input)
            While (Not EOF(dbFileNumber)) And OK
                FileLine = LineInput(dbFileNumber)
                ' Each line must contain "|": the reply expected is the text before the first one
                ' plus "OK]", so "[ABC|1]" expects "[ABCOK]". No header command precedes the
                ' lines.
                OK = SendCommand(FileLine, Left(FileLine, InStr(1, FileLine, "|") - 1) & "OK]")
                basHeader.Update_Status(Ctr)
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function DownloadSelectionListsToAPR(CodesFile As String, PortNumber As Integer) As Integer
        'downloads the selection lists
        Dim dbFileNumber As Short, Ctr As Short, FileLine As String, OK As Boolean
        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            'open file
            FileOpen(dbFileNumber, CodesFile, OpenMode.Input)
            While (Not EOF(dbFileNumber)) And OK
                FileLine = LineInput(dbFileNumber)
                ' The reply expected is the first six characters of the line plus "OK]", with no
                ' header command before the lines.
                OK = SendCommand(FileLine, Left(FileLine, 6) & "OK]")
                basHeader.Update_Status(Ctr)
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Sends the file for each selected name into consecutive task slots from 0, stopping once
    ''' MaxTasks slots are used or a command fails. The file read is the upper-cased name with .TXT
    ''' in the READER folder under PROG_PATH.
    ''' </summary>
    Public Function DownloadTasksToAPR(PortNumber As Integer, ListBoxOccurrences As ListBox) As Integer
        'downloads tasks
        Dim dbFileNumber As Short, Ctr As Short, Ctr2 As Short, FileLine As String, OK As Boolean
        Dim MaxTasks As Short
        dbFileNumber = FreeFile()
        OK = True
        'initialise communications
        MaxTasks = GetMaxAPRTasks(PortNumber)
        If OpenSerialPort(PortNumber) Then
            For Ctr = 0 To ListBoxOccurrences.Items.Count - 1
                ' Ctr walks every list item so progress advances for unselected items too, while
                ' Ctr2 counts only the tasks sent and names the slot.
                If (ListBoxOccurrences.GetSelected(Ctr)) And (Ctr2 < MaxTasks) And OK Then
                    FileLine = ListBoxOccurrences.Items(Ctr).ToString
                    'open file
                    FileOpen(dbFileNumber, PROG_PATH & "READER\" & UCase(FileLine) & ".TXT", OpenMode.Input)
                    'clear existing task data
                    OK = SendCommand("[CCD|" & ToStr(Ctr2) & "]", "[CCDOK]")
                    'initialise task data
                    If OK Then
                        ' The task name goes out in proper case, cut to 14 characters.
                        OK = SendCommand("[CIN|" & ToStr(Ctr2) & "|" & Left(StrConv(
                            CStr(ListBoxOccurrences.Items(Ctr).ToString), vbProperCase), 14) & "]", "[CINOK]")
                    End If
                    'download task data
                    While (Not EOF(dbFileNumber)) And OK
                        FileLine = LineInput(dbFileNumber)
                        ' Blank lines are skipped; other lines expect their first four characters
                        ' plus "OK]".
                        If Trim(FileLine) <> "" Then OK = SendCommand(FileLine, Left(FileLine, 4) & "OK]")
                    End While
                    FileClose(dbFileNumber)
                    Ctr2 += 1
                End If
                Update_Status(Ctr)
            Next Ctr
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Like the actions download, with the tag-list header and each line expected back verbatim.
    ''' </summary>
    Public Function DownloadTagListToAPR(TagFile As String, PortNumber As Integer) As Integer
        Dim dbFileNumber As Short, Ctr As Short, FileLine As String, OK As Boolean
        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            OK = SendCommand("[XETAGLIST]", "[XETAGLISTOK]")
            'open file
            FileOpen(dbFileNumber, TagFile, OpenMode.Input)
            While (Not EOF(dbFileNumber)) And OK
                FileLine = LineInput(dbFileNumber)
                OK = SendCommand(FileLine, FileLine)
                basHeader.Update_Status(Ctr)
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function GetAPRDateTime(ByRef ReaderDateTime As String, PortNumber As Integer) As Integer
        'returns the current Date/Time from the Reader
        Dim OK As Boolean
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            OK = SendCommand("[XGCLOCK]", "[XGCLOCKOK]")
            'process result
            If OK Then ReaderDateTime = RemoveBrackets(CStr(ListBox1.Items(1).ToString))
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function GetAPRReaderID(ByRef UnitID As String, PortNumber As Integer) As Integer
        'returns the ID of the reader
        Dim OK As Boolean
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            OK = SendCommand("[CSS]", "[CSSOK]")
            'process result
            If OK Then UnitID = Mid(RemoveBrackets(CStr(ListBox1.Items(1).ToString)), 7, 20)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    Public Function GetAPRTaskErrorMessage(ErrorCode As Short) As String
        Dim Msg As String
        Msg = ""
        ' Abs folds the -1 failure code into 1; any code other than 0, 1 or 2 gives an empty
        ' string.
        Select Case Abs(ErrorCode)
            Case 0
                Msg = "Success."
            Case 1
                Msg = "There was an error transmitting data to the Reader. Please try again."
            Case 2
                Msg = "Unable to open communications port. Please check the port that it is connected to."
        End Select
        GetAPRTaskErrorMessage = Msg
    End Function
    ''' <summary>
    ''' 5 slots by default, 9 when ReaderFlag is 2, and 25 when it is 3 or 4.
    ''' </summary>
    Private Function GetMaxAPRTasks(PortNumber As Integer) As Short
        Dim MaxTasks As Short = 5
        Select Case ReaderFlag
            Case 2
                MaxTasks = 9
            Case 3, 4
                MaxTasks = 25
        End Select
        Return MaxTasks
    End Function
    Public Function InitialiseAPRTaskMode(PortNumber As Integer) As Integer
        'sets up task mode on the APR
        Dim OK As Boolean
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            ' Task mode is set up with 1000 and the slot count for the current reader type as
            ' parameters.
            OK = SendCommand("[CIB|1000|" & ToStr(GetMaxAPRTasks(PortNumber)) & "]", "[CIBOK]")
            'close COM port
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Closes any open session first so a new port number takes effect, then opens at 9600 baud, 8
    ''' data bits, no parity and one stop bit. An exception from Open is reported as False.
    ''' </summary>
    Public Function OpenSerialPort(PortNumber As Integer) As Boolean
        Dim OK As Boolean = True
        'initialise communications
        If SerialPort1.IsOpen Then SerialPort1.Close()
        SerialPort1.PortName = "COM" & ToStr(PortNumber)
        SerialPort1.BaudRate = 9600
        SerialPort1.DataBits = 8
        SerialPort1.Parity = Parity.None
        SerialPort1.StopBits = StopBits.One
        Try
            SerialPort1.Open()
        Catch ex As Exception
            OK = False
        End Try
        Return OK
    End Function
    Private Function RemoveBrackets(Item As String) As String
        'removes [,] from strings so that it is easier to process the data
        Item = Replace(Item, "[", "")
        Return Replace(Item, "]", "")
    End Function
    ''' <summary>
    ''' Waits up to 20 seconds, counted with DateAndTime.Timer, for the last queued response to
    ''' equal MsgExpected, calling DoEvents meanwhile. With MsgExpected empty no comparison is made,
    ''' so the call waits the full time and returns False.
    ''' </summary>
    Private Function SendCommand(MsgSent As String, MsgExpected As String) As Boolean
        'returns TRUE if the message from the reader = message expected
        Dim MsgReceived As Boolean = False, T As Integer
        T = CInt(DateAndTime.Timer + 20)
        ListBox1.Items.Clear()
        SerialPort1.Write(MsgSent)
        ' A short pause before polling gives the first bytes of the reply time to arrive.
        System.Threading.Thread.Sleep(200)
        While (DateAndTime.Timer < T) And (Not MsgReceived)
            Application.DoEvents()
            If (ListBox1.Items.Count > 0) And (MsgExpected <> "") Then
                'compare last item received in listbox with that expected
                MsgReceived = (ListBox1.Items(ListBox1.Items.Count - 1) = MsgExpected)
            End If
        End While
        Return MsgReceived
    End Function
    ''' <summary>
    ''' ReaderDateTime is placed unchanged inside the clock-set command.
    ''' </summary>
    Public Function SetAPRDateTime(ReaderDateTime As String, PortNumber As Integer) As Integer
        'sets the date/time in the APR
        Dim OK As Boolean
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            OK = SendCommand("[XSCLOCK|" & ReaderDateTime & "]", "[XSCLOCKOK]")
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Reads the reader's memory log and writes two files: TagFile gets one line per entry, and
    ''' HistoryFile gets a dated A or W record per entry. On a reader with ReaderFlag 2, the actions
    ''' list is fetched first so that A records can name the action.
    ''' </summary>
    Public Function UploadHistory(TagFile As String, HistoryFile As String, PortNumber As Short) As Integer
        Dim dbFileNumber As Short, EndLoop As Short, FileLine As String, OK As Boolean,
            dbFileNumber2 As Short, Temp() As String, aprActions(255) As String, APR_Offset As Short
        dbFileNumber = FreeFile()
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            If ReaderFlag = 2 Then
                'get actions list (APR100 only)
                OK = SendCommand("[XGACLIST]", "[XGACLISTOK]")
                If OK Then
                    'get user-defined actions (only for APR100 as 300s have predefined actions)
                    For EndLoop = 1 To ListBox1.Items.Count - 2
                        FileLine = RemoveBrackets(CStr(ListBox1.Items(EndLoop).ToString))
                        Temp = Split(FileLine, "|")
                        aprActions(EndLoop - 1) = Temp(1)
                    Next EndLoop
                End If
            End If
            ' Gives action 0 a fixed name when no actions list was read or its first entry was
            ' empty.
            If aprActions(0) = "" Then aprActions(0) = "Z-"
            OK = SendCommand("[XGMEM]", "[XGMEMOK]")
            If OK Then
                FileOpen(dbFileNumber, TagFile, OpenMode.Output)
                dbFileNumber2 = FreeFile()
                FileOpen(dbFileNumber2, HistoryFile, OpenMode.Output)
                ' CInt(True) is -1, so the first record is item 1 for ReaderFlag 2 and item 2 for
                ' any other reader; the loop stops before the final XGMEMOK.
                APR_Offset = 2 + CInt(ReaderFlag = 2)    'for APR100,it's a list of actions downloaded
                For EndLoop = APR_Offset To ListBox1.Items.Count - 2 'Skip heading data
                    FileLine = RemoveBrackets(CStr(ListBox1.Items(EndLoop).ToString))
                    Temp = Split(FileLine, "|")
                    ' Temp(1) is a date as ddMMyyyy, rewritten as dd/MM/yyyy, so "28052009"
                    ' becomes "28/05/2009"; Temp(5) marks group separators.
                    Select Case Temp(5)
                        Case "Group separator"
                            ' A group separator writes a 000 placeholder to the tag file and an A
                            ' record with 000 to the history file.
                            PrintLine(dbFileNumber, "000,,,,,,")
                            PrintLine(dbFileNumber2, "A," & Left(Temp(1), 2) & "/" & Mid(Temp(1), 3, 2) & "/" & Mid(Temp(1), 5, 4) & ",000,,,,")
                        Case Else
                            'Temp(6) contains the EID
                            FileLine = Mid(Temp(6), 9, 20)

                            'Active/Injectable ID and Parasite
                            PrintLine(dbFileNumber, FileLine & "," & ConvertEIDToUKNumber(FileLine, ReaderFlag) & "," & Temp(7) & ",,,,")

                            ' A W record carries Temp(4) when Temp(3) is zero and Temp(4) is not.
                            ' Otherwise a Temp(7) holding a decimal point gives a W record with
                            ' that value, and anything else gives an A record naming the action
                            ' that Temp(3) indexes.
                            If Val(Temp(3)) = 0 And Val(Temp(4)) <> 0 Then
                                PrintLine(dbFileNumber2, "W," & Left(Temp(1), 2) & "/" & Mid(Temp(1), 3, 2) & "/" & Mid(Temp(1), 5, 4) & "," & FileLine & "," & CStr(Val(Temp(4))) & ",,,")
                            Else
                                If InStr(1, Temp(7), ".") <> 0 Then
                                    PrintLine(dbFileNumber2, "W," & Left(Temp(1), 2) & "/" & Mid(Temp(1), 3, 2) & "/" & Mid(Temp(1), 5, 4) & "," & FileLine & "," & CStr(Val(Temp(7))) & ",,,")
                                Else
                                    'Rfid,Action,Data,Charge,TagddMMyyyy,Flags,Tag no.
                                    'H,28/05/2009,C140000354633543,16,,S,
                                    PrintLine(dbFileNumber2, "A," & Left(Temp(1), 2) & "/" & Mid(Temp(1), 3, 2) & "/" & Mid(Temp(1), 5, 4) & "," & FileLine & "," & aprActions(CInt(Val(Temp(3)))) & ",," & CStr(Val(Temp(4))) & ",")
                                End If
                            End If
                    End Select
                Next EndLoop
                ' Both files are closed only inside the OK branch, where they were opened.
                FileClose(dbFileNumber)
                FileClose(dbFileNumber2)
            End If

            'close COM port
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' For each task slot from 0 up to the reader's limit, sends [CCD|n] and then [CSW], and stops
    ''' at the first failed command.
    ''' </summary>
    Public Function UploadTaskData(HistoryFile As String, PortNumber As Integer) As Integer
        Dim dbFileNumber As Short, Ctr As Short, EndLoop As Short, OK As Boolean, L As String
        dbFileNumber = FreeFile()
        Ctr = 0
        OK = True
        'initialise communications
        If OpenSerialPort(PortNumber) Then
            FileOpen(dbFileNumber, HistoryFile, OpenMode.Output)
            While (Ctr < GetMaxAPRTasks(PortNumber)) And OK
                OK = SendCommand("[CCD|" & ToStr(Ctr) & "]", "[CCDOK]")
                If OK Then
                    OK = SendCommand("[CSW]", "[CSWOK]")
                    If OK Then
                        ' The second response, with brackets removed, is repeated before each data
                        ' line as a quoted pair, so header H and line D give "H","D".
                        L = RemoveBrackets(CStr(ListBox1.Items(1).ToString))
                        ' Data runs from the third response to the one before the closing CSWOK.
                        For EndLoop = 2 To ListBox1.Items.Count - 2 'Skip heading data
                            PrintLine(dbFileNumber, """" & L & """,""" & RemoveBrackets(CStr(ListBox1.Items(EndLoop).ToString)) & """")
                        Next EndLoop
                    End If
                End If
                Ctr += 1
            End While
            FileClose(dbFileNumber)
            CloseSerialPort()
            Return CInt(Not OK)
        Else
            Return 2
        End If
    End Function
End Class
