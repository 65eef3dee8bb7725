Imports System.Threading

Module basErrorHandler

    'ERROR HANDLER------------------------------------------------------------------------------
    'Display message box saying an internal error has occurred in door and something is wrong.
    'Provide buttons to Restart door or Exit door.
    'Also give them the error code returned.
    'Give them a save button which they can use to save the actions that they did before 
    'the error occurred in a text file for checking the problem out by Solrevo.

    Public Sub InitialiseExceptionHandling()


        ' Creates a new handler for exceptions that are *not*
        ' caught by any try-catch block
        Dim currentDomain As AppDomain = AppDomain.CurrentDomain
        ' Handlers attached here cannot stop the runtime ending the process after an unhandled
        ' exception. Application.ThreadException covers exceptions raised on the Windows Forms UI
        ' thread.
        AddHandler currentDomain.UnhandledException, AddressOf MyExceptionHandler

        ' Add handler for winform exceptions
        AddHandler Application.ThreadException, AddressOf MyThreadHandler


    End Sub

    Public Sub MyExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)

        'Calls the Error form to display details of the error that has occurred.
        Dim ex As Exception = CType(e.ExceptionObject, Exception)

        frmError.Text = PRODUCT & "data"

        frmError.LabelTitle.Text = frmError.Text & " " & "has encountered a problem and needs to close."

        ' Err.Number is non-zero only if a Visual Basic runtime error was set on this thread; only
        ' then is the code shown.
        If Err.Number <> 0 Then
            frmError.LabelError.Text = "Error: " & CStr(Err.Number) & "  " & ex.Message
        Else
            frmError.LabelError.Text = ex.Message
        End If

        frmError.CheckBoxRestart.Text = "Restart " & frmError.Text

        frmError.ShowDialog()

    End Sub

    Public Sub MyThreadHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)

        'Calls the Error form to display details of the error that has occurred.
        frmError.Text = PRODUCT & "data"

        frmError.LabelTitle.Text = frmError.Text & " " & "has encountered a problem and needs to close."

        If Err.Number <> 0 Then
            frmError.LabelError.Text = "Error: " & CStr(Err.Number) & "  " & e.Exception.Message
        Else
            frmError.LabelError.Text = e.Exception.Message
        End If

        frmError.CheckBoxRestart.Text = "Restart " & frmError.Text

        frmError.ShowDialog()

    End Sub


End Module
