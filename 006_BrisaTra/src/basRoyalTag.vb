''' <summary>
''' Gathers new tag reads from the Code.txt file on each reader drive into one sorted list and
''' writes them out as tag and history files. GetIReadErrorMessage turns the upload's return code
''' into a message for the user. Tag lines are grouped under the most recent LOT line, whose
''' six-character code prefixes every entry after it, so sorting keeps each lot together.
''' </summary>
Module basRoyalTag

    Public Function GetIReadErrorMessage(ByVal ErrorCode As Integer) As String

        Dim ErrorMessage As String = ""

        ' Codes other than 0, 1 and 2 return an empty string.
        Select Case ErrorCode
            Case 0
                ErrorMessage = "Success."
            Case 1
                ErrorMessage = "There were no Animals to upload from the Reader."
            Case 2
                ErrorMessage = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
        End Select

        Return ErrorMessage

    End Function

    ''' <summary>
    ''' Reads Code.txt from every ready removable drive (Reader_Drives); returns 0 after writing tags, 1 when none
    ''' were read, 2 when no drive had the file.
    ''' </summary>
    Public Function UploadIReadNewTagsHistory(ByVal TagFile As String, ByVal HistoryFile As String) As Integer

        Dim DriveFound As Boolean = False

        Dim SourceCode As String = ""
        Dim Name() As String
        Dim EID2 As String = ""
        Dim FileNo As Short
        Dim FileData As String = ""
        Dim TagData As String = ""
        Dim I, J As Short
        Dim Update As Boolean
        Dim ID As String
        Dim TagResult() As String
        Dim TagNo, HistoryNo As Short

        ' This ListBox is never shown; it serves as a sorted string list that merges entries from
        ' all drives.
        Dim lstTagResult As New ListBox
        lstTagResult.Sorted = True

        For Each Root As String In Reader_Drives()
                    If My.Computer.FileSystem.FileExists(Root & "Code.txt") = True Then
                        'So we know that we have the correct directory
                        DriveFound = True
                        FileNo = FreeFile()
                        FileOpen(FileNo, Root & "Code.txt", OpenMode.Input)
                        'Read the data into the list
                        While Not EOF(FileNo)
                            TagData = LineInput(FileNo)
                            If Trim(TagData) <> "" Then
                                If Left(TagData, 3) <> "LOT" Then
                                    ' Each entry is the padded lot code, a space and a
                                    ' 15-character ID taken from columns 15-17 and 19-30. Tags
                                    ' that come before any LOT line get six spaces as their lot.
                                    lstTagResult.Items.Add(LSet(EID2, 6) & " " & Mid(TagData, 15, 3) & Mid(TagData, 19, 12))
                                Else
                                    EID2 = LSet(Mid(TagData, 6, 6), 6)
                                    I = 0
                                    Update = True
                                    'Need to avoid Writing duplicate Group or Location history
                                    While I < lstTagResult.Items.Count And Update
                                        If lstTagResult.Items(I).ToString = EID2 & " G" Then
                                            Update = False
                                        End If
                                        I += 1
                                    End While
                                    If Update Then
                                        lstTagResult.Items.Add(EID2 & " G")
                                    End If
                                End If
                            End If
                        End While
                        FileClose(FileNo)
                    End If 'FileCheck
        Next

        'Now write to file

        If DriveFound Then

            TagNo = FreeFile()
            FileOpen(TagNo, TagFile, OpenMode.Output)
            HistoryNo = FreeFile()
            FileOpen(HistoryNo, HistoryFile, OpenMode.Output)


            For J = 0 To lstTagResult.Items.Count - 1

                ' Skipping the six-character lot and the space leaves the ID. For marker entries
                ' that ID is just "G", so only tag entries are written.
                ID = Mid(lstTagResult.Items(J).ToString, 8, 15)

                If ID <> "G" Then
                    ' The third field is the last five of the ID's fifteen characters.
                    PrintLine(TagNo, ID & "," & ConvertEIDToUKNumber(ID, ReaderFlag) & "," & Mid(ID, 11, 5) & ",,,,")
                    PrintLine(HistoryNo, "A," & Format(Today, "dd/MM/yyyy") & "," & ID & ",Z-,,,")
                End If

            Next

            FileClose(TagNo)
            FileClose(HistoryNo)

            ' A True comparison is -1 in Visual Basic, so Abs gives 1 for an empty list and 0
            ' otherwise. The count includes lot markers.
            Return Abs(lstTagResult.Items.Count = 0)

        End If

        Return 2

    End Function

End Module
