' Helpers for two kinds of tag reader: one driven through the shared classApr object cp, the other
' through the native AWR.DLL functions declared here with a handle opened per call. Each clear or
' upload function opens the serial port, runs its requests, and closes the port again before
' returning, so calls do not depend on each other's order. The upload functions turn reader
' records into two comma-separated files, a tag file and a history file, and return a numeric
' code. GetAPRErrorMessage and GetAWRErrorMessage turn those codes into user-facing text.
Option Strict Off
Option Explicit On

Imports BrisaTra.basAgrident

Module basAgrident
    ''' <summary>
    ''' Single classApr instance shared by every APR function; each one sets its port and baud rate
    ''' and opens and closes it, so nothing relies on the port state left by an earlier call.
    ''' </summary>
    Private WithEvents cp As New classApr

    ' AWR.DLL Declarations
    ' External Functions
    ' Call Wrappers

    Declare Function AWR_InitDevice Lib "AWR.DLL" (ByRef Handle As Integer, ByVal Port As String, ByVal PortLength As _
        Integer, ByVal Address As Byte) As Integer
    ''' <summary>
    ''' The AWR wrappers return 0 on success; nonzero codes are the ones GetAWRErrorMessage
    ''' translates, for example 1002 for no response.
    ''' </summary>
    Declare Function AWR_CloseDevice Lib "AWR.DLL" (ByVal Handle As Integer) As Integer
    Declare Function AWR_GetVersion Lib "AWR.DLL" (ByVal Handle As Integer, ByVal Version As String, ByVal Size As _
        Integer) As Integer
    Declare Function AWR_ConnectRQ Lib "AWR.DLL" (ByVal Handle As Integer) As Integer
    Declare Function AWR_GetAmplitude Lib "AWR.DLL" (ByVal Handle As Integer,
                                                     ByRef Amplitude As AWR_GeneralType) As Integer
    Declare Function AWR_GetRSSI Lib "AWR.DLL" (ByVal Handle As Integer,
                                                      ByRef RSSI As AWR_GeneralType) As Integer
    Declare Function AWR_GetSerialnumber Lib "AWR.DLL" (ByVal Handle As Integer,
                                                      ByRef SerialNumber As AWR_GeneralType) As Integer
    Declare Function AWR_Reset Lib "AWR.DLL" (ByVal Handle As Integer) As Integer
    Declare Function AWR_GetConfiguration Lib "AWR.DLL" (ByVal Handle As Integer, ByVal RegisterAddress As _
        Byte, ByRef Configuration As AWR_GeneralType) As Integer
    Declare Function AWR_SetConfiguration Lib "AWR.DLL" (ByVal Handle As Integer, ByVal RegisterAddress As _
        Byte, ByVal Value As Byte) As Integer
    Declare Function AWR_SaveConfiguration Lib "AWR.DLL" (ByVal Handle As Integer) As Integer
    Declare Function AWR_GetAdditionalConfiguration Lib "AWR.DLL" (ByVal Handle As Integer, ByRef _
        AdditionalConfiguration As _
        AWR_AdditionalConfigurationType) As Integer
    Declare Function AWR_setSwitchOffTime Lib "AWR.DLL" (ByVal Handle As Integer, ByVal Interval As _
        Integer) As Integer
    Declare Function AWR_setUsedIO Lib "AWR.DLL" (ByVal Handle As Integer, ByVal Beeper As Boolean, ByVal _
        LED As Boolean) As Integer
    Declare Function AWR_setRFPower Lib "AWR.DLL" (ByVal Handle As Integer, ByVal PowerMode As Boolean) As _
        Integer
    Declare Function AWR_setPermanentReadParameter Lib "AWR.DLL" (ByVal Handle As Integer, ByVal BreakTime _
        As Integer, ByVal BurstNumber As Integer, ByVal Reads As Integer, ByVal PermanentMode As Boolean) _
        As Integer
    Declare Function AWR_getRTC Lib "AWR.DLL" (ByVal Handle As Integer, ByRef RealTime As _
        AWR_RealTimeType) As Integer
    Declare Function AWR_setRTC Lib "AWR.DLL" (ByVal Handle As Integer, ByRef RealTime As _
        AWR_RealTimeType) As Integer
    Declare Function AWR_clearAllDatasets Lib "AWR.DLL" (ByVal Handle As Integer) As Integer
    Declare Function AWR_getAmountOfDatasets Lib "AWR.DLL" (ByVal Handle As Integer, ByRef _
        AmountOfDataSets As AWR_AmountOfDataSetsType) As Integer
    Declare Function AWR_readDataset Lib "AWR.DLL" (ByVal Handle As Integer, ByVal SetNumber As Integer, _
                                                    ByRef DataSet As AWR_DataSetType) As Integer
    Declare Function AWR_getHDXSample Lib "AWR.DLL" (ByVal Handle As Integer, ByRef HDX As AWR_GeneralType) As _
        Integer

    ' Types
    Structure AWR_GeneralType
        ''' <summary>
        ''' The structures below are laid out sequentially in field order for marshalling, so
        ''' reordering or retyping fields changes what the native calls read and write.
        ''' </summary>
        Dim Size As Integer
        ''' <summary>
        ''' Marshalled as a fixed inline block of 513 bytes, so the native layout is an Integer
        ''' followed by exactly 513 bytes.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=513)>
        Dim Data() As Byte
    End Structure

    ''' <summary>
    ''' Boolean fields here marshal as 4-byte values by default, so each sits in an Integer-sized
    ''' slot between the Integer fields.
    ''' </summary>
    Structure AWR_AdditionalConfigurationType
        Dim BreakTime As Integer
        Dim PermanentMode As Boolean
        Dim BurstNumber As Integer
        Dim Beeper As Boolean
        Dim Reads As Integer
        Dim LED As Boolean
        Dim SwitchTime As Integer
        Dim HighPower As Boolean
    End Structure

    ''' <summary>
    ''' Filled by AWR_getRTC and read by AWR_setRTC, both passing it by reference.
    ''' </summary>
    Structure AWR_RealTimeType
        Dim Second As Integer
        Dim Minute As Integer
        Dim Hour As Integer
        Dim DayOfWeek As Integer
        Dim Day As Integer
        Dim Month As Integer
        Dim Year As Integer
    End Structure

    ' define the structure used to return the amount of data sets stored in the device, returned by the function
    ' AWR_getAmountOfDatasets
    Structure AWR_AmountOfDataSetsType
        Dim Amount As Integer
    End Structure

    ' define the structure used to return a dataset from the device, returned by the function AWR_readDataset
    Structure AWR_DataSetType
        ''' <summary>
        ''' UploadAWRNewTagsHistory reads only CountryCode, ID, Month and Day from this structure;
        ''' it has no year field, so that function supplies the current year itself.
        ''' </summary>
        Dim Tag As Boolean
        Dim Number As Integer
        Dim Amount As Integer
        Dim Type As Integer
        Dim ID As ULong
        Dim Second As Integer
        Dim Minute As Integer
        Dim Hour As Integer
        Dim Day As Integer
        Dim Month As Integer
        Dim CountryCode As Integer
        Dim CodeSpecies As Integer
        Dim Retagging As Integer
        Dim Animal As Boolean
    End Structure


    ''' <summary>
    ''' Closes the port first if it is open, so port and 9600 baud are set while closed before
    ''' reopening. Returns the code from aprDataDeleteList and closes the port afterwards.
    ''' </summary>
    Function ClearAPRHistory() As Integer

        If cp.Portopen Then
            cp.Portopen = False
        End If
        cp.Comport = PortNumber
        cp.BaudRate = 9600
        cp.Portopen = True
        ClearAPRHistory = cp.aprDataDeleteList()
        cp.Portopen = False

    End Function

    ''' <summary>
    ''' Deletes assignments first and deletes action codes only if that returned 0, so the result is
    ''' the first nonzero code or 0 when both succeed.
    ''' </summary>
    Function ClearAPRTagsActions() As Integer

        If cp.Portopen Then
            cp.Portopen = False
        End If
        cp.Comport = PortNumber
        cp.BaudRate = 9600
        cp.Portopen = True
        ClearAPRTagsActions = cp.aprAssignmentsDeleteList()
        If ClearAPRTagsActions = 0 Then
            ClearAPRTagsActions = cp.aprActioncodesDeleteList()
        End If
        cp.Portopen = False

    End Function
    ''' <summary>
    ''' Builds a port string such as "COM3:9600" for PortNumber 3 and device address 1 (hex "01").
    ''' It clears all datasets only if initialisation returned 0.
    ''' </summary>
    Function ClearAWRHistory() As Integer

        Dim Handle As Integer
        Dim PortName As String

        PortName = "COM" & ToStr(PortNumber) & ":9600"
        ClearAWRHistory = AWR_InitDevice(Handle, PortName, Len(PortName), Convert.ToByte("01", 16))
        If ClearAWRHistory = 0 Then

            ClearAWRHistory = AWR_clearAllDatasets(Handle)

        End If

        ' Runs whether or not AWR_InitDevice succeeded, so the handle is released on both paths.
        AWR_CloseDevice(Handle)

    End Function

    ''' <summary>
    ''' Codes 1 and 3 are the failure results of UploadAPRHistory. Unknown codes go through Str,
    ''' which adds a leading space for positive values, giving for example "Error: 42 occurred…".
    ''' </summary>
    Function GetAPRErrorMessage(ErrorCode As Short) As String
        GetAPRErrorMessage = ""
        Select Case ErrorCode
            Case 0
                GetAPRErrorMessage = "Success."
            Case 1
                GetAPRErrorMessage = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
            Case 2
                GetAPRErrorMessage = "There were no Actions found on the Reader to upload."
            Case 3
                GetAPRErrorMessage = "There were no Histories found on the Reader to upload."
            Case Else
                GetAPRErrorMessage = "Error:" & Str(ErrorCode) & " occurred while communicating with the Reader."
        End Select
    End Function
    ''' <summary>
    ''' Codes 1002 and 1007 share one message. UploadAWRNewTagsHistory returns 1002 for any
    ''' initialisation or count failure, so its failures show the no-response text.
    ''' </summary>
    Function GetAWRErrorMessage(ErrorCode As Short) As String

        ' Get the Agrident AWR error message
        GetAWRErrorMessage = ""

        Select Case ErrorCode

            Case 0
                GetAWRErrorMessage = "Success."
            Case 1001
                GetAWRErrorMessage = "There is a problem with the AWR.DLL. Please contact SolreVo for assistance."
            Case 1000
                GetAWRErrorMessage = "There was an error transmitting data to the Reader. Please try again."
            Case 1002
                GetAWRErrorMessage = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
            Case 1003
                GetAWRErrorMessage = "There was an error sending data to the Reader. Please try again."
            Case 1004
                GetAWRErrorMessage = "The Handle is invalid. Please contact SolreVo for assistance."
            Case 1005
                GetAWRErrorMessage = "There was too much data to send to the Reader. Please select less animals."
            Case 1007
                GetAWRErrorMessage = "There was no response from the Reader. Please check that it is switched on and connected to your PC."
            Case 1008
                GetAWRErrorMessage = "The Handle does not exist. Please contact SolreVo for assistance."
            Case 1009
                GetAWRErrorMessage = "The connection to the Reader is not available."
            Case Else
                GetAWRErrorMessage = "Error:" & Str(ErrorCode) & " occurred while communicating with the Reader."
        End Select

    End Function

    ''' <summary>
    ''' Returns 0 on success, 3 when the reader reports no history records, and 1 when a status or
    ''' data request fails. The action-code table read first is used to turn history action numbers
    ''' into codes.
    ''' </summary>
    Function UploadAPRHistory(TagFile As String, HistoryFile As String) As Integer

        Dim Fileno As Short = FreeFile()
        Dim FilenoH As Short
        Dim FilenoA As Short
        Dim ArrayList(5) As String
        Dim Loop1 As Short
        Dim TagNo As String
        Dim Status As Byte
        Dim AmountOfAssignments As Integer
        Dim AmountOfData As Integer
        Dim ErrorType As Integer
        Dim StackCode(255) As String
        Dim TypeP As String
        Dim StackCodeVal As Short

        'Get the Sheep TagNos
        If cp.Portopen Then
            cp.Portopen = False
        End If
        cp.Comport = PortNumber
        cp.BaudRate = 9600
        cp.Portopen = True
        ' If this count request fails or returns zero, StackCode stays empty and the function goes
        ' on to the history request with the port still open.
        ErrorType = cp.aprActioncodesCountRequest(AmountOfData)
        If ErrorType = 0 Then
            If AmountOfData > 0 Then
                cp.FilePath = TEMP_PATH
                cp.FileName = "Actions.txt"

                ErrorType = cp.aprActioncodesRequest()
                If ErrorType = 0 Then
                    ' The reader's action-code request writes its data to TEMP_PATH\Actions.txt
                    ' (set through FilePath and FileName above), and this reads it back.
                    FileOpen(Fileno, TEMP_PATH & "Actions.txt", OpenMode.Input)
                    Do While Not EOF(Fileno)
                        ' changed according to new protocol
                        For Loop1 = 1 To 2
                            If Not EOF(Fileno) Then
                                Input(Fileno, ArrayList(Loop1))

                            End If
                        Next Loop1

                        ' Each record is two fields; only the second is kept, stored at the next
                        ' index, so the nth record read fills StackCode(n-1).
                        StackCode(StackCodeVal) = ArrayList(2)
                        StackCodeVal = StackCodeVal + 1
                    Loop

                    FileClose(Fileno)
                End If
            End If
        End If
        ' Added, if there will be any action code assigned to default value
        'pri default vrednostni kodi so stackcodi.
        If StackCode(0) = "" Then
            ' History records whose action number maps to an empty slot 0 still get a code this
            ' way.
            StackCode(0) = "Z-"
        End If

        'Get Data / History
        ErrorType = cp.aprStatusRequest(Status, AmountOfAssignments, AmountOfData)
        ' Reuses the same open port as the action-code request; it is closed right after the data
        ' request or on each failure branch.
        If ErrorType = 0 Then
            If AmountOfData > 0 Then
                cp.FilePath = TEMP_PATH
                cp.FileName = "History.txt"
                ErrorType = cp.aprDataRequest()
                ' The port is closed before the history file is parsed, because everything from
                ' here on works on the local file.
                cp.Portopen = False
                If ErrorType = 0 Then
                    FileOpen(Fileno, TEMP_PATH & "History.txt", OpenMode.Input)

                    ' open a file to write EID TagNo and other tag information.
                    ' after writting EID information, sort the file and create the import file includes _
                    ' the entry time and sheep tag no.
                    FilenoH = FreeFile()
                    FileOpen(FilenoH, TagFile, OpenMode.Output)

                    ' open a file to write action table information
                    FilenoA = FreeFile()
                    FileOpen(FilenoA, HistoryFile, OpenMode.Output)

                    ' Each history record is five fields: field 1 carries the date characters,
                    ' field 2 the type and value, field 4 the tag number and field 5 an
                    ' alternative weight.
                    Do While Not EOF(Fileno)
                        ' changed according to new protocol
                        For Loop1 = 1 To 5
                            If Not EOF(Fileno) Then
                                Input(Fileno, ArrayList(Loop1))
                            End If
                        Next

                        ' this has been put in due to the fact that even though 1 byte is requested, the tag returns 2 bytes.
                        ' The second byte has to do with the detection of a sheep tag.  FFFF - no tag
                        ' A sheep tag, 2 bytes returned.
                        TagNo = Replace(ArrayList(4), "/", "0")

                        ' A cow tag, 1 byte is returned
                        If Len(TagNo) < 15 Then
                            ' Pads short tag numbers to 15 characters after the first three. For
                            ' example, "82612345" becomes "826" & "0000000" & "12345" =
                            ' "826000000012345", and Mid(TagNo, 11, 5) below then gives "12345".
                            TagNo = Left(TagNo, 3) & StrDup(15 - Len(TagNo), "0") & Mid(TagNo, 4, Len(TagNo))
                        End If

                        ' Write only the Tag Data into the file for the time being
                        ' if there are any things then write the inidvidual histories into the corresponding files
                        ' the other stuff like EntryDate, Sex etc are worked out in the program.

                        ' write into the tag file

                        PrintLine(FilenoH, TagNo & "," & ConvertEIDToUKNumber(TagNo, ReaderFlag) & "," & Mid(TagNo, 11, 5) & ",,,,")

                        ' Characters 4–6 of field 2 select the record kind: "000" is a weighing or
                        ' status record; any other value is an index into StackCode.
                        TypeP = Mid(ArrayList(2), 4, 3)
                        Select Case TypeP


                            Case "000"
                                ' Selvejni rek[pci so sedaj tipi P000, in pridejo v datoteko Actions.


                                ' if this is a single weighing
                                ' write a W, date, sheep tag no, weight to the file.
                                ' Write a record
                                ' the weight is 5 digits. xxxxxkg

                                If Val(Mid(ArrayList(2), 8, 6)) <> 0 Then
                                    ' Dates are built from the two-character pieces at positions
                                    ' 22, 25 and 28 of field 1, joined with slashes. Weight lines
                                    ' carry the numeric value of characters 8–13 of field 2.
                                    PrintLine(FilenoA, "W," & Mid(ArrayList(1), 22, 2) & "/" & Mid(ArrayList(1), 25, 2) & "/" & Mid(ArrayList(1), 28, 2) & "," & TagNo & "," & Val(Mid(ArrayList(2), 8, 6)) & ",,,")

                                ElseIf InStr(Mid(ArrayList(5), 7, 8), ".") Then ' Weight;
                                    ' Write a record
                                    ' the weight is 5 digits. xxxxxkg
                                    PrintLine(FilenoA, "W," & Mid(ArrayList(1), 22, 2) & "/" & Mid(ArrayList(1), 25, 2) & "/" & Mid(ArrayList(1), 28, 2) & "," & TagNo & "," & Val(Mid(ArrayList(5), 7, 8)) & ",,,")

                                Else ' Status
                                    ' Falls back to a status record with the fixed code "Z-" when
                                    ' neither weight source holds a value.
                                    PrintLine(FilenoA, "A," & Mid(ArrayList(1), 22, 2) & "/" & Mid(ArrayList(1), 25, 2) & "/" & Mid(ArrayList(1), 28, 2) & "," & TagNo & "," & "Z-" & ",," & Val(Mid(ArrayList(2), 8, 6)) & ",")

                                End If

                            Case Else
                                ' The type characters index the action table. For example, "012"
                                ' gives StackCode(12), the second field of the 13th action record
                                ' read earlier.
                                PrintLine(FilenoA, "A," & Mid(ArrayList(1), 22, 2) & "/" & Mid(ArrayList(1), 25, 2) & "/" & Mid(ArrayList(1), 28, 2) & "," & TagNo & "," & StackCode((Val(Mid(ArrayList(2), 4, 3)))) & ",," & Val(Mid(ArrayList(2), 8, 6)) & ",")

                        End Select
                    Loop

                    FileClose(Fileno)
                    FileClose(FilenoH)
                    FileClose(FilenoA)
                    ' Reached only after all three files are closed; the failure branches return
                    ' without opening the output files.
                    Return 0
                Else

                    Return 1
                End If
            Else
                cp.Portopen = False
                ' Status request succeeded but reported zero history records, which maps to the
                ' "no Histories" message.
                Return 3
            End If
        Else
            cp.Portopen = False
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Writes one tag line and one "A" history line per dataset. It returns 0 even if some datasets
    ''' could not be read (each such failure shows a message box), and 1002 if initialisation or the
    ''' dataset count fails.
    ''' </summary>
    Function UploadAWRNewTagsHistory(TagFile As String, HistoryFile As String) As Integer
        Dim Fileno As Short
        Dim FilenoH As Short
        Dim Loop1 As Short
        Dim DataS As AWR_DataSetType
        Dim DataCount As AWR_AmountOfDataSetsType
        Dim TagNo As String
        Dim Handle As Integer
        Dim PortName As String
        Dim ErrorType As Integer

        Fileno = FreeFile()
        DataS = Nothing
        DataCount = Nothing
        PortName = "COM" & ToStr(PortNumber) & ":9600"
        ErrorType = AWR_InitDevice(Handle, PortName, Len(PortName), Convert.ToByte("01", 16))
        If ErrorType = 0 Then
            ErrorType = AWR_getAmountOfDatasets(Handle, DataCount)
            If ErrorType = 0 Then
                FileOpen(Fileno, TagFile, OpenMode.Output)

                FilenoH = FreeFile()
                FileOpen(FilenoH, HistoryFile, OpenMode.Output)

                ' Datasets are numbered from 1 on the device, hence Loop1 + 1 in the read call
                ' below.
                For Loop1 = 0 To DataCount.Amount - 1

                    ' get the data set

                    ErrorType = AWR_readDataset(Handle, Loop1 + 1, DataS)
                    If ErrorType = 0 Then
                        ' The three-digit country code, a "0", then the ID in decimal. For
                        ' example, CountryCode 826 and ID 12345 give "826012345", which the
                        ' padding below turns into "826000000012345".
                        TagNo = Format(DataS.CountryCode, "000") & "0" & Convert.ToString(DataS.ID)

                        If Len(TagNo) < 15 Then
                            TagNo = Left(TagNo, 3) & StrDup(15 - Len(TagNo), "0") & Mid(TagNo, 4, Len(TagNo))
                        End If

                        PrintLine(Fileno, TagNo & "," & ConvertEIDToUKNumber(TagNo, ReaderFlag) & "," & Mid(TagNo, 11, 5) & ",,,,")

                        ' The date uses the current year with the dataset's month and day,
                        ' formatted day first. For example, Month 3 and Day 7 give "07/03/"
                        ' followed by the current year.
                        PrintLine(FilenoH, "A," & Format(DateSerial(Year(Today), DataS.Month, DataS.Day), "dd/MM/yyyy") & "," & TagNo & "," & "Z-" & ",,,")

                    Else
                        MessageBox.Show("Unable to obtain Tag " & Loop1 + 1 & " from the Reader.", "Upload from Reader", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Next Loop1

                FileClose(Fileno)
                FileClose(FilenoH)

                UploadAWRNewTagsHistory = 0
            Else
                UploadAWRNewTagsHistory = 1002
            End If
        Else
            UploadAWRNewTagsHistory = 1002
        End If

        ' Called on every path, including when AWR_InitDevice returned an error.
        AWR_CloseDevice(Handle)
    End Function

End Module
