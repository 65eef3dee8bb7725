''' <summary>
''' Upload from Reader (LiveFlag "L"): the reader's routine writes its new tags and history to two files in
''' one format (tag lines "EID,Official Tag,Ear Number,...", history lines "A,date,EID,X-action,..." or
''' "W,date,EID,weight,...", a "000" line closing each file of the reader), which are brought into
''' [Anilog New Tags] and [Anilog History]. Clear Reader (LiveFlag "D") runs the reader's clear routine.
''' </summary>
Public Class frmReaderUpload
    Inherits frmReaderTransfer

    Public Sub New()
        Me.Text = If(LiveFlag = "D", "Clear Reader", "Upload from Reader")
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        Dim TagFile As String = TEMP_PATH & "NEWTAGS.TXT"
        Dim HistoryFile As String = TEMP_PATH & "NEWHIST.TXT"
        Dim Message As String

        Cursor = Cursors.WaitCursor
        If LiveFlag = "D" Then
            Message = Clear_Reader()
        Else
            Message = Upload_Reader(TagFile, HistoryFile)
            If Message = "" Then
                Message = Import_Tags(TagFile, "Anilog New Tags", ReaderFlag = 1) & " New Tags and " & Import_History(HistoryFile) & " Histories have been uploaded."
            End If
        End If
        Cursor = Cursors.Default
        MessageBox.Show(Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Runs the reader's clear routine and returns its message.</summary>
    Private Function Clear_Reader() As String
        Select Case ReaderFlag
            Case 1
                Return GetBIOControlErrorMessage(ClearHHRProgramTags())
            Case 2, 3
                ' XEMEM empties the reader's memory (its history), as XGMEM reads it and XE sends a list in place of the last.
                Dim Apr As New classAprTaskMode
                Return Apr.GetAPRTaskErrorMessage(Apr.ClearAPRItem("XEMEM", PortNumber))
            Case 5
                Dim Result As Short = ClearAPRHistory()
                If Result = 0 Then Result = ClearAPRTagsActions()
                Return GetAPRErrorMessage(Result)
            Case 6
                Return GetAWRErrorMessage(ClearAWRHistory())
            Case 12
                Dim Allflex As New classAllflex
                Return Allflex.GetAllflexErrorMessage(Allflex.ClearAllflexHistory(PortNumber))
            Case 30, 31
                Dim TruTest As New classTruTest
                Return TruTest.GetTruTestErrorMessage(TruTest.ClearTruTest(PortNumber))
        End Select
        Return "This Reader cannot be cleared from the program."
    End Function

    ''' <summary>Runs the reader's upload routine into the two files; returns "" when it succeeded, else its message.</summary>
    Private Function Upload_Reader(ByVal TagFile As String, ByVal HistoryFile As String) As String
        Dim Result As Integer
        Dim Message As String

        Select Case ReaderFlag
            Case 1
                Result = UploadHHRNewTagsHistory(TagFile, HistoryFile) : Message = GetBIOControlErrorMessage(Result)
            Case 2, 3
                Dim Apr As New classAprTaskMode
                Result = Apr.UploadHistory(TagFile, HistoryFile, PortNumber) : Message = Apr.GetAPRTaskErrorMessage(Result)
            Case 5
                Result = UploadAPRHistory(TagFile, HistoryFile) : Message = GetAPRErrorMessage(Result)
            Case 6
                Result = UploadAWRNewTagsHistory(TagFile, HistoryFile) : Message = GetAWRErrorMessage(Result)
            Case 7
                Result = Upload_Nedap()
                If Result = 0 Then UpdateNedapNewTagsHistories(TagFile, HistoryFile)
                Message = GetDatamarsErrorMessage(Result)
            Case 10
                Result = UploadDatamarsNewTagsHistory(TagFile, HistoryFile) : Message = GetDatamarsErrorMessage(Result)
            Case 11
                Result = UploadIReadNewTagsHistory(TagFile, HistoryFile) : Message = GetIReadErrorMessage(Result)
            Case 12
                Dim Allflex As New classAllflex
                Result = Allflex.UploadAllflexNewTagsHistory(TagFile, HistoryFile, PortNumber) : Message = Allflex.GetAllflexErrorMessage(Result)
            Case 30, 31
                Dim TruTest As New classTruTest
                Result = TruTest.UploadTruTestNewTagsHistory(TagFile, HistoryFile, PortNumber) : Message = TruTest.GetTruTestErrorMessage(Result)
            Case Else
                Return "Please choose the Reader in Reader Settings."
        End Select
        Return If(Result = 0, "", Message)
    End Function

    ''' <summary>
    ''' The Nedap / Charm reader, a V-Scan, through 008_VScanComm: the library finds the reader on the serial ports
    ''' and its records are saved, as its table text, to TEMP_PATH\NEDAP.TXT, which basNedap reads. Returns 0, or 2
    ''' when no reader answered or its records did not come within half a minute.
    ''' </summary>
    Private Function Upload_Nedap() As Integer
        Dim Reader As New VScanComm.P3eCommHandler
        Dim Connected As New Threading.ManualResetEvent(False)
        Dim Done As New Threading.ManualResetEvent(False)
        Dim Records As VScanComm.Database.VScanTable = Nothing

        AddHandler Reader.OnConnectionStatusChanged, Sub(Status) If Status = VScanComm.P3eCommHandler.ConnectionStatus.CONNECTED Then Connected.Set()
        Reader.Open()
        Try
            If Not Connected.WaitOne(30000) Then Return 2
            Dim Database As New VScanComm.Database.VScanDatabase(Reader)
            AddHandler Database.OnDlRecordsProgress, Sub(Status, Errors, Total, Current, Table)
                                                         If Status = VScanComm.ProgressStatus.FINISHED Then Records = Table
                                                         If Status = VScanComm.ProgressStatus.FINISHED Or Status = VScanComm.ProgressStatus.ERROR Then Done.Set()
                                                     End Sub
            Database.DownloadRecords(False)
            If Not Done.WaitOne(30000) OrElse Records Is Nothing Then Return 2
            Return If(New VScanComm.Database.TableFile().SaveRecordsToText(TEMP_PATH & "NEDAP.TXT", Records), 0, 2)
        Finally
            Reader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds each tag of a tag file to Table ([Anilog New Tags] or [Anilog Tag Bucket]) that neither it nor an
    ''' animal holds yet: Electronic Tag, Official Tag and Ear Number from the first three fields (in BioControl's
    ''' file, as basBIOControl writes it, the tags are followed by breed, species, sex, colour and last dip date), and
    ''' in [Anilog New Tags] the Group, counted from 1 and on at each "000" line. Returns how many were added.
    ''' </summary>
    Friend Shared Function Import_Tags(ByVal TagFile As String, ByVal Table As String, Optional ByVal BioControl As Boolean = False) As Integer
        Dim Tags As New ADODB.Recordset
        Dim FileNo As Short = FreeFile()
        Dim Group As Integer = 1
        Dim Count As Integer

        Tags.Open("SELECT * FROM [" & Table & "]", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        FileOpen(FileNo, TagFile, OpenMode.Input)
        Do Until EOF(FileNo)
            Dim Items() As String = Split(LineInput(FileNo) & ",,,,", ",")
            Dim EID As String = Trim(Items(0))
            If EID = "000" Then
                Group += 1
            ElseIf EID <> "" AndAlso Not Is_TagHeld(EID, Table) Then
                Tags.AddNew()
                Tags.Fields("Electronic Tag").Value = Strings.Left(EID, 20)
                Tags.Fields("Official Tag").Value = Strings.Left(Trim(Items(1)), 20)
                If BioControl Then
                    Tags.Fields("Breed").Value = Strings.Left(Trim(Items(2)), 6)
                    Tags.Fields("Sex").Value = Strings.Left(Trim(Items(4)), 1)
                Else
                    Tags.Fields("Ear Number").Value = Strings.Left(Trim(Items(2)), 10)
                End If
                If Table = "Anilog New Tags" Then Tags.Fields("Group").Value = Group
                Tags.Update()
                Count += 1
            End If
        Loop
        FileClose(FileNo)
        Tags.Close()
        Return Count
    End Function

    ''' <summary>True when Table or an animal record holds the tag already.</summary>
    Private Shared Function Is_TagHeld(ByVal EID As String, ByVal Table As String) As Boolean
        For Each T As String In {Table, "Cow Records", "Calf Records", "Bull Records"}
            Dim Found As New ADODB.Recordset
            Found.Open(New_Command(cn, "SELECT * FROM [" & T & "] WHERE Trim([Electronic Tag]) = ?", EID), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Dim Held As Boolean = Not Found.EOF
            Found.Close()
            If Held Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds each line of a history file to [Anilog History]: an action line as its code's letter (Type) with
    ''' the rest of the code in Data 1, a weighing as Type W with the weight in Data 1; the line's further
    ''' fields go to Data 2 to 4, and Sequence and Group count on as in Import_Tags. Returns how many.
    ''' </summary>
    Private Function Import_History(ByVal HistoryFile As String) As Integer
        Dim History As New ADODB.Recordset
        Dim FileNo As Short = FreeFile()
        Dim Group As Integer = 1
        Dim Count As Integer

        History.Open("SELECT * FROM [Anilog History]", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim Sequence As Integer = History.RecordCount
        FileOpen(FileNo, HistoryFile, OpenMode.Input)
        Do Until EOF(FileNo)
            Dim Items() As String = Split(LineInput(FileNo) & ",,,,,,", ",")
            If Trim(Items(2)) = "000" Then
                Group += 1
            ElseIf Trim(Items(2)) <> "" Then
                Dim Weighing As Boolean = Items(0) = "W"
                History.AddNew()
                History.Fields("Type").Value = If(Weighing, "W", Strings.Left(Items(3), 1))
                History.Fields("Date").Value = CDate(Items(1))
                History.Fields("Electronic Tag").Value = Strings.Left(Trim(Items(2)), 20)
                Sequence += 1
                History.Fields("Sequence").Value = Sequence
                History.Fields("Sub Type").Value = ""
                History.Fields("Group").Value = Group
                History.Fields("Data 1").Value = Strings.Left(If(Weighing, Items(3), Mid(Items(3), 3)), 25)
                For I As Integer = 2 To 4
                    History.Fields("Data " & I).Value = Strings.Left(Items(I + 2), 25)
                Next
                History.Update()
                Count += 1
            End If
        Loop
        FileClose(FileNo)
        History.Close()
        Return Count
    End Function

End Class
