''' <summary>
''' Drives a serial reader through brace-framed text commands. Each public operation opens the port
''' with OpenSerialPort, which also sends a ZA1 handshake. It then runs a fixed command sequence
''' through SendCommand and closes the port. Replies arrive on the SerialPort event thread in
''' DataReceived, which cuts the stream into frames and appends each one to ListBox1, selecting it.
''' ListBox1.SelectedItem is therefore the shared "latest reply" that SendCommand and every caller
''' read right after sending. Results are 0 for success, 1 or -1 for a command failure and 2 when
''' the port cannot be opened, and GetTruTestErrorMessage turns these into text.
''' </summary>
Public Class classTruTest
  ''' <summary>
  ''' Holds the reply frames of the current command only, because SendCommand clears it before each
  ''' write. Both threads lock on this object when they touch it.
  ''' </summary>
  Dim ListBox1 As ListBox = New ListBox
  ''' <summary>
  ''' Holds the characters of the frame still being received, carried between DataReceived calls
  ''' because a frame can be split across reads.
  ''' </summary>
  Dim rxBuffer As String = ""
  Dim SerialPort1 As SerialPort = New SerialPort
  ''' <summary>
  ''' Holds the characters Check_String removes from unterminated text: space, CR and LF.
  ''' </summary>
  Dim U() As String = {" ", vbCr, vbLf}

  Public Sub New()
    AddHandler SerialPort1.DataReceived, AddressOf DataReceived
  End Sub

  Private Sub AddToList(ByVal S As String)
    ' Selecting the new item is what makes SelectedItem the newest reply for the polling code.
    ListBox1.SelectedIndex = ListBox1.Items.Add(S)
  End Sub

  Private Function Check_String(ByVal S As String) As String
    Dim I As Short

    For I = 0 To UBound(U)
      S = Replace(S, U(I), "")
    Next

    Return S
  End Function

  ''' <summary>
  ''' Runs FGLD (only when ReaderFlag is 31), CRV, FGDD (only when ReaderFlag is 31) and CL,
  ''' stopping at the first command not answered with "^". Not OK converts to 0 on success and -1 on
  ''' failure, and GetTruTestErrorMessage folds -1 into code 1 with Abs.
  ''' </summary>
  Public Function ClearTruTest(ByVal PortNumber As Short) As Short
    Dim OK As Boolean

    If OpenSerialPort(PortNumber) Then
      OK = True
      If ReaderFlag = 31 Then OK = SendCommand("FGLD", "^")
      If OK Then OK = SendCommand("CRV", "^")
      If OK Then
        If ReaderFlag = 31 Then OK = SendCommand("FGDD", "^")
        If OK Then OK = SendCommand("CL", "^")
      End If
      ClearTruTest = Not OK
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  Public Sub CloseSerialPort()
    If SerialPort1.IsOpen Then SerialPort1.Close()
  End Sub

  ''' <summary>
  ''' Frames start at "[" or "(" and end at "]", ")" or "^". For example, "[12]" CR LF "[]" adds
  ''' "[12]" and then "[]". The CR LF left in the buffer is stripped to "" when the next "["
  ''' arrives, so it is dropped.
  ''' </summary>
  Private Sub DataReceived(ByVal sender As Object, ByVal e As IO.Ports.SerialDataReceivedEventArgs)
    Dim C As String
    Dim I As Short
    Dim HexChar As String

    C = SerialPort1.ReadExisting()
    SyncLock ListBox1
    For I = 1 To Len(C)
      HexChar = Mid(C, I, 1)
      Select Case HexChar
        Case "[", "("
          ' Text that arrived before an opening bracket is flushed as its own item only if
          ' something remains after stripping.
          If rxBuffer.Length Then
            Dim L = rxBuffer.ToString
            L = Check_String(L)
            If L.Length Then AddToList(L)
          End If
          rxBuffer = HexChar
        Case "]", ")", "^"
          ' Closed frames are added unstripped, so callers compare against exact text such as "[]"
          ' or "^".
          rxBuffer = rxBuffer + HexChar : AddToList(rxBuffer) : rxBuffer = ""
        Case Else
          rxBuffer = rxBuffer + HexChar
      End Select
    Next I
    End SyncLock
  End Sub

  Public Function DownloadActionsToTruTest(ByVal ActionsFile As String, ByVal PortNumber As Short) As Short
    Dim ReaderStatus As Short
    Dim InFile As Short
    Dim OK As Boolean
    Dim Action As String
    Dim Instance As Short
    Dim NumberofItems As Short

    InFile = FreeFile()
    ReaderStatus = 0

    If OpenSerialPort(PortNumber) Then

      OK = True
      If ReaderFlag = 31 Then
        OK = SendCommand("FGDD", "^")
      End If

      If OK Then
        OK = SendCommand("CF1", "^")

        FileOpen(InFile, ActionsFile, OpenMode.Input)

        Do Until EOF(InFile) Or Not OK
          Action = LineInput(InFile)
          Select Case ReaderFlag
            Case 30
              ' The GoTo skips the field and code-list logic but still updates the status and
              ' advances ReaderStatus.
              OK = SendCommand("UO" & Action, "^") : GoTo NextRecord
          End Select

          If ReaderStatus = 0 Then
            OK = False
            ' Walks the existing entries with FH until the reader returns "[]" or nothing. An
            ' empty list also compares equal to "" here.
            Do While (ListBox1.SelectedItem <> "[]") And (ListBox1.SelectedItem <> "") And (Not OK)
              SendCommand("FH", "", 0)
              If Mid(ListBox1.SelectedItem, 2, 1) = "C" Then
                OK = InStr(1, ListBox1.SelectedItem, Action)
                Instance = Val(Mid(ListBox1.SelectedItem, 3, 1)) + 1
              End If
            Loop
            If OK Then Instance -= 1
            OK = SendCommand("SFFL" & ToStr(Instance) & "," & Action, "^")
            If OK Then OK = SendCommand("SFFT" & ToStr(Instance) & ",3", "^")
          Else
            If ReaderStatus = 1 Then
              Instance = 0 : OK = False

              ' The SOCU reply holds the number of code lists. A reply of "[5]" gives
              ' NumberofItems 4, so lists 0 to 4 are searched for the one whose reply contains
              ' OCCURRENCE.
              SendCommand("SOCU", "", 0)
              NumberofItems = Val(RemoveBrackets(ListBox1.SelectedItem)) - 1
              Do While (Instance <= NumberofItems) And (Not OK)
                SendCommand("SOCU" & ToStr(Instance), "", 0)
                OK = InStr(1, ListBox1.SelectedItem, "OCCURRENCE")
                If Not OK Then Instance = Instance + 1
              Loop
            End If

            OK = SendCommand("SOCU" & ToStr(Instance) & "," & ReaderStatus & "," & Action, "^")
          End If
