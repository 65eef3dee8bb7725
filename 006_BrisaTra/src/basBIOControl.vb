Imports System.IO
Module basBIOControl
    'Commands for the readers. Note that HHR.EXE only support client side commands, DDLs
    'support both client and Reader side commands.
    'Client side commands are executed by the DDLs and Reader side commands get sent to the Reader

    'HHR I.EXE switches
    'FORMAT    - either HHR1 to format for HHR Manager 1 programs or HHR2 to format for HHR Manager 2 programs
    '               add TP if you want to only convert Temperature programmed Tags
    'AGROVET - full path to read Animal alimentary information
    'AGRODATA- full path to where to put the Animals alimentary information 

    'Client command line editing commands - run HHR.EXE from a command line (DOS prompt) to perform these functions
    'Usage  hhr -e<command> <filename> [/Format=HHR3000] [/Silent=Yes] [/Host=Localhost|UpLoadEXE] [/Port=COM1|Usb] [/Baudrate=19200] [/Parameter=]
    '****** Reader tags
    '/a|/d|/s <tag number> /c=countrycode e.g. "-a 5294101245670987 /C=643"       
    '****** Reader actions
    '/a|/d <tag number> /k=action code e.g. "/d 6294106987654321 /k=G (treatment)"
    '****** Reader Program codes
    '/a|/d <program number> /k=program code e.g. "/d 1 /k=A (treatment)"
    '****** Change Reader Baud Rate setting
    '/y <new baud rate setting>
    'Note: You cannot access directly the Reader settings or History, to do this you can define the Reader as a Computer (you can only upload from it),
    'then run HHR.BAT to run Hyperterminal. From here all the Reader commands in HHR Manager are available (tags up/download, actions, setup up/download
    '                  and program up/download). You can also start Notepad from a command line to see the .PRG file which holds the program settings. 

    'HHR Manager /Switches   (Note that only /S (silent) and /B (command) work)

    'HHR Manager switches
    'f filename     Reader settings file
    's nofile       Load Reader settings file
    'n nofile       Create new Reader settings file
    'p filename     Module program
    'x filename     Module setup
    'q filename     Reader Tags Database
    'd filename     Module Actions Database
    'h filename     Modules History
    'e filename     European Alimentary import/export
    'i filename     Import texts
    'l filename     Generate log texts    
    'balance filename
    'clearrecord   Cleans records
    'clearhistory  Cleans history
    'clearall      Cleans records, history and alimentary
    'onlypush      Updates to the reader records, history and alimentary file
    'onlygetr      Reads from the reader the records
    'onlygeth      Reads from the reader the history
    'onlygetalim   Reads from the reader the alimentary
    'convert       Converts module file to Excel file 
    'fromprg       Converts from Excel file to module file
    'upsetup       Updates the reader setup
    'upprg         Updates program
    'getsetup      Get the reader setup    
    'getprogram    Get the reader program 
    'silent        Silent mode
    'win95bug      Windows 95 bug         
    'm filename     Goes back to HHR-Manager after executing
    'examples.
    'hhrmanager -q nofile.dea
    'hhr1.exe
    'hhrmanager h nofile.his -s
    'hhrmanager -s -clearall
    'Converts my reader information to a delphi read file
    'hhrmanager -silent -convert -q unique.dea -d new.acd -f 12.set
    'Converts a file to program mode.
    'hhrmanager --silent --fromprg -q prg.dea -f prg.set -p prg.prg -d acdprg.dea

    'The HHR Manager program (program to upload Reader data via the serial port) is called with the following variables:
    'TagDDL.DEA      -   Reader tag file
    'HistoryFile.HIS    -   Reader history file (depricated, because HHR Manager is no longasp:doing this)
    'Program.PRG    -   Reader program
    'ModSetup.MOD       -   Reader module file. Used for specifying the Reader code, type and configuration settings.
    ' Where HHR Manager is: the registry value "HHR Manager" when it is installed elsewhere, else its own folder.
    Private HHRManager As String = If(Get_RegistryKey("HHR Manager") <> "", Get_RegistryKey("HHR Manager"), "C:\Program Files\BioControl\HHR 3000 PRO V2 ver.4.00\HHR Manager\HHR Manager.exe")
    ''' <summary>
    ''' Returns 0 on success, 3 if HHR Manager is not where HHRManager says, and 4 if starting it fails.
    ''' These match GetBIOControlErrorMessage.
    ''' </summary>
    Public Function ClearHHRProgramTags() As Short
        'program HHR3000 settings to the Reader
        Dim HHRSilentProcess As System.Diagnostics.Process

        If My.Computer.FileSystem.FileExists(HHRManager) Then

            Try
                'send the HHR3000 settings file to the Reader
                HHRSilentProcess = New System.Diagnostics.Process
                HHRSilentProcess.StartInfo.Arguments = "-s """ & PROG_PATH & "DAT\HHR3000.DAT"" /nw"
                HHRSilentProcess.StartInfo.FileName = HHRManager
                HHRSilentProcess.Start()
                ' This loops until HHR Manager exits, so the call blocks the calling thread until
                ' the reader work is done.
                While Not HHRSilentProcess.HasExited
                End While

                'exit the HHR Manager program as it has no command line cotrol over this
                HHRSilentProcess.Close()

                'retrurn success
                Return 0

            Catch ex As System.Exception
                Return 4
            End Try
        End If
        Return 3
    End Function
    ''' <summary>
    ''' Same return codes as ClearHHRProgramTags. ProgramFile and TagFile are passed to HHR Manager
    ''' in that order.
    ''' </summary>
    Public Function DownloadHHRProgramTags(ByVal ProgramFile As String, ByVal TagFile As String) As Short
        'program HHR3000 tags to the Reader
        Dim HHRSilentProcess As System.Diagnostics.Process

        If My.Computer.FileSystem.FileExists(HHRManager) Then

            Try
                'send the program and tags files to the Reader
                HHRSilentProcess = New System.Diagnostics.Process
                HHRSilentProcess.StartInfo.Arguments = "-s """ & ProgramFile & """ """ & TagFile & """ /nw"
                HHRSilentProcess.StartInfo.FileName = HHRManager
                HHRSilentProcess.Start()
                While Not HHRSilentProcess.HasExited
                End While

                'exit the HHR Manager program as it has no command line cotrol over this
                HHRSilentProcess.Close()

                'retrurn success
                Return 0

            Catch ex As System.Exception
                Return 4
            End Try
        End If
        Return 3
    End Function
    ''' <summary>
    ''' Codes 3 and 4 are the ones returned by the HHR Manager functions in this module. Any other
    ''' code gets the generic text.
    ''' </summary>
    Public Function GetBIOControlErrorMessage(ByVal ErrorCode As Integer) As String
        Dim ErrorString As String = ""
        Select Case basHeader.Abs(ErrorCode)
            Case 0
                ErrorString = "Success."
            Case 1
                ErrorString = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
            Case 2
                ErrorString = "There were no Tags found on the Reader to upload."
            Case 3
                ErrorString = "The HHR Manager Program was not found."
            Case 4
                ErrorString = "The HHR Manager Program was unable to start."

            Case Else
                ErrorString = "Error:" & Str(Abs(ErrorCode)) & " occurred while communicating with the Reader."
        End Select
        Return ErrorString
    End Function
    ''' <summary>
    ''' Returns 0, 3 or 4 like the other HHR Manager calls. Any error while reading or writing the
    ''' files also gives 4.
    ''' </summary>
    Public Function UploadHHRNewTagsHistory(ByVal TagFile As String, ByVal HistoryFile As String) As Short
        'this function retrieves ALL tags and history from the Reader and creates an output file that is compatible with the standard Alphamans import file
        'note that all tags are imported as History
        Dim InFile As Short = FreeFile()
        ' Only slots 1 to 6 are used. If the input ends mid-record, the unread slots keep the
        ' previous record's values.
        Dim tmpInputBuffer(10) As String
        Dim HHRSilentProcess As System.Diagnostics.Process
        Dim j As Short
        Dim OutFile As Short

        If My.Computer.FileSystem.FileExists(HHRManager) Then

            Try
                'retrieve all the tags and history from the Reader and format to Cattlemaster output file
                HHRSilentProcess = New System.Diagnostics.Process
                ' HHR Manager writes the tags to tags.txt in TEMP_PATH. The parsing below reads
                ' that file and, if present, tags log.txt beside it.
                HHRSilentProcess.StartInfo.Arguments = "-g """ & TEMP_PATH & "tags.txt"" /nw"
                HHRSilentProcess.StartInfo.FileName = HHRManager
                HHRSilentProcess.Start()
                While Not HHRSilentProcess.HasExited
                End While

                'exit the HHR Manager program as it has no command line cotrol over this
                HHRSilentProcess.Close()

                'this is complicated as HHR Manager creates a fixed-length output file and there is no control over this
                'the file does not have fixed line lengths so the best way to parse it is to read the file
                'line by line and split by comma, but column 2 - the Alphaman field - may be longer than 9 characters and
                'there is no way to tell how much of the next column we have to strip off or vice-versa - if the action
                'code is not present there are two commas straight away to denote the missing column (these are not present if the action is present)
                'both the tags file and the history file needs to be read and parsed to create a compatible history file
                'retrieve the new tags
                FileOpen(InFile, TEMP_PATH & "tags.txt", OpenMode.Input)

                'open a temporary output file for processing the data through to the tags table
                OutFile = FreeFile()
                ' TagFile is overwritten on each call.
                FileOpen(OutFile, TagFile, OpenMode.Output)

                'parse the tags input file and create a CSV (comma seperated value) file compatible with the tags table
                While Not EOF(InFile)
                    'read each element of data in the line into an array, parse it and put into an output fileas
                    For j = 1 To 6
                        ' Input reads one comma-separated field per call, whatever the line
                        ' breaks, so each record needs exactly six fields to stay aligned. The
                        ' sixth is read but not written. Field 1 then keeps up to 20 characters
                        ' from position 9, so "12345678" followed by a 15-digit tag leaves the 15
                        ' digits, and a value of 8 characters or fewer becomes empty.
                        If Not EOF(InFile) Then
                            'parse comma seperated elements into an array
                            Input(InFile, tmpInputBuffer(j))
                        End If
                    Next j

                    'strip the first 8 characters
                    tmpInputBuffer(1) = Mid(tmpInputBuffer(1), 9, 20)
                    'write the output file as a CSV file  - 7 fields, all with default values unless stated
                    PrintLine(OutFile,
                              tmpInputBuffer(1) & "," & 'EID
                              ConvertEIDToUKNumber(tmpInputBuffer(1), ReaderFlag) & "," & 'EID SCRAPIE
                              tmpInputBuffer(2) & "," & 'BREED
                              "," & 'SPECIES
                              tmpInputBuffer(3) & "," & 'SEX
                              tmpInputBuffer(4) & "," & 'COLOUR
                              tmpInputBuffer(5)) 'LAST DIP DATE

                End While

                FileClose(InFile)
                FileClose(OutFile)

                'retrieve the new history
                FileOpen(OutFile, HistoryFile, OpenMode.Output)

                ' HistoryFile is always created, and without tags log.txt it stays empty. The
                ' OutFile number was freed by FileClose above and is reused here.
                If My.Computer.FileSystem.FileExists(TEMP_PATH & "tags log.txt") Then

                    FileOpen(InFile, TEMP_PATH & "tags log.txt", OpenMode.Input)

                    'read the history, converting it into a format useable by the History table
                    While Not EOF(InFile)
                        'read each element of data in the line into an array, parse it and put into an output file
                        For j = 1 To 5
                            ' Each record has five fields. Field 2 is the tag, trimmed like field
                            ' 1 above, field 3 is the event name, and field 4 is written only for
                            ' Weighing.
                            If Not EOF(InFile) Then
                                'parse comma seperated elements into an array
                                Input(InFile, tmpInputBuffer(j))
                            End If
                        Next j

                        'strip the first 8 characters
                        tmpInputBuffer(2) = Mid(tmpInputBuffer(2), 9, 20)
                        'create the file to be imported as the history
                        Select Case tmpInputBuffer(3)
                            ' Event names not listed here are dropped. Each action gets a letter
                            ' prefix, so Health gives "A,<field 1>,<tag>,D-Health,,,". Weighing
                            ' gives a W row carrying field 4.
                            Case "Culling" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",B-" & tmpInputBuffer(3) & ",,,")
                            Case "Health" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",D-" & tmpInputBuffer(3) & ",,,")
                            Case "Movement" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",E-" & tmpInputBuffer(3) & ",,,")
                            Case "Sale" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",G-" & tmpInputBuffer(3) & ",,,")
                            Case "Scanning" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",H-" & tmpInputBuffer(3) & ",,,")
                            Case "Service" : PrintLine(OutFile, "A," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & ",I-" & tmpInputBuffer(3) & ",,,")
                            Case "Weighing" : PrintLine(OutFile, "W," & tmpInputBuffer(1) & "," & tmpInputBuffer(2) & "," & tmpInputBuffer(4) & ",,,")
                        End Select
                    End While

                    FileClose(InFile)
                End If

                FileClose(OutFile)

                'retrurn success
                Return 0

            Catch ex As System.Exception
                FileClose(InFile)
                If OutFile <> 0 Then FileClose(OutFile)
                Return 4
            End Try
        End If
        Return 3
    End Function
    ''' <summary>
    ''' HHR Manager's raw output goes to TagFile with no parsing. The return codes are the same as
    ''' for the other calls.
    ''' </summary>
    Public Function Upload_HHRHistory(ByVal TagFile As String) As Short
        'this function retrieves ALL tags and historyfrom the Reader.
        Dim HHRSilentProcess As System.Diagnostics.Process

        If My.Computer.FileSystem.FileExists(HHRManager) Then

            Try
                'retrieve all the tags and history from the Reader and format to Cattlemaster output file
                HHRSilentProcess = New System.Diagnostics.Process
                HHRSilentProcess.StartInfo.Arguments = "-g " & TagFile & " /nw"
                HHRSilentProcess.StartInfo.FileName = HHRManager
                HHRSilentProcess.Start()
                While Not HHRSilentProcess.HasExited
                End While

                'exit the HHR Manager program as it has no command line cotrol over this
                HHRSilentProcess.Close()

                'retrurn success
                Return 0

            Catch ex As System.Exception
                Return 4
            End Try

        End If
        Return 3
    End Function

End Module
