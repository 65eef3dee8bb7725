' Wraps native entry points in two reader DLLs, one set taking a parent window handle and one not,
' and turns their integer result codes into user-facing text. Callers pass a port number to each
' call and hand string variables ByRef so the DLL can fill in IDs, dates, tags or weigher values.
' Progress from the DLLs reaches Update_Status through ProgressCallback once it has been
' registered. Any result code can then go to GetErrorMessage for display.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Runtime.InteropServices

Module basAnilog

    ''' <summary>
    ''' The single Integer parameter matches RegisterCallBackDelegate, so this method can be wrapped
    ''' in that delegate and given to RegisterCallback. Each progress value is then forwarded
    ''' unchanged to Update_Status.
    ''' </summary>
    Public Sub ProgressCallback(ByVal iProgress As Integer)
        Call Update_Status(iProgress)
    End Sub

    ''' <summary>
    ''' Each call in this set takes the parent window handle first and the port number last. A
    ''' Declare without a charset keyword marshals strings as ANSI. ByRef strings let the Get calls
    ''' write their result back into the caller's variable.
    ''' </summary>
    Public Declare Function GetAnilogID Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef UnitID As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SetAnilogID Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef UnitID As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function GetAnilogDate Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef DateString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SetAnilogDate Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef DateString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function GetAnilogWeigher Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef WeigherString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SetAnilogWeigher Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef WeigherString As String, ByVal PortNumber As Integer) As Integer
    ''' <summary>
    ''' NumberOfPolls and the ByRef TagString are passed straight through to the DLL. Any tag read
    ''' comes back in TagString, and the Integer return is a code for GetErrorMessage.
    ''' </summary>
    Public Declare Function SlaveReadAnilog Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByVal NumberOfPolls As Integer, ByRef TagString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function DownloadTagsActionsToAnilog Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef TagFileName As String, ByRef ActionFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadLogHistoryFromAnilog Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef LogHistoryFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadTagsActionsFromAnilog Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef TagFileName As String, ByRef ActionFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadNewTagsFromAnilog Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef TagFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearLogHistory Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearTagsActionsHistory Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadTagLinkFile Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByRef TagLinkFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearTagLinkFile Lib "A2000V32.DLL" (ByVal ParentWindowHandle As Integer, ByVal PortNumber As Integer) As Integer


    ''' <summary>
    ''' Defines the native callback shape as one Integer argument, which ProgressCallback receives
    ''' as its progress value.
    ''' </summary>
    Public Delegate Sub RegisterCallBackDelegate(ByVal lParam As Integer)

    ''' <summary>
    ''' The delegate object given here must stay referenced for as long as the DLL may call it. The
    ''' garbage collector cannot see the native copy and may otherwise collect it.
    ''' </summary>
    Public Declare Sub RegisterCallback Lib "AnilogISO.DLL" (ByVal ProgressCallback As RegisterCallBackDelegate)

    ''' <summary>
    ''' Unlike the A2000V32 set, these calls take no window handle. Each still takes the port number
    ''' last and returns a code for GetErrorMessage.
    ''' </summary>
    Public Declare Function GetReaderID Lib "AnilogISO.DLL" (ByRef UnitID As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SetReaderID Lib "AnilogISO.DLL" (ByRef UnitID As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function GetDate Lib "AnilogISO.DLL" (ByRef DateString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SetDate Lib "AnilogISO.DLL" (ByRef DateString As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function SlaveReadTag Lib "AnilogISO.DLL" (ByVal NumberOfPolls As Integer, ByRef TagString As String, ByVal PortNumber As Integer) As Integer
    ''' <summary>
    ''' The Download calls take file names ByRef and send each file's contents to the reader. Codes
    ''' 5, 6, 27 and 28 in GetErrorMessage report an invalid entry in the tag, action, breed or
    ''' colour file.
    ''' </summary>
    Public Declare Function DownloadTags Lib "AnilogISO.DLL" (ByRef TagFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function DownloadActions Lib "AnilogISO.DLL" (ByRef ActionFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function DownloadBreeds Lib "AnilogISO.DLL" (ByRef BreedsFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function DownloadColours Lib "AnilogISO.DLL" (ByRef ColoursFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadTags Lib "AnilogISO.DLL" (ByRef TagFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadNewTags Lib "AnilogISO.DLL" (ByRef TagFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function UploadHistory Lib "AnilogISO.DLL" (ByRef HistoryFileName As String, ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearTags Lib "AnilogISO.DLL" (ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearActions Lib "AnilogISO.DLL" (ByVal PortNumber As Integer) As Integer
    Public Declare Function ClearHistory Lib "AnilogISO.DLL" (ByVal PortNumber As Integer) As Integer

    ''' <summary>
    ''' Without an As clause the return type is Object, though every branch assigns a String.
    ''' </summary>
    Public Function GetErrorMessage(ByVal ErrorCode As Integer)
        Dim ErrorString As String = ""
        ' Matching on the absolute value lets a negative and a positive code share one message.
        ' For example, -13 and 13 both give the "no response" text.
        Select Case basHeader.Abs(ErrorCode)
            Case 0
                ErrorString = "Success."
            Case 5
                ErrorString = "The Tag file contains an invalid Tag."
            Case 6
                ErrorString = "The Actions file contains an invalid Action."
            Case 8
                ErrorString = "Unable to open communications port. Please check the port that it is connected to."
            Case 9
                ErrorString = "The operation that you tried to perform timed out. Please try Again."
            Case 13
                ErrorString = "There was no response from the Reader. Please check the port that it is connected to."
            Case 14
                ErrorString = "There was no response from the Reader. Please check that it is connected to your PC and that it is in Communications Mode."
            Case 15
                ErrorString = "Out of Memory."
            Case 23
                ErrorString = "There were too many Animals to download to the Reader. Please select fewer Animals."
            Case 24
                ' Code 24 deliberately yields an empty string instead of the fallback text, so a
                ' caller would show nothing for it.
                ErrorString = "" ' no error code defined here in the DDLs
            Case 25
                ErrorString = "There were too many Actions to download to the Reader. Please select fewer Actions."
            Case 27
                ErrorString = "The Breed file contains an invalid Breed."
            Case 28
                ErrorString = "The Colours file contains an invalid Colour."
            Case Else
                ' Str puts a leading space before a non-negative number. So code -42 becomes
                ' "Error: 42 occurred while communicating with the Reader."
                ErrorString = "Error:" & Str(Abs(ErrorCode)) & " occurred while communicating with the Reader."
        End Select
        Return ErrorString
    End Function
End Module
