''' <summary>
''' Download to Reader: the herd's live animals that carry an electronic tag go to the reader through its
''' routines: their tags, and the actions too when Reader Settings says so (FeatureFlag 1); opened from
''' Download Database to Reader (FeatureFlag 2), their details as the reader's database instead.
''' </summary>
Public Class frmReaderDownload
    Inherits frmReaderTransfer

    Public Sub New()
        Me.Text = If(FeatureFlag = 2, "Download Database to Reader", "Download to Reader")
    End Sub

    ''' <summary>
    ''' The actions a reader is sent, as the history lines it gives back name them: the occurrence's letter,
    ''' then the name, which is what the Tru-Test is sent and gives back (its upload knows these names).
    ''' </summary>
    Private ReadOnly Actions As String() = {"A-Castration", "B-Culling", "D-Health", "E-Movement", "G-PD Results", "H-Sale", "I-Service", "L-Calving"}
    Private ReadOnly Sex As String() = {"", "Male", "Female", "Bull"}

    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        Dim TagFile As String = TEMP_PATH & "READER.TXT"
        Dim ActionsFile As String = TEMP_PATH & "READACTS.TXT"
        Dim Count As Integer = Write_Files(TagFile, ActionsFile)
        Dim Message As String

        Cursor = Cursors.WaitCursor
        Show_Status("Downloading to Reader", Me.Text, Count)
        Message = Download(TagFile, ActionsFile, Count)
        frmMessage.Dispose()
        Cursor = Cursors.Default
        MessageBox.Show(Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Sends the files through the reader's routines and returns the message of the result.</summary>
    Private Function Download(ByVal TagFile As String, ByVal ActionsFile As String, ByVal Count As Integer) As String
        Dim Result As Integer

        Select Case ReaderFlag
            Case 1
                Return GetBIOControlErrorMessage(DownloadHHRProgramTags(PROG_PATH & "DAT\HHR3000.DAT", TagFile))
            Case 2, 3
                Dim Apr As New classAprTaskMode
                If FeatureFlag = 2 Then
                    Result = Apr.DownloadDatabaseToAPR(TagFile, PortNumber)
                Else
                    Result = Apr.DownloadTagListToAPR(TagFile, PortNumber)
                    If Result = 0 And FeatureFlag = 1 Then Result = Apr.DownloadActionsToAPR(ActionsFile, PortNumber)
                End If
                Return Apr.GetAPRTaskErrorMessage(Result)
            Case 30, 31
                Dim TruTest As New classTruTest
                If FeatureFlag = 2 Then
                    Result = TruTest.DownloadSessionDataToTruTest(TagFile, Count)
                Else
                    Result = TruTest.DownloadTagsToTruTest(TagFile, PortNumber)
                    If Result = 0 And FeatureFlag = 1 Then Result = TruTest.DownloadActionsToTruTest(ActionsFile, PortNumber)
                End If
                Return TruTest.GetTruTestErrorMessage(Result)
        End Select
        Return "This Reader takes nothing from the program."
    End Function

    ''' <summary>
    ''' Writes the tag file, one line an animal in the reader's form, and the actions file; returns how many
    ''' animals. Tru-Test: "Ear Number,EID" (the order its download sets, VID then EID), or for its database
    ''' five heading lines, then EID, Ear Number, Breed, Location, Sex, Date of Birth and a weight left
    ''' blank; APR: "[EID|Ear Number]", or "[DB|EID|Ear Number|Breed|Sex|Date of Birth]";
    ''' BioControl: "EID,Breed,Sex,Colour,".
    ''' </summary>
    Private Function Write_Files(ByVal TagFile As String, ByVal ActionsFile As String) As Integer
        Dim Animals As New ADODB.Recordset
        Dim FileNo As Short = FreeFile()
        Dim Count As Integer

        FileOpen(FileNo, TagFile, OpenMode.Output)
        If FeatureFlag = 2 And ReaderFlag > 29 Then
            PrintLine(FileNo, APP_NAME) : PrintLine(FileNo, BusName) : PrintLine(FileNo, Format(Today, "dd/MM/yyyy"))
            PrintLine(FileNo, "EID,VID,Breed,Location,Sex,Date of Birth,Weight") : PrintLine(FileNo, "")
        End If
        For Each Table As String In {"Cow Records", "Calf Records", "Bull Records"}
            Animals.Open("SELECT * FROM [" & Table & "] WHERE [Live Flag] = 'L' AND Trim([Electronic Tag]) <> '' ORDER BY [Ear Number]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do Until Animals.EOF
                Dim EID As String = Trim(Animals.Fields("Electronic Tag").Value)
                Dim Ear As String = Trim(Animals.Fields("Ear Number").Value)
                Dim Breed As String = Trim(Animals.Fields("Breed").Value)
                Dim Born As String = Format(Animals.Fields("Date of Birth").Value, "dd/MM/yyyy")
                Dim Gender As String = Sex(If(Table = "Calf Records", Animals.Fields("Sex").Value, If(Table = "Cow Records", 2, 3)))
                Select Case ReaderFlag
                    Case 1
                        PrintLine(FileNo, EID & "," & Breed & "," & Gender & "," & Trim(Animals.Fields("Colour").Value) & ",")
                    Case 2, 3
                        PrintLine(FileNo, If(FeatureFlag = 2, "[DB|" & EID & "|" & Ear & "|" & Breed & "|" & Gender & "|" & Born & "]", "[" & EID & "|" & Ear & "]"))
                    Case Else
                        PrintLine(FileNo, If(FeatureFlag = 2, EID & "," & Ear & "," & Breed & "," & Trim(Animals.Fields("Current Location").Value) & "," & Gender & "," & Born & ",", Ear & "," & EID))
                End Select
                Count += 1
                Animals.MoveNext()
            Loop
            Animals.Close()
        Next
        FileClose(FileNo)

        FileOpen(FileNo, ActionsFile, OpenMode.Output)
        If ReaderFlag < 30 Then PrintLine(FileNo, "[0|Z-]")
        For I As Integer = 0 To UBound(Actions)
            PrintLine(FileNo, If(ReaderFlag < 30, "[" & I + 1 & "|" & Actions(I) & "]", Mid(Actions(I), 3)))
        Next
        FileClose(FileNo)
        Return Count
    End Function

End Class
