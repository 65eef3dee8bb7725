Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Module basDatamars
    Public Function GetDatamarsErrorMessage(ByVal ErrorCode As Integer) As String
        Dim ErrorMessage As String
        ErrorMessage = ""

        Select Case ErrorCode
            Case 0
                ErrorMessage = "Success."
            Case 1
                ErrorMessage = "There were no Animals to upload from the Reader."
            Case 2
                ErrorMessage = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
        End Select

        GetDatamarsErrorMessage = ErrorMessage
    End Function
    ''' <summary>
    ''' The root folders of the ready removable drives, where a USB reader shows its files; with none, the folder
    ''' the registry value "Reader Drive" names (the reader mounted elsewhere, or a copy of its files).
    ''' </summary>
    Public Function Reader_Drives() As List(Of String)
        Dim Roots As New List(Of String)
        Dim Folder As String = Get_RegistryKey("Reader Drive")

        For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If d.IsReady AndAlso d.DriveType = System.IO.DriveType.Removable Then Roots.Add(d.RootDirectory.ToString)
        Next
        If Roots.Count = 0 And Folder <> "" Then
            Add_Separator(Folder, System.IO.Path.DirectorySeparatorChar)
            Roots.Add(Folder)
        End If
        Return Roots
    End Function
    ''' <summary>
    ''' Scans every ready removable drive (Reader_Drives) for Session*.txt files in its root. Returns 0 when the
    ''' last file read gave records, 1 when it gave none, and 2 when no session file was found on
    ''' any drive.
    ''' </summary>
    Public Function UploadDatamarsNewTagsHistory(ByVal TagFile As String, ByVal HistoryFile As String) As Integer

        Dim CountAnimals As Short
        Dim ReadHistory As String
        Dim lenFile, FNum, FHist As Short
        Dim FoundFlag As Boolean
        Dim HistReadFlag As Short
        Dim LastFileName As String
        Dim getFile As String

        ReadHistory = ""
        FoundFlag = False

        'Removable USB Reader in Receiver mode.
        For Each Root As String In Reader_Drives()
                    'Read Tags Screen Removable USB Flash Stick
                    getFile = Dir(Root & "Session*.txt")

                    If (getFile <> "") Then

                        'get the free file numbers
                        FNum = FreeFile()
                        ' The first drive with session files truncates both files (Output mode); later
                        ' drives append to them. They stay open until every session file on this drive has been read.
                        FileOpen(FNum, TagFile, If(FoundFlag, OpenMode.Append, OpenMode.Output))
                        FHist = FreeFile()
                        FileOpen(FHist, HistoryFile, If(FoundFlag, OpenMode.Append, OpenMode.Output))
                        'write the electronic tag records to Editor with

                        While getFile <> ""
                            CountAnimals = 0
                            ' Abs(True) is 1, so HistReadFlag is 0 only for a file named exactly
                            ' SESSION.TXT (any case). This picks the date layout used below.
                            FoundFlag = True
                            'if not Gallagher Inventory mode 
                            HistReadFlag = Abs(UCase(getFile) <> "SESSION.TXT")

                            'open the first file                
                            Dim InputFile As Short = FreeFile()
                            FileOpen(InputFile, Root & getFile, OpenMode.Input)

                            'Read list of EID's from the Datamars
                            While Not EOF(InputFile)

                                If Not EOF(InputFile) Then
                                    ReadHistory = LineInput(InputFile)
                                End If
                                'first read each record after header and get string into total string
                                If Len(ReadHistory) > 15 Then
                                    ' getFile now holds the 15-character EID from column 25. The
                                    ' following Dir() call still continues the Session*.txt
                                    ' search, because Dir keeps its own search state.
                                    getFile = Mid(ReadHistory, 25, 15)
                                    ' Tag line: EID, UK ear number, and characters 11–15 of the
                                    ' EID, followed by empty fields.
                                    PrintLine(FNum, getFile & "," & basEIDFunctions.ConvertEIDToUKNumber(getFile, basHeader.ReaderFlag) & "," & Mid(getFile, 11, 5) & ",,,,")
                                    If HistReadFlag = 0 Then
                                        ' SESSION.TXT records begin yyyymmdd; the fields are
                                        ' reordered into dd/mm/yyyy.
                                        PrintLine(FHist, "A," & Mid(ReadHistory, 7, 2) & "/" & Mid(ReadHistory, 5, 2) & "/" & Left(ReadHistory, 4) & "," & getFile & ",Z-,,,")
                                    Else
                                        ' Other session files begin ddmmyyyy; slashes are inserted
                                        ' to give dd/mm/yyyy.
                                        PrintLine(FHist, "A," & Left(ReadHistory, 2) & "/" & Mid(ReadHistory, 3, 2) & "/" & Mid(ReadHistory, 5, 4) & "," & getFile & ",Z-,,,")
                                    End If
                                    CountAnimals = CountAnimals + 1
                                End If

                            End While
                            ' A "000" line closes each source file's block in both outputs.
                            PrintLine(FNum, "000,,,,,,")
                            PrintLine(FHist, "A,,000,,,,")
                            FileClose(InputFile)
                            'Get the next file --- until no more files have been found.
                            getFile = Dir()
                        End While
                        
                        FileClose(FNum)
                        FileClose(FHist)
                    End If
        Next

        If FoundFlag Then
            'the TagFile records are of form EID,Ear Number,Current Location,Age,Sex, etc..
            'History Types  are A,dd/mm/yyyy,EID,Z-

            'The History File has three possible types depending on what tags have been used
            'Need to know if writing EID/Ear or just EID or just Ear
            UploadDatamarsNewTagsHistory = Abs(CountAnimals = 0)
        Else
            UploadDatamarsNewTagsHistory = 2
        End If

    End Function
End Module