NextRecord:
          Update_Status(ReaderStatus)
          ReaderStatus = ReaderStatus + 1
        Loop
        FileClose(InFile)
        If ReaderFlag = 31 Then
          ' Sends empty entries for the unused positions up to 10. With four lines in the file,
          ' entries 4 to 10 are blanked.
          Do While (ReaderStatus < 11) And OK
            OK = SendCommand("SOCU" & ToStr(Instance) & "," & ReaderStatus & ",", "^")
            ReaderStatus = ReaderStatus + 1
          Loop
        End If
        DownloadActionsToTruTest = Not OK
      Else
        DownloadActionsToTruTest = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  ''' <summary>
  ''' Sends animal records to the reader. Each CSV line has its quotes removed, and its breed and
  ''' sex names are replaced by their 1-based position in the reader's own code lists. A name that
  ''' is not found becomes 0, because IndexOf returns -1. Column 5 is reformatted as a dd/MM/yyyy
  ''' date, and today's date is appended as a final field.
  ''' </summary>
  Public Function DownloadSessionDataToTruTest(ByVal TagFile As String, ByVal NoOfAnimals As Integer) As Short
    Dim DataFile As Short
    Dim LoopCounter As Short
    Dim OK As Boolean
    Dim X As String
    Dim Count As Short
    Dim Breed As New ListBox
    Dim Sex As New ListBox

    DataFile = FreeFile()
    OK = True

    If OpenSerialPort(PortNumber) Then

      OK = SendCommand("FGDD", "^")
      If OK Then
        SendCommand("FF0", "^")
        ' Drains the current field list with FH until the reader answers "[]" or nothing.
        Do While ListBox1.SelectedItem <> "[]" And ListBox1.SelectedItem <> ""
          SendCommand("FH", "", 0)
        Loop

        OK = SendCommand("FIF0,F1,F2,F4,F5,F3,DW,RD", "^")

        FileOpen(DataFile, TagFile, OpenMode.Input)
        ' Skips up to five header lines before the data rows.
        For I As Short = 1 To 5
          If Not EOF(DataFile) Then X = LineInput(DataFile)
        Next

        Do Until EOF(DataFile) Or Not OK
          X = LineInput(DataFile)
          Dim Items() As String = Split(Replace(X, Chr(&H22), ""), ",")
          If LoopCounter = 0 Then
            ' The code lists are fetched once, on the first data row, and reused for every later
            ' row.
            Get_CodeLists(Breed, "Breed") : Get_CodeLists(Sex, "Sex")
          Else
            Show_Status("Downloading Database", "Download to Reader", NoOfAnimals, False)
          End If
          ' Each row needs at least six comma-separated fields, and Items(5) must parse as a date,
          ' otherwise indexing or CDate throws.
          Items(2) = Breed.Items.IndexOf(Items(2)) + 1
          Items(4) = Sex.Items.IndexOf(Items(4)) + 1
          Items(5) = Format(CDate(Items(5)), "dd/MM/yyyy")
          X = ""
          For Count = 0 To UBound(Items)
            X = X & Items(Count) & ","
          Next
          X = X & Format(Today, "dd/MM/yyyy")

          OK = SendCommand("FU" & X, "^")

          Update_Status(LoopCounter)
          LoopCounter = LoopCounter + 1
        Loop

        FileClose(DataFile)

        DownloadSessionDataToTruTest = Not OK
      Else
        DownloadSessionDataToTruTest = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  ''' <summary>
  ''' Sends one tag per line of TagFile. When ReaderFlag is 30, each tag is sent with a running
  ''' index through URV. Otherwise the tag is uploaded as a field record with FU after the field
  ''' list is reset and defined as F1,F0.
  ''' </summary>
  Public Function DownloadTagsToTruTest(ByVal TagFile As String, ByVal PortNumber As Short) As Short
    Dim DataFile As Short
    Dim TagNumber As Short
    Dim OK As Boolean
    Dim X As String

    DataFile = FreeFile()
    TagNumber = 0
    OK = True

    If OpenSerialPort(PortNumber) Then
      If ReaderFlag = 31 Then
        OK = SendCommand("FGLD", "^")
      End If

      If OK Then
        OK = SendCommand("CRV", "^")

        If ReaderFlag = 31 Then
          SendCommand("FF0", "^")
          Do While ListBox1.SelectedItem <> "[]" And ListBox1.SelectedItem <> ""
            SendCommand("FH", "", 0)
          Loop
        End If

        OK = SendCommand("FIF1,F0", "^")

        FileOpen(DataFile, TagFile, OpenMode.Input)

        Do Until EOF(DataFile) Or Not OK
          X = LineInput(DataFile)
          Select Case ReaderFlag
            Case 30
              OK = SendCommand("URV" & ToStr(TagNumber) & "," & X, "^")
            Case Else
              OK = SendCommand("FU" & X, "^")
          End Select

          Update_Status(TagNumber)
          TagNumber = TagNumber + 1
        Loop
        FileClose(DataFile)

        DownloadTagsToTruTest = Not OK
      Else
        DownloadTagsToTruTest = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  ''' <summary>
  ''' Fills ListBoxItems, in reader order, with the entries of every code list whose SOCU reply
  ''' contains SearchItem. Sorted is switched off because callers turn an entry's position into its
  ''' code.
  ''' </summary>
  Private Sub Get_CodeLists(ByRef ListBoxItems As ListBox, ByVal SearchItem As String)
    Dim StatusCounter As Short
    Dim NoOfItems As Short
    Dim Counter As Short
    Dim X As String
    Dim OK As Boolean
    Dim Total As Short

    ListBoxItems.Sorted = False
    StatusCounter = 0 : OK = False

    SendCommand("SOCU", "", 0)
    NoOfItems = Val(RemoveBrackets(ListBox1.SelectedItem)) - 1
    ' OK is never set here, so every list from 0 to NoOfItems is checked.
    Do While StatusCounter <= NoOfItems And Not OK
      SendCommand("SOCU" & ToStr(StatusCounter), "", 0)
      If InStr(1, ListBox1.SelectedItem, SearchItem) Then
        X = RemoveBrackets(ListBox1.SelectedItem)
        ' The entry count is the two characters after the list name and one separator. For
        ' example, "Breed,12" read with SearchItem "Breed" gives Mid from position 7, which is
        ' "12".
        Total = Val(Mid(X, Len(SearchItem) + 2, 2))
        Show_Status("Downloading Database", "Download to Reader", 0, Not Total = 0)

        For Counter = 1 To Total
          SendCommand("SOCU" & ToStr(StatusCounter) & "," & ToStr(Counter), "", 0)
          ListBoxItems.Items.Add(RemoveBrackets(ListBox1.SelectedItem))
          Update_Status(Total)
        Next
      End If
      StatusCounter = StatusCounter + 1
    Loop
  End Sub

  ''' <summary>
  ''' Sends VS followed by UnitID and writes the reader's bracket-stripped reply back into UnitID.
  ''' Because the timeout is 0, only a reply that arrives during the short wait in SendCommand
  ''' counts. With no reply, UnitID becomes "" and the result is 1.
  ''' </summary>
  Public Function GetSetTruTestID(ByRef UnitID As String, ByVal PortNumber As Short) As Short
    If OpenSerialPort(PortNumber) Then
      SendCommand("VS" & UnitID, "", 0)
      If ListBox1.SelectedItem <> "" Then
        UnitID = RemoveBrackets(ListBox1.SelectedItem)
        GetSetTruTestID = 0
      Else
        UnitID = ""
        GetSetTruTestID = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  ''' <summary>
  ''' Follows the same pattern as GetSetTruTestID, using the SD command and UnitDate.
  ''' </summary>
  Public Function GetSetTruTestDate(ByRef UnitDate As String, ByVal PortNumber As Short) As Short
    If OpenSerialPort(PortNumber) Then

      SendCommand("SD" & UnitDate, "", 0)
      If ListBox1.SelectedItem <> "" Then
        UnitDate = RemoveBrackets(ListBox1.SelectedItem)
        GetSetTruTestDate = 0
      Else
        UnitDate = ""
        GetSetTruTestDate = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  ''' <summary>
  ''' Follows the same pattern as GetSetTruTestID, using the ST command and UnitTime.
  ''' </summary>
  Public Function GetSetTruTestTime(ByRef UnitTime As String, ByVal PortNumber As Short) As Short
    If OpenSerialPort(PortNumber) Then

      SendCommand("ST" & UnitTime, "", 0)
      If ListBox1.SelectedItem <> "" Then
        UnitTime = RemoveBrackets(ListBox1.SelectedItem)
        GetSetTruTestTime = 0
      Else
        UnitTime = ""
        GetSetTruTestTime = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function

  Public Function GetTruTestErrorMessage(ByVal ErrorCode As Short) As String
    GetTruTestErrorMessage = ""
    ' Abs folds the -1 produced by Not OK into code 1. Any code other than 0, 1 or 2 returns "".
    Select Case Abs(ErrorCode)
      Case 0
        GetTruTestErrorMessage = "Success."
      Case 1
        GetTruTestErrorMessage = "There was an error transmitting data to the Reader. Please try again."
      Case 2
        GetTruTestErrorMessage = "Unable to open communications port. Please check the port that it is connected to."
    End Select
  End Function

  Public Function OpenSerialPort(ByVal PortNumber As Integer) As Boolean
    OpenSerialPort = True
    ' Closing first lets the port be reconfigured even if an earlier call left it open.
    If SerialPort1.IsOpen Then SerialPort1.Close()

    SerialPort1.PortName = "COM" & ToStr(PortNumber)
    SerialPort1.BaudRate = 9600
    SerialPort1.DataBits = 8
    SerialPort1.Parity = IO.Ports.Parity.None
    SerialPort1.StopBits = IO.Ports.StopBits.One

    Try
      SerialPort1.Open()
      ' The port counts as usable only when the reader answers ZA1 with a lone "^" frame.
      OpenSerialPort = SendCommand("ZA1", "^")
    Catch EX As Exception
      OpenSerialPort = False
    End Try
  End Function

  ''' <summary>
  ''' Removes only square brackets. Round brackets and "^" stay in the text.
  ''' </summary>
  Private Function RemoveBrackets(ByVal Item As String) As String
    RemoveBrackets = Replace(Item, "[", "")
    RemoveBrackets = Replace(RemoveBrackets, "]", "")
  End Function

  ''' <summary>
  ''' Wraps MsgSent in braces and a CR, then polls until SelectedItem equals MsgExpected or the
  ''' deadline passes. An empty MsgExpected never matches, so the call just waits and returns False,
  ''' and callers read SelectedItem themselves.
  ''' </summary>
  Private Function SendCommand(ByVal MsgSent As String, ByVal MsgExpected As String, Optional ByVal TimeOut As Short = 2) As Boolean
    Dim Stop1 As Integer
    SendCommand = False
    ' Stop1 is an Integer, so Timer plus TimeOut is rounded to a whole second. With TimeOut 0 and
    ' Timer at 100.6, Stop1 is 101, so the wait runs about 0.4 s past the fixed 200 ms sleep. At
    ' 100.3 the loop is skipped entirely.
    Stop1 = DateAndTime.Timer + TimeOut

    SyncLock ListBox1
      ListBox1.Items.Clear()
    End SyncLock

    SerialPort1.Write("{" & MsgSent & "}" & vbCr)
    System.Threading.Thread.Sleep(200)
    Do While DateAndTime.Timer < Stop1 And Not SendCommand
      ' DoEvents keeps the UI thread responsive during the wait, while replies are added on the
      ' serial thread.
      Application.DoEvents()
      SyncLock ListBox1
        If MsgExpected <> "" Then SendCommand = (ListBox1.SelectedItem = MsgExpected)
      End SyncLock
    Loop
  End Function

  ''' <summary>
  ''' Reads stored records from the reader into two output files. When ReaderFlag is 31, it walks
  ''' every file listed by FLN. Otherwise NumberofItems stays 1, which gives a single pass using DN
  ''' and DL. Each record writes a tag line to TagFile and an event line to HistoryFile.
  ''' </summary>
  Public Function UploadTruTestNewTagsHistory(ByVal TagFile As String, ByVal HistoryFile As String, ByVal PortNumber As Integer) As Short
    Dim DataFile As Short
    Dim OK As Boolean
    Dim X As String
    Dim Instance As Short
    Dim RecordCount As Integer
    Dim Position As Short
    Dim EIDFields As Short
    Dim NumberofItems As Integer
    Dim HFile As Short

    DataFile = FreeFile()
    NumberofItems = 1
    Instance = 0
    OK = True

    If OpenSerialPort(PortNumber) Then

      If ReaderFlag = 31 Then
        OK = SendCommand("FGDD", "^")
        If OK Then
          SendCommand("FLN", "", 0)
          If ListBox1.SelectedItem <> "" Then NumberofItems = Val(RemoveBrackets(ListBox1.SelectedItem))
          Do While ListBox1.SelectedItem <> "[]" And ListBox1.SelectedItem <> ""
            SendCommand("FL", "", 0)
          Loop
        End If
      End If

      If OK Then
        FileOpen(DataFile, TagFile, OpenMode.Output)
        HFile = FreeFile() : FileOpen(HFile, HistoryFile, OpenMode.Output)
        Show_Status("Processing", "Upload from Reader", NumberofItems, False)

        For I As Short = 1 To NumberofItems
          Select Case ReaderFlag
            Case 30
              SendCommand("DN", "", 0)
            Case 31
              ' Reads the next file name with FL, selects that file with FF and asks FPNR for its
              ' record count.
              SendCommand("FL", "", 0) : X = RemoveBrackets(ListBox1.SelectedItem) : SendCommand("FF" & X, "^") : SendCommand("FPNR" & X, "", 0)
          End Select

          ' A reply of "[7]" gives positions 0 to 6. With no reply, RecordCount keeps its previous
          ' value, which starts at 0.
          If ListBox1.SelectedItem <> "" Then RecordCount = Val(RemoveBrackets(ListBox1.SelectedItem)) - 1
          If ReaderFlag = 31 Then
            SendCommand("FD", "^")
            Do While ListBox1.SelectedItem <> "[]" And ListBox1.SelectedItem <> ""
              SendCommand("FH", "", 0)
            Loop
          End If

          For Position = 0 To RecordCount
            Select Case ReaderFlag
              Case 30
                SendCommand("DL" & ToStr(Position), "", 0)
              Case 31
                SendCommand("FN", "", 0)
            End Select
            If ListBox1.SelectedItem <> "" Then
              X = RemoveBrackets(ListBox1.SelectedItem)
              ' Counts the commas and pads to at least five, so that TagData(0) to TagData(5)
              ' exist. For example, "A,B,C" has 2 commas and gets 3 more.
              EIDFields = Len(X) - Len(Replace(X, ",", ""))
              If EIDFields < 5 Then X = X & StrDup(5 - EIDFields, ",")

              Dim TagData() As String = Split(X, ",")
              X = ConvertEIDToUKNumber(TagData(1), ReaderFlag)
              PrintLine(DataFile, TagData(1) & "," & X & "," & TagData(2) & ",,,,")
              If ReaderFlag = 31 Then
                ' The OCCURRENCE list is located once per file, at the first record. Its index
                ' turns the numeric event code in TagData(5) into a name.
                If Position = 0 Then
                  Instance = 0 : OK = False

                  SendCommand("SOCU", "", 0)
                  EIDFields = Val(RemoveBrackets(ListBox1.SelectedItem)) - 1
                  Do While (Instance <= EIDFields) And (Not OK)
                    SendCommand("SOCU" & ToStr(Instance), "", 0)
                    OK = InStr(1, ListBox1.SelectedItem, "OCCURRENCE")
                    If Not OK Then Instance = Instance + 1
                  Loop
                End If
                SendCommand("SOCU" & ToStr(Instance) & "," & Val(TagData(5)), "", 0)
                If ListBox1.SelectedItem <> "" Then TagData(5) = RemoveBrackets(ListBox1.SelectedItem)
              End If

              ' Each event name maps to a fixed letter, and any other name maps to Z. TagData(3)
              ' must parse as a date, otherwise CDate throws.
              Select Case TagData(5)
                Case "Castration" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "A-,,,")
                Case "Culling" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "B-,,,")
                Case "Health" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "D-,,,")
                Case "Movement" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "E-,,,")
                Case "PD Results" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "G-,,,")
                Case "Sale" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "H-,,,")
                Case "Service" : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "I-,,,")
                Case Else : PrintLine(HFile, "A," & Format(CDate(TagData(3)), "dd/MM/yyyy") & "," & TagData(1) & "," & "Z-,,,")
              End Select
            End If
            Update_Status(Position)
          Next
          ' After each file, a "000" line is written to both outputs.
          If ReaderFlag = 31 Then PrintLine(DataFile, "000,,,,,,") : PrintLine(HFile, "A,,000,,,,")
        Next

        frmMessage.Dispose()
        FileClose(DataFile)
        FileClose(HFile)
        UploadTruTestNewTagsHistory = 0
      Else
        UploadTruTestNewTagsHistory = 1
      End If
      CloseSerialPort()
    Else
      Return 2
    End If
  End Function
End Class
