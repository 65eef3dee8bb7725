''' <summary>
''' Wraps the native DE_DLL.dll library behind a class whose methods each send one numbered command
''' through the overloaded DE_DLL_Cmd on the port held in m_Comport. The parameter structure passed
''' decides which overload is used. Most operations follow the same path: fill a structure from
''' FileName, FilePath and DataSaveFormat, issue the command, and if the library answers 0, call
''' waitForTaskCompletion. That method polls the task status, pulls pending messages into the
''' msgSent and msgReceived events, and returns 0, a cancel code or a timeout code. Raw exchanges go
''' through msgSend, which stores the reply buffer; msgRequest checks it, and the count and status
''' requests decode it with msgRxB and msgRxW. Changing Comport or BaudRate while the port is open
''' cancels, closes and reopens the port through Portopen so the new setting takes effect.
''' </summary>
Public Class classApr


    ''' <summary>
    ''' Each part is a single byte, so it holds only 0 to 255; aprClockRequest passes Y, m and d
    ''' straight to DateSerial.
    ''' </summary>
    Public Structure ST_DATE

        Public d As Byte
        Public m As Byte
        Public Y As Byte
    End Structure

    ''' <summary>
    ''' Parameter block for command 62, filled by aprDataRequest from DataType, FileName and
    ''' FilePath.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_GET_ALL_HH_DATA
        Public Path As String
        Public File As String
        Public DataType As Byte
    End Structure

    ''' <summary>
    ''' Filled in by the library on command 69; aprVersionInfo keeps it in m_GetInternalVersion and
    ''' formats its parts on request.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_GET_INTERN_VERSION
        Public TypeLoader As ST_SOFT_TYPE
        Public TypePrg As ST_SOFT_TYPE
        Public SerNr As ST_SER_NR
    End Structure

    ''' <summary>
    ''' GetLastMessage presets MsgString to 1023 NUL characters and MsgLength to that size, and then
    ''' reads back the length, type and text the library writes.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_GET_MSG
        Public MsgLength As Short
        Public msgType As Short
        Public MsgString As String
    End Structure

    Public Structure ST_DE_DLL_CMD_GET_STATUS
        Public Source As Byte
        Public Dest As Byte
        Public BusType As Byte
        Public Connect As Byte
    End Structure

    ''' <summary>
    ''' TaskStatus reads only the TaskStatus field of this block; the other fields are not read
    ''' anywhere in this class.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_GET_TASK_STATUS
        Public AktTask As Short
        Public CntTask As Byte
        Public Connection As Byte
        Public TaskStatus As Short
    End Structure

    ''' <summary>
    ''' Has the same layout as the link list block, but as a separate type it selects its own
    ''' DE_DLL_Cmd overload; used by the action code request and send.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_HH_AC_LIST
        Public Path As String
        Public File As String
        Public DataType As Byte
    End Structure

    ''' <summary>
    ''' Used by aprAssignmentsRequest and aprAssignmentsSend with commands 64 and 65.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_HH_LINK_LIST
        Public Path As String
        Public File As String
        Public DataType As Byte
    End Structure

    ''' <summary>
    ''' Kept in m_ComSettings and passed whole to the open command; the BaudRate setter limits Baud
    ''' to 9600, 19200, 28800, 38400 or 57600, and New sets Type to 3.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_OPEN_SERIAL_PORT
        Public Baud As Integer
        Public Type As Byte
    End Structure

    ''' <summary>
    ''' Used in both directions: aprParameterSend passes it with command 73 and aprParameterRequest
    ''' with command 74.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_SEND_HH_PARAMETER
        Public Path As String
        Public File As String
    End Structure
    ''' <summary>
    ''' msgSend uses one instance twice: first to carry the outgoing text and its length, then as a
    ''' 256-character buffer that receives the reply and its length.
    ''' </summary>
    Public Structure ST_DE_DLL_CMD_TRANSFER_MSG
        Public MsgString As String
        Public MsgLength As Short
    End Structure

    ''' <summary>
    ''' Filled on command 9 by aprClockRequest, which then builds a Date from it.
    ''' </summary>
    Public Structure ST_DE_DLL_GET_INTERN_TIME

        Public TimeDate As ST_TIME_DATE
    End Structure
    ''' <summary>
    ''' Placeholder passed by reference for commands that take no parameters, so that a matching
    ''' DE_DLL_Cmd overload exists; the class keeps one in m_Dummy.
    ''' </summary>
    Public Structure ST_DUMMY
        Private dummy As Integer

    End Structure
    ''' <summary>
    ''' aprVersionInfo treats these bytes as one number, with element 0 as the lowest byte.
    ''' </summary>
    Public Structure ST_SER_NR
        Dim Nr() As Byte
    End Structure

    ''' <summary>
    ''' swVersionAsString formats this as PrgType.PrgVersion.PrgSubVersion, and swDateTimeAsString
    ''' formats its TimeDate.
    ''' </summary>
    Public Structure ST_SOFT_TYPE
        Public PrgType As Byte
        Public PrgVersion As Byte
        Public PrgSubVersion As Byte
        Public TimeDate As ST_TIME_DATE

    End Structure

    Public Structure ST_TIME

        Public h As Byte
        Public m As Byte
        Public s As Byte
    End Structure

    ''' <summary>
    ''' Time comes before date in this layout.
    ''' </summary>
    Public Structure ST_TIME_DATE

        Public t As ST_TIME
        Public d As ST_DATE
    End Structure

    ''' <summary>
    ''' Values 0 to 7 occupy the low bits, while 16 and 32 are separate bits, so one value of each
    ''' group can be combined with Or, as New does.
    ''' </summary>
    Enum deDataSaveConstants

        'HH -> PC
        TRANSP_TYPE_BIN = 0
        TRANSP_TYPE_ISO = 1
        TRANSP_TYPE_BDE_HEX = 2
        TRANSP_TYPE_HEX_INV = 3
        TRANSP_TYPE_BITECH = 4
        TRANSP_TYPE_DEZ = 5
        TRANSP_TYPE_ISO_ANIMAL = 6
        TRANSP_TYPE_ALL = 7
        'PC -> HH
        DATA_LOAD_TYPE_BIN = 16
        DATA_LOAD_TYPE_TEXT = 32
    End Enum

    ''' <summary>
    ''' Besides codes returned by the library, the class produces its own: -1 from every error
    ''' handler, -2 on cancel and -4 on timeout in waitForTaskCompletion, and -3 from msgRequest
    ''' when a reply does not match.
    ''' </summary>
    Enum deErrorConstants

        deOk = 0
        dePortNotOpen = 1
        deUnknownCommand = 2
        deNoMsg = 3
        deTaskRunning = 6
        deFilenameError = 7
        deFileNotFound = 8
        deOutOfMemory = 9
        deInternalFileError = 10
        deWrongParameter = 11
        deWrongLoaderVersion = 12
        deWrongPersonalUpdateFile = 13
        deCommunicationError = 14
        deNoData = 15
        deTooMuchData = 16
        deUnknownError = -1
        deOperationCancelled = -2
        deProtocolMismatch = -3
        deTimeout = -4

    End Enum
    ''' <summary>
    ''' Bit flags; GetLastMessage tests the MSG_TYPE_IN bit of the returned type, and any message
    ''' without that bit raises msgSent.
    ''' </summary>
    Enum deMsgTypeConstants

        MSG_TYPE_OUT = 1
        MSG_TYPE_IN = 2
        MSG_TYPE_ALL = 255
    End Enum
    ''' <summary>
    ''' Returns the library version packed one part per byte in a 32-bit value, which DllVersion
    ''' splits into four numbers.
    ''' </summary>
    Public Declare Function DEDLLVersion Lib "DE_DLL.dll" Alias "_vDE_DLL_Version@0" () As Integer
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_GET_ALL_HH_DATA) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_GET_INTERN_VERSION) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_GET_MSG) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_GET_STATUS) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_GET_TASK_STATUS) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_HH_AC_LIST) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_HH_LINK_LIST) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_OPEN_SERIAL_PORT) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_SEND_HH_PARAMETER) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_CMD_TRANSFER_MSG) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DE_DLL_GET_INTERN_TIME) As Short
    Public Declare Function DE_DLL_Cmd Lib "DE_DLL.dll" Alias "_vDE_DLLCmd@12" (ByVal bytPort As Byte, ByVal intCmd As Short, ByRef Parameter As ST_DUMMY) As Short


    ''' <summary>
    ''' Raised from GetLastMessage for each polled message whose type lacks the incoming bit.
    ''' </summary>
    Event msgSent(ByVal sMessage As String)
    Event msgReceived(ByVal sMessage As String)
    ''' <summary>
    ''' Raised by TaskStatus(True) only when the polled value differs from the previous poll.
    ''' </summary>
    Event TaskStatusChanged(ByVal newTaskStatus As Short)
    ''' <summary>
    ''' Raised once at the end of waitForTaskCompletion when the task reaches status 0, with that
    ''' status.
    ''' </summary>
    Event Ready(ByVal currentTaskStatus As Short)

    ''' <summary>
    ''' Command codes passed to DE_DLL_Cmd as intCmd; each public method uses a fixed one.
    ''' </summary>
    Private Const cDE_DLL_STOP_TASK = 1
    Private Const cDE_DLL_GET_STATUS = 2
    Private Const cDE_DLL_OPEN_SERIAL_PORT = 3
    Private Const cDE_DLL_CLOSE_SERIAL_PORT = 4
    Private Const cDE_DLL_GET_TASK_STATUS = 5
    Private Const cDE_DLL_SEND_TIME = 6
    Private Const cDE_DLL_REQ_TIME = 7
    Private Const cDE_DLL_REQ_INTERN_TIME = 9
    Private Const cDE_DLL_GET_HH_VERSION = 60
    Private Const cDE_DLL_DEL_ALL_HH_DATA = 61
    Private Const cDE_DLL_GET_ALL_HH_DATA = 62
    Private Const cDE_DLL_DEL_HH_LINK_LIST = 63
    Private Const cDE_DLL_GET_HH_LINK_LIST = 64
    Private Const cDE_DLL_SEND_HH_LINK_LIST = 65
    Private Const cDE_DLL_DEL_HH_AC_LIST = 66
    Private Const cDE_DLL_GET_HH_AC_LIST = 67
    Private Const cDE_DLL_SEND_HH_AC_LIST = 68
    Private Const cDE_DLL_GET_INTERN_VERSION = 69
    Private Const cDE_DLL_SEND_HH_PARAMETER = 73
    Private Const cDE_DLL_GET_HH_PARAMETER = 74
    Private Const cDE_DLL_CMD_TRANSFER_MSG = 82
    Private Const cDE_DLL_GET_NEXT_MSG_CPY = 83
    Private Const cDE_DLL_CMD_GET_TRANSFER_MSG_RESULT = 84

    ''' <summary>
    ''' Set by Cancel, cleared when waitForTaskCompletion starts, and checked on each pass of its
    ''' loop.
    ''' </summary>
    Private m_bCancel As Boolean
    Private m_ComSettings As ST_DE_DLL_CMD_OPEN_SERIAL_PORT
    Private m_Comport As Byte
    Private m_Dummy As ST_DUMMY
    Private m_PortOpen As Boolean
    Private m_GetInternalVersion As ST_DE_DLL_CMD_GET_INTERN_VERSION
    ''' <summary>
    ''' Starts at -1 in New, so the first poll that returns any other status counts as a change.
    ''' </summary>
    Private m_iLastTaskStatus As Short
    ''' <summary>
    ''' Result of the latest TaskStatus comparison; waitForTaskCompletion reads it to restart its
    ''' timeout window.
    ''' </summary>
    Private m_bTaskStatusChanged As Boolean
    ''' <summary>
    ''' Timeout in seconds for waitForTaskCompletion; it is 0 after New, and 0 turns the timeout
    ''' off.
    ''' </summary>
    Private m_lTimeout As Integer
    ''' <summary>
    ''' Reply length reported by the last transfer result in msgSend; msgRequest checks it against
    ''' the expected length.
    ''' </summary>
    Private m_iLastMsgRxLen As Short
    Private m_sLastMsg As String
    Private m_sLastMsgRx As String
    Private m_byLastMsgB() As Byte
    ''' <summary>
    ''' Shared by msgSend and GetLastMessage, so it holds whichever wrote last; msgRxB and msgRxW
    ''' index into it by byte position.
    ''' </summary>
    Private m_byLastMsgRxB() As Byte
    Private m_sFilePath As String
    Private m_sFileName As String
    Private m_byDataType As deDataSaveConstants

    ''' <summary>
    ''' Asks for a record count with a raw message. On success numRecords is the 16-bit
    ''' little-endian value at bytes 6 and 7 of the reply; on failure numRecords is left unchanged
    ''' and the status is returned.
    ''' </summary>
    Public Function aprActioncodesCountRequest(ByRef numRecords As Integer) As Short
        Dim sMsgBytes As String
        Dim sMsg As String
        Dim iStatus As Short

        sMsgBytes = ChrW(20) & ChrW(25) & Chr(57)
        ' msgRequest compares these three characters with reply bytes 3, 4 and 5; the 5 is the
        ' required reply length after the 6 bytes msgRequest subtracts, so the full reply must be
        ' 11 bytes.
        sMsg = ChrW(21) & ChrW(25) & Chr(56)
        iStatus = msgRequest(sMsgBytes, sMsg, 5)

        If iStatus <> 0 Then
            ' do nothing just return the status code
        Else
            ' Example: reply bytes 6 = &H34 and 7 = &H12 give &H1234, which is 4660 records.
            numRecords = msgRxW(6)
        End If
        aprActioncodesCountRequest = iStatus


    End Function
    ''' <summary>
    ''' Issues the delete command with no parameters and waits for the task. The error handler
    ''' catches failures of the call itself, for example a missing library, shows them and returns
    ''' -1.
    ''' </summary>
    Public Function aprActioncodesDeleteList() As Short
        Dim iStatus As Short

        On Error GoTo ErrorHandler
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_DEL_HH_AC_LIST, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprActioncodesDeleteList = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Delete Action Codes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprActioncodesDeleteList = -1

    End Function
    ''' <summary>
    ''' FileName, FilePath and DataSaveFormat must be set before calling, since they are copied into
    ''' the command block here.
    ''' </summary>
    Public Function aprActioncodesRequest() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_HH_AC_LIST

        On Error GoTo ErrorHandler

        ' DataType is a Byte, so a DataSaveFormat value above 255 fails on this line and reaches
        ' the error handler.
        Data.DataType = m_byDataType
        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_HH_AC_LIST, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprActioncodesRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Action Codes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprActioncodesRequest = -1

    End Function
    ''' <summary>
    ''' Same block as aprActioncodesRequest, but with the send command; the library reads the file
    ''' named by FilePath and FileName.
    ''' </summary>
    Public Function aprActioncodesSend() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_HH_AC_LIST

        On Error GoTo ErrorHandler

        Data.DataType = m_byDataType
        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_SEND_HH_AC_LIST, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprActioncodesSend = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Action Codes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprActioncodesSend = -1

    End Function
    ''' <summary>
    ''' Same exchange as aprActioncodesCountRequest with different message bytes: the reply must
    ''' echo 21, 25, 60 at bytes 3 to 5 and carry 5 payload bytes, and the count comes from bytes 6
    ''' and 7.
    ''' </summary>
    Public Function aprAssignmentsCountRequest(ByRef numRecords As Integer) As Short
        Dim sMsgBytes As String
        Dim sMsg As String
        Dim iStatus As Short

        sMsgBytes = ChrW(20) & ChrW(25) & Chr(61)
        sMsg = ChrW(21) & ChrW(25) & Chr(60)
        iStatus = msgRequest(sMsgBytes, sMsg, 5)

        If iStatus <> 0 Then
            ' do nothing just return the status code
        Else
            numRecords = msgRxW(6)
        End If
        aprAssignmentsCountRequest = iStatus

    End Function
    ''' <summary>
    ''' Deletes the link list with no parameters, then waits for the task.
    ''' </summary>
    Public Function aprAssignmentsDeleteList() As Short
        Dim iStatus As Short

        On Error GoTo ErrorHandler
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_DEL_HH_LINK_LIST, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprAssignmentsDeleteList = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Delete Assignments", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprAssignmentsDeleteList = -1

    End Function
    ''' <summary>
    ''' Fetches the link list into the file given by FilePath and FileName in the DataSaveFormat
    ''' format.
    ''' </summary>
    Public Function aprAssignmentsRequest() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_HH_LINK_LIST

        On Error GoTo ErrorHandler

        Data.DataType = m_byDataType
        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_HH_LINK_LIST, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprAssignmentsRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Assignments", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprAssignmentsRequest = -1

    End Function
    Public Function aprAssignmentsSend() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_HH_LINK_LIST

        On Error GoTo ErrorHandler

        Data.DataType = m_byDataType
        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_SEND_HH_LINK_LIST, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprAssignmentsSend = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Assignments", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprAssignmentsSend = -1

    End Function
    ''' <summary>
    ''' Works in two steps: command 7 runs as a task and is waited on, then command 9 copies the
    ''' result into Data without waiting. d is assigned only if both steps return 0.
    ''' </summary>
    Public Function aprClockRequest(ByRef d As Date) As Short

        Dim iStatus As Short
        Dim Data As ST_DE_DLL_GET_INTERN_TIME

        On Error GoTo ErrorHandler

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_REQ_TIME, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        If iStatus <> 0 Then
            aprClockRequest = iStatus
            Exit Function
        End If

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_REQ_INTERN_TIME, Data)

        If iStatus = 0 Then
            d = DateSerial(Data.TimeDate.d.Y, Data.TimeDate.d.m, Data.TimeDate.d.d)
            ' Date and time are joined as text in the current culture's format and parsed back by
            ' CDate to form one Date value.
            d = CDate(CStr(d) & " " & CStr(TimeSerial(Data.TimeDate.t.h, Data.TimeDate.t.m, Data.TimeDate.t.s)))
        End If

        aprClockRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Date Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprClockRequest = -1
    End Function
    ''' <summary>
    ''' Sends command 6 with no parameters; which time is sent is decided inside the library, not by
    ''' this class.
    ''' </summary>
    Public Function aprClockSend() As Short

        Dim iStatus As Short
        On Error GoTo ErrorHandler

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_SEND_TIME, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprClockSend = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Date Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprClockSend = -1
    End Function
    ''' <summary>
    ''' Issues the delete-all-data command and waits for it to finish.
    ''' </summary>
    Public Function aprDataDeleteList() As Short
        Dim iStatus As Short

        On Error GoTo ErrorHandler
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_DEL_ALL_HH_DATA, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprDataDeleteList = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Delete List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprDataDeleteList = -1

    End Function
    ''' <summary>
    ''' Fetches all data into the file given by FilePath and FileName, in the format given by
    ''' DataSaveFormat.
    ''' </summary>
    Public Function aprDataRequest() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_GET_ALL_HH_DATA

        On Error GoTo ErrorHandler

        Data.DataType = m_byDataType
        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_ALL_HH_DATA, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprDataRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Data Request", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprDataRequest = -1

    End Function
    ''' <summary>
    ''' Fetches the parameters into the file given by FilePath and FileName; no data type is passed
    ''' for parameters.
    ''' </summary>
    Public Function aprParameterRequest() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_SEND_HH_PARAMETER

        On Error GoTo ErrorHandler

        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_HH_PARAMETER, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprParameterRequest = iStatus
        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "APR Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprParameterRequest = -1

    End Function
    Public Function aprParameterSend() As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_SEND_HH_PARAMETER

        On Error GoTo ErrorHandler

        Data.File = FileName
        Data.Path = FilePath

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_SEND_HH_PARAMETER, Data)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprParameterSend = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error:" & Err.Number & " " & Err.Description, "APR Parameters", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprParameterSend = -1

    End Function
    ''' <summary>
    ''' Sends the single character 1 and requires a reply echoing 21 and 2 at bytes 3 and 4, with 8
    ''' payload bytes (14 in total). The results are the battery byte at 5 and words at 6 to 7 and 8
    ''' to 9. Example: bytes 6 to 9 of E8 03 64 00 give maxRecords 1000 and currentRecords 100.
    ''' </summary>
    Public Function aprStatusRequest(ByRef batteryStatus As Byte, ByRef maxRecords As Integer, ByRef currentRecords As Integer) As Short
        Dim sMsgBytes As String
        Dim sMsg As String
        Dim iStatus As Short

        sMsgBytes = ChrW(1)
        sMsg = ChrW(21) & ChrW(2)
        iStatus = msgRequest(sMsgBytes, sMsg, 8)

        If iStatus <> 0 Then
            ' do nothing just return the status code
        Else
            batteryStatus = msgRxB(5)
            maxRecords = msgRxW(6)
            currentRecords = msgRxW(8)
        End If
        aprStatusRequest = iStatus


    End Function
    ''' <summary>
    ''' Reads the internal version block with command 69, without waiting for a task, and returns
    ''' the part chosen by InfoType: 1 is the serial number in decimal, 2 and 3 are the program
    ''' version and date, and 4 and 5 are the loader version and date. It returns an empty string on
    ''' a failed call or an unknown InfoType.
    ''' </summary>
    Public Function aprVersionInfo(ByVal InfoType As Short) As String
        Dim sReadVersionInfo As String
        Dim i As Short

        On Error GoTo ErrorHandler

        sReadVersionInfo = ""

        Dim iStatus As Short
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_INTERN_VERSION, m_GetInternalVersion)

        If iStatus <> 0 Then
            aprVersionInfo = sReadVersionInfo
            Exit Function
        End If


        With m_GetInternalVersion
            Select Case InfoType
                Case 1
                    For i = LBound(.SerNr.Nr) To UBound(.SerNr.Nr)
                        ' Each byte becomes two hex digits and is put in front, so later elements
                        ' become more significant. Example: Nr = {&H01, &H02} builds "0201", and
                        ' Val gives 513.
                        sReadVersionInfo = Right("0" & Hex(.SerNr.Nr(i)), 2) & sReadVersionInfo
                    Next i
                    aprVersionInfo = CStr(Val("&h" & sReadVersionInfo))

                Case 2
                    aprVersionInfo = swVersionAsString(.TypePrg)
                Case 3
                    aprVersionInfo = swDateTimeAsString(.TypePrg)
                Case 4
                    aprVersionInfo = swVersionAsString(.TypeLoader)
                Case 5
                    aprVersionInfo = swDateTimeAsString(.TypeLoader)
                Case Else
                    aprVersionInfo = sReadVersionInfo
            End Select
        End With

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Version Info", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprVersionInfo = sReadVersionInfo

    End Function
    ''' <summary>
    ''' Issues command 60 with no parameters and waits; the version data it produces is not read
    ''' back here.
    ''' </summary>
    Public Function aprVersionRequest() As Short
        Dim iStatus As Short
        On Error GoTo ErrorHandler

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_HH_VERSION, m_Dummy)

        If iStatus = 0 Then
            iStatus = waitForTaskCompletion()
        End If

        aprVersionRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Version Request", MessageBoxButtons.OK, MessageBoxIcon.Error)
        aprVersionRequest = -1

    End Function
    ''' <summary>
    ''' Setting the rate while the port is open cancels any task, closes the port, stores the value
    ''' and reopens the port, so the new rate is used. Values are rounded down to a supported rate:
    ''' 115200 becomes 57600, 50000 becomes 38400, and anything under 19200 becomes 9600.
    ''' </summary>
    Public Property BaudRate() As Integer
        Get
            BaudRate = m_ComSettings.Baud

        End Get
        Set(ByVal value As Integer)
            Dim savePortOpen As Boolean

            If Portopen Then
                Cancel()
                Portopen = False
                savePortOpen = True
            End If
            Select Case value
                Case Is >= 57600
                    value = 57600
                Case Is >= 38400
                    value = 38400
                Case Is >= 28800
                    value = 28800
                Case Is >= 19200
                    value = 19200
                Case Else
                    value = 9600
            End Select
            m_ComSettings.Baud = value

            If savePortOpen Then
                Portopen = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Raising m_bCancel makes a waitForTaskCompletion still looping (re-entered through DoEvents)
    ''' return deOperationCancelled on its next pass. The stop command's status is returned, and the
    ''' extra poll fires TaskStatusChanged if the stop altered the status.
    ''' </summary>
    Public Function Cancel() As Short
        Dim iStatus As Short

        On Error GoTo ErrorHandler

        m_bCancel = True
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_STOP_TASK, m_Dummy)
        TaskStatus(True)
        Cancel = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Cancel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Cancel = -1

    End Function
    ''' <summary>
    ''' Only sends the close command; m_PortOpen is updated by the Portopen setter, not here.
    ''' </summary>
    Private Function CloseComPort() As Short
        On Error GoTo ErrorHandler

        CloseComPort = DE_DLL_Cmd(m_Comport, cDE_DLL_CLOSE_SERIAL_PORT, m_Dummy)

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Close Port", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        CloseComPort = -1

    End Function
    ''' <summary>
    ''' When the port is open, it is closed on the old number before m_Comport changes and reopened
    ''' on the new one. Values below 1 are stored as 1.
    ''' </summary>
    Public Property Comport() As Byte
        Get
            Comport = m_Comport

        End Get
        Set(ByVal value As Byte)
            Dim savePortOpen As Boolean

            If Portopen Then
                Cancel()
                Portopen = False
                savePortOpen = True
            End If
            If value < 1 Then
                value = 1
            End If
            m_Comport = value

            If savePortOpen Then
                Portopen = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Not checked here; the value is copied into each command block's byte-sized DataType when a
    ''' data or list command runs.
    ''' </summary>
    Public Property DataSaveFormat() As deDataSaveConstants
        Get
            DataSaveFormat = m_byDataType

        End Get
        Set(ByVal value As deDataSaveConstants)

            m_byDataType = value
        End Set
    End Property
    Public Function DllVersion() As String
        Dim sVersion As Integer
        On Error GoTo ErrorHandler

        sVersion = DEDLLVersion()
        DllVersion = CStr((sVersion \ 16777216&) And &HFF&) & "." & _
                     CStr((sVersion \ 65536&) And &HFF&) & "." & _
                     CStr((sVersion \ 256&) And &HFF&) & "." & _
                     CStr(sVersion And &HFF&)
        On Error GoTo 0

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Dll Version", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return "-1"

    End Function
    ''' <summary>
    ''' Turns any deErrorConstants code, including the -1 the error handlers return, into text;
    ''' codes not in the list give an empty string.
    ''' </summary>
    Public Function ErrorDescription(ByVal errNum As Short) As String
        Select Case errNum
            Case deErrorConstants.deOk
                ErrorDescription = "OK"
            Case deErrorConstants.dePortNotOpen
                ErrorDescription = "Port not Open"
            Case deErrorConstants.deUnknownCommand
                ErrorDescription = "Unknown Command"
            Case deErrorConstants.deNoMsg
                ErrorDescription = "No Message"
            Case deErrorConstants.deTaskRunning
                ErrorDescription = "Task Running"
            Case deErrorConstants.deFilenameError
                ErrorDescription = "Error Filename"
            Case deErrorConstants.deFileNotFound
                ErrorDescription = "File not Found"
            Case deErrorConstants.deOutOfMemory
                ErrorDescription = "Out of Memory"
            Case deErrorConstants.deInternalFileError
                ErrorDescription = "Internal file Error"
            Case deErrorConstants.deWrongParameter
                ErrorDescription = "Wrong Parameter"
            Case deErrorConstants.deWrongLoaderVersion
                ErrorDescription = "Wrong Loader Version"
            Case deErrorConstants.deWrongPersonalUpdateFile
                ErrorDescription = "Wrong Personal Update File"
            Case deErrorConstants.deCommunicationError
                ErrorDescription = "Communication Error"
            Case deErrorConstants.deNoData
                ErrorDescription = "No Data"
            Case deErrorConstants.deTooMuchData
                ErrorDescription = "Too much Data"
            Case deErrorConstants.deUnknownError
                ErrorDescription = "Unknown Error"
            Case deErrorConstants.deOperationCancelled
                ErrorDescription = "Operation Cancelled"
            Case deErrorConstants.deProtocolMismatch
                ErrorDescription = "Protocol Mismatch"
            Case deErrorConstants.deTimeout
                ErrorDescription = "Timeout"
            Case Else
                ErrorDescription = ""
        End Select

    End Function
    ''' <summary>
    ''' File name handed to the library by the data, list and parameter commands, together with
    ''' FilePath.
    ''' </summary>
    Public Property FileName() As String
        Get
            FileName = m_sFileName

        End Get
        Set(ByVal Value As String)
            m_sFileName = Value
        End Set
    End Property
    Public Property FilePath() As String
        Get
            FilePath = m_sFilePath

        End Get
        Set(ByVal Value As String)
            m_sFilePath = Value
        End Set
    End Property
    ''' <summary>
    ''' Cancels any running task first, then closes the port only if it is recorded as open.
    ''' </summary>
    Private Sub Finalise()

        Cancel()

        If m_PortOpen Then
            CloseComPort()
        End If

    End Sub
    ''' <summary>
    ''' Fetches one pending message of any type (255), keeps MsgLength characters and pads them with
    ''' NULs to 255, and stores the bytes where msgRxB reads. A nonzero status returns before any
    ''' event is raised. A reported length above 255 makes StrDup fail and ends in the handler with
    ''' -1.
    ''' </summary>
    Private Function GetLastMessage() As Short

        Dim iStatus As Short
        Dim data As ST_DE_DLL_CMD_GET_MSG
        On Error GoTo ErrorHandler

        data.MsgString = StrDup(1023, Chr(0))
        data.MsgLength = Len(data.MsgString)
        data.msgType = 255
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_NEXT_MSG_CPY, data)

        If iStatus <> 0 Then
            GetLastMessage = iStatus
            Exit Function
        End If
        m_sLastMsg = Left(data.MsgString, data.MsgLength) + StrDup(255 - data.MsgLength, Chr(0))

        ' Byte indexes line up with character positions only when each character encodes to one
        ' byte.
        m_byLastMsgRxB = System.Text.Encoding.Default.GetBytes(m_sLastMsg)

        If (data.msgType And deMsgTypeConstants.MSG_TYPE_IN) Then
            RaiseEvent msgReceived(m_sLastMsg)
        Else
            RaiseEvent msgSent(m_sLastMsg)
        End If


        GetLastMessage = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Get Last Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        GetLastMessage = -1

    End Function
    ''' <summary>
    ''' Sends msgToSend and then checks the stored reply. When expectedMsgLength is nonzero, the
    ''' reply must have at least 7 bytes and exactly expectedMsgLength + 6 bytes. Each character of
    ''' expectedMsg must also match reply bytes 3 onward. Any mismatch returns deProtocolMismatch;
    ''' with both optional arguments left out, only the send status counts.
    ''' </summary>
    Public Function msgRequest(ByVal msgToSend As String, Optional ByVal expectedMsg As String = "", Optional ByVal expectedMsgLength As Short = 0) As Short

        Dim iStatus As Short
        On Error GoTo ErrorHandler

        iStatus = msgSend(msgToSend)

        If iStatus <> 0 Then
            msgRequest = iStatus
            Exit Function
        End If

        Dim i As Short

        ' Preset so every early exit below, and the error handler once past the send, returns -3.
        iStatus = deErrorConstants.deProtocolMismatch

        If expectedMsgLength <> 0 Then
            If m_iLastMsgRxLen < 7 Then
                msgRequest = iStatus
                Exit Function
            End If
            If (m_iLastMsgRxLen - 6) <> expectedMsgLength Then
                msgRequest = iStatus
                Exit Function
            End If

        End If

        For i = 1 To Len(expectedMsg)
            ' Position i of the expected text is compared with byte 2 + i, so the first expected
            ' character sits at byte 3. A reply too short for the index raises an error, which the
            ' handler turns into -3.
            If msgRxB(2 + i) <> Asc(Mid(expectedMsg, i, 1)) Then
                msgRequest = iStatus
                Exit Function
            End If
        Next
        iStatus = 0
        On Error GoTo 0
        msgRequest = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "APR Request", MessageBoxButtons.OK, MessageBoxIcon.Error)
        msgRequest = iStatus

    End Function
    ''' <summary>
    ''' Zero-based byte of the last stored buffer; it has no error trap, so an index past the end
    ''' throws to the caller.
    ''' </summary>
    Private Function msgRxB(ByVal Index As Short) As Byte

        msgRxB = m_byLastMsgRxB(Index)
    End Function
    ''' <summary>
    ''' Returns the stored array itself, filled by whichever of msgSend or GetLastMessage ran last.
    ''' </summary>
    Public Function msgRxBytes() As Byte()
        msgRxBytes = m_byLastMsgRxB
    End Function
    ''' <summary>
    ''' Length from the last msgSend result only; GetLastMessage does not change it.
    ''' </summary>
    Public Function msgRxCount() As Short
        msgRxCount = m_iLastMsgRxLen
    End Function
    Public Function msgRxString() As String
        msgRxString = m_sLastMsgRx
    End Function
    ''' <summary>
    ''' Little-endian 16-bit value: the byte at Index is low and the next is high. Example: &amp;HE8
    ''' and &amp;H03 give 232 + 3 * 256 = 1000.
    ''' </summary>
    Private Function msgRxW(ByVal Index As Short) As Integer

        msgRxW = m_byLastMsgRxB(Index) + CInt(m_byLastMsgRxB(Index + 1)) * 256

    End Function
    ''' <summary>
    ''' Runs in three steps: start the transfer, wait for the task, then fetch the reply with
    ''' command 84 into a 256-character NUL buffer announced as 255 long. The reply is stored after
    ''' the wait, so it replaces the bytes GetLastMessage wrote during the wait, and msgRxB then
    ''' sees the reply.
    ''' </summary>
    Public Function msgSend(ByVal sTxMessage As String) As Short

        Dim iStatus As Short
        Dim data As ST_DE_DLL_CMD_TRANSFER_MSG

        On Error GoTo ErrorHandler

        data.MsgString = sTxMessage
        data.MsgLength = Len(data.MsgString)
        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_CMD_TRANSFER_MSG, data)

        If iStatus <> 0 Then
            msgSend = iStatus
            Exit Function
        End If

        iStatus = waitForTaskCompletion()

        If iStatus <> 0 Then
            msgSend = iStatus
            Exit Function
        End If

        data.MsgLength = 255
        data.MsgString = StrDup(255 + 1, Chr(0))

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_CMD_GET_TRANSFER_MSG_RESULT, data)
        If iStatus <> 0 Then
            msgSend = iStatus
            Exit Function
        End If
        m_iLastMsgRxLen = data.MsgLength
        ' Padding with NULs up to 255 keeps fixed byte positions readable after a short reply; a
        ' length above 255 makes StrDup fail and returns -1.
        m_sLastMsgRx = data.MsgString + StrDup(255 - data.MsgLength, Chr(0))
        m_byLastMsgRxB = System.Text.Encoding.Default.GetBytes(m_sLastMsgRx)

        msgSend = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "APR Send", MessageBoxButtons.OK, MessageBoxIcon.Error)
        msgSend = -1

    End Function
    ''' <summary>
    ''' Default port 1 at 9600 with Type 3, and data type 38 (text load bit 32 plus ISO animal 6).
    ''' Timeout stays 0, so waits never time out unless it is set.
    ''' </summary>
    Public Sub New()
        m_Comport = 1

        With m_ComSettings
            .Baud = 9600
            .Type = 3
        End With
        m_byDataType = deDataSaveConstants.DATA_LOAD_TYPE_TEXT Or deDataSaveConstants.TRANSP_TYPE_ISO_ANIMAL
        m_iLastTaskStatus = -1

    End Sub
    ''' <summary>
    ''' Opens with the current m_Comport and m_ComSettings, so callers change those before opening.
    ''' </summary>
    Private Function OpenComPort() As Short
        On Error GoTo ErrorHandler

        OpenComPort = DE_DLL_Cmd(m_Comport, cDE_DLL_OPEN_SERIAL_PORT, m_ComSettings)

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Open Port", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        OpenComPort = -1

    End Function
    ''' <summary>
    ''' Setting True records the port as open only if the library returns 0. Setting False closes
    ''' without checking the result, clears the flag, and then busy-waits about 5 ms on Timer before
    ''' returning.
    ''' </summary>
    Public Property Portopen() As Boolean
        Get
            Portopen = m_PortOpen

        End Get
        Set(ByVal value As Boolean)
            If value Then
                m_PortOpen = (OpenComPort() = 0)
            Else
                CloseComPort()
                m_PortOpen = False
                Dim timerWait As Single
                timerWait = DateAndTime.Timer + 0.005
                Do
                Loop While DateAndTime.Timer < timerWait
            End If
        End Set
    End Property
    ''' <summary>
    ''' Formats as day-month-year hour:minute:second without zero padding, for example 5-3-24 9:7:0.
    ''' </summary>
    Private Function swDateTimeAsString(ByVal TypePrg As ST_SOFT_TYPE) As String

        With TypePrg.TimeDate
            swDateTimeAsString = CStr(.d.d) & "-" & CStr(.d.m) & "-" & CStr(.d.Y) & " " & CStr(.t.h) & ":" & CStr(.t.m) & ":" & CStr(.t.s)
        End With

    End Function
    ''' <summary>
    ''' Example: type 2, version 10, sub-version 3 give "2.10.3".
    ''' </summary>
    Private Function swVersionAsString(ByVal TypePrg As ST_SOFT_TYPE) As String
        swVersionAsString = CStr(TypePrg.PrgType) & "." & _
                            CStr(TypePrg.PrgVersion) & "." & _
                            CStr(TypePrg.PrgSubVersion)

    End Function
    ''' <summary>
    ''' The command's own return code is overwritten, so the result is the TaskStatus field of the
    ''' block. The value is compared with the previous poll to set m_bTaskStatusChanged, and the
    ''' event fires only when bFireEvent is True. The error handler stores -1 as the last status.
    ''' </summary>
    Public Function TaskStatus(Optional ByVal bFireEvent As Boolean = False) As Short
        Dim iStatus As Short
        Dim Data As ST_DE_DLL_CMD_GET_TASK_STATUS

        On Error GoTo ErrorHandler

        iStatus = DE_DLL_Cmd(m_Comport, cDE_DLL_GET_TASK_STATUS, Data)
        iStatus = Data.TaskStatus
        m_bTaskStatusChanged = (m_iLastTaskStatus <> iStatus)
        If m_bTaskStatusChanged And bFireEvent Then
            RaiseEvent TaskStatusChanged(iStatus)
        End If
        m_iLastTaskStatus = iStatus
        TaskStatus = iStatus

        Exit Function

ErrorHandler:
        MessageBox.Show("Error: " & Err.Number & " " & Err.Description, "Task Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        iStatus = -1
        m_iLastTaskStatus = iStatus
        TaskStatus = iStatus

    End Function
    ''' <summary>
    ''' Seconds a task may go without a status change before waitForTaskCompletion gives up; 0 turns
    ''' the timeout off.
    ''' </summary>
    Public Property Timeout() As Integer
        Get
            Timeout = m_lTimeout

        End Get
        Set(ByVal value As Integer)

            m_lTimeout = value
        End Set
    End Property
    ''' <summary>
    ''' Loops until the polled status is 0. Each pass fetches one message, polls the status with
    ''' events, checks for a cancel and lets the UI run through DoEvents. The window restarts on
    ''' every status change, so Timeout limits time without progress rather than total time.
    ''' </summary>
    Private Function waitForTaskCompletion() As Short

        Dim iStatus As Short
        Dim timerWait As Integer

        ' Timer is seconds since midnight; adding Timeout and storing the sum as an Integer rounds
        ' the deadline. Example: 3600.4 + 5 gives 3605.
        timerWait = DateAndTime.Timer + +Timeout

        iStatus = -1 'In progress
        ' Cleared here so a Cancel issued before this wait does not end it at once.
        m_bCancel = False

        Do Until iStatus = 0

            GetLastMessage()
            iStatus = TaskStatus(True)

            If m_bCancel Then
                Return deErrorConstants.deOperationCancelled
            End If

            ' Lets queued UI events run, which is how a Cancel call can reach m_bCancel while this
            ' loop runs.
            System.Windows.Forms.Application.DoEvents()

            If Timeout Then
                If m_bTaskStatusChanged Then
                    timerWait = DateAndTime.Timer + Timeout
                Else
                    If DateAndTime.Timer > timerWait Then
                        Return deErrorConstants.deTimeout
                    End If
                End If
            End If

        Loop

        ' One more fetch collects a message queued as the task finished, before Ready is raised.
        GetLastMessage()
        RaiseEvent Ready(iStatus)

        Return iStatus

    End Function


End Class
