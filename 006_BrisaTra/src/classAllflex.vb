' Drives a tag reader over a serial port. OpenSerialPort sets 9600 baud, 8 data bits, no parity
' and one stop bit. SendCommand writes a one-letter command and waits for a reply. The
' DataReceived handler splits incoming characters into lines stored in a private ListBox, which
' serves as the line buffer shared between the serial event thread and the caller. The public
' operations open the port, send commands and close it again, returning 0 on success, -1 when the
' reply was not confirmed and 2 when the port, or for the upload the first command, failed;
' GetAllflexErrorMessage maps these codes by absolute value.
Imports System.IO.Ports

Public Class classAllflex
    Private ListBox1 As New ListBox
    Private rxBuffer As String = ""
    Private SerialPort1 As New SerialPort
    ''' <summary>
    ''' Characters stripped from each received line by Check_String: space, CR and LF.
    ''' </summary>
    Private U() As String = {" ", Chr(13), Chr(10)}

    Public Sub New()
        ' The handler runs on a SerialPort worker thread, which is why the list is touched under
        ' SyncLock.
        AddHandler SerialPort1.DataReceived, AddressOf DataReceived
    End Sub
    Private Sub AddToList(ByVal S As String)
        SyncLock ListBox1
            ' Selecting each new item keeps SelectedItem on the newest line, which SendCommand
            ' compares with the expected reply.
            ListBox1.SelectedIndex = ListBox1.Items.Add(S)
        End SyncLock
    End Sub
    Private Function Check_String(ByVal S As String) As String
        Dim I As Short

        For I = 0 To UBound(U)
            S = Replace(S, U(I), "")
        Next

        Return S

    End Function
    Public Function ClearAllflexHistory(ByVal PortNumber As Short) As Short
        Dim RetVal As Boolean
        If OpenSerialPort(PortNumber) Then
            RetVal = SendCommand("C", "C")
            CloseSerialPort()
            ' CShort(True) is -1 in VB, so a missing "C" reply gives -1 and success gives 0.
            Return CShort(RetVal = False)
        End If
        ClearAllflexHistory = 2

    End Function
    Public Sub CloseSerialPort()
        If SerialPort1.IsOpen Then SerialPort1.Close()
    End Sub
    Private Sub DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        Dim Temp As String
        Dim Temp1 As String
        Dim I As Short

        Temp = SerialPort1.ReadExisting()
        For I = 1 To Len(Temp)
            Temp1 = Mid(Temp, I, 1)
            ' STX and CR are dropped, LF ends a line, and anything else is appended; for example,
            ' Chr(2) & "982 000123456789" & vbCr & vbLf adds "982000123456789".
            Select Case Temp1
                Case vbLf
                    ' Lines that are empty, or empty after stripping, are not added.
                    If rxBuffer.Length Then
                        Dim Tag As String = rxBuffer.ToString()
                        Tag = Check_String(Tag)
                        If Tag.Length Then
                            AddToList(Tag)
                        End If
                    End If
                    rxBuffer = ""
                Case Chr(2), vbCr
                Case Else
                    rxBuffer = (rxBuffer & Temp1)
            End Select
        Next
    End Sub
    Public Function GetAllflexErrorMessage(ByVal ErrorCode As Integer) As String
        Dim S As String = ""

        Select Case Abs(ErrorCode)
            Case 0
                S = "Success."
            Case 1
                S = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
            Case 2
                S = "Unable to open communications port. Please check the port that it is connected to."
            Case 3
                S = "There were no Tags found on the Reader to upload."
            Case 4
                S = "The upload from the Reader failed. Please try again."
            Case Else
                ' Codes outside 0-4, of either sign, are shown by their absolute value.
                S = "Error:" & Str(Abs(ErrorCode)) & " occurred while communicating with the Reader."
        End Select

        Return S

    End Function
    Public Function OpenSerialPort(ByVal PortNumber As Integer) As Boolean
        Dim RetVal As Boolean
        RetVal = True

        ' Closing first lets a second call reopen the port with fresh settings.
        If SerialPort1.IsOpen Then SerialPort1.Close()
        SerialPort1.PortName = "COM" & ToStr(PortNumber)
        SerialPort1.BaudRate = 9600
        SerialPort1.DataBits = 8
        SerialPort1.Parity = Parity.None
        SerialPort1.StopBits = StopBits.One

        Try
            SerialPort1.Open()
        Catch ex As Exception
            RetVal = False
        End Try

        Return RetVal

    End Function
    Private Function SendCommand(ByVal MsgSent As String, ByVal MsgExpected As String) As Boolean
        Dim RetVal As Boolean
        Dim S1 As System.Diagnostics.Stopwatch
        RetVal = False

        S1 = System.Diagnostics.Stopwatch.StartNew()

        SyncLock ListBox1
            ' Clearing first leaves only the lines that answer this command.
            ListBox1.Items.Clear()
        End SyncLock
        SerialPort1.Write(MsgSent & vbCr)
        System.Threading.Thread.Sleep(200)
        ' Polls for up to 40 seconds, pumping Windows messages, until the newest line equals
        ' MsgExpected; with an empty MsgExpected it collects lines for the whole period and
        ' returns False.
        Do While S1.ElapsedMilliseconds < 40000 And RetVal = False
            System.Windows.Forms.Application.DoEvents()

            SyncLock ListBox1
                If ListBox1.SelectedItems.Count > 0 And MsgExpected <> "" Then RetVal = (ListBox1.SelectedItem = MsgExpected)
            End SyncLock
        Loop

        Return RetVal

    End Function
    Public Function SetAllflexReaderID(ByVal PortNumber As Short) As Short
        Dim RetVal As Boolean
        RetVal = True

        If OpenSerialPort(PortNumber) Then
            RetVal = SendCommand("P", "*E01")
            ' For ReaderFlag 24, any non-empty last line counts as success in place of the "*E01"
            ' reply.
            If ReaderFlag = 24 Then
                RetVal = (ListBox1.SelectedItem <> "")
            End If
            CloseSerialPort()
            Return CShort(RetVal = False)
        End If
        SetAllflexReaderID = 2

    End Function
    Public Function UploadAllflexNewTagsHistory(ByVal TagFile As String, ByVal HistoryFile As String, ByVal PortNumber As Short) As Short
        Dim I As Short
        Dim F1 As Short = FreeFile()
        Dim F2 As Short
        Dim FromTag As Integer
        Dim RetVal As Boolean
        Dim S As String
        Dim Start As Short
        RetVal = True
        Start = 0

        If OpenSerialPort(PortNumber) Then
            RetVal = SendCommand("P", "*E01")
            If ReaderFlag = 24 Then
                RetVal = (ListBox1.SelectedItem <> "")
                Start = 1
            End If
            If RetVal Then
                ' Reads a number from characters 4-7 of the third-from-last line of the "P" reply
                ' (second-from-last when ReaderFlag is 24), if the list is long enough.
                If ListBox1.Items.Count - 3 + Start >= 0 Then
                    FromTag = Val(Mid(ListBox1.Items(ListBox1.Items.Count - 3 + Start).ToString, 4, 4))
                End If
                ' SendCommand clears the list, so the indexes below refer only to lines of the "G"
                ' reply.
                RetVal = SendCommand("G", "*E01")
                If ReaderFlag = 24 Then
                    RetVal = (ListBox1.SelectedItem <> "")
                End If

                FileOpen(F1, TagFile, OpenMode.Output)
                ' FreeFile is called again only after F1 is open, so the history file gets a
                ' different number.
                F2 = FreeFile()
                FileOpen(F2, HistoryFile, OpenMode.Output)

                For I = 1 To ListBox1.Items.Count - 2 + Start
                    S = ListBox1.Items(I).ToString
                    ' A longer line is cut to the 15 characters that start at position 8.
                    If Len(S) > 15 Then S = Mid(S, 8, 15)
                    ' Each tag row holds the tag, its converted number, characters 11-15 of the
                    ' tag and four empty fields; both files are opened for Output, so earlier
                    ' contents are replaced.
                    PrintLine(F1, S & "," & ConvertEIDToUKNumber(S, ReaderFlag) & "," & Mid(S, 11, 5) & ",,,,")
                    PrintLine(F2, "A," & Format(Today, "dd/MM/yyyy") & "," & S & ",Z-,,,")
                Next
                FileClose(F1)
                FileClose(F2)
                ' Both files are written even when the "G" reply was not confirmed, in which case
                ' -1 is returned.
                UploadAllflexNewTagsHistory = CShort(RetVal = False)
            Else
                UploadAllflexNewTagsHistory = 2
            End If
            CloseSerialPort()
        Else
            UploadAllflexNewTagsHistory = 2
        End If

    End Function
End Class
