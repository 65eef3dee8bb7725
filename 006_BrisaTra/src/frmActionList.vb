''' <summary>
''' Lets the user pick a new current action list date, check it against the last action list date,
''' store it in the Recording Parameters table and then run Process_ActionList. Load reads both
''' dates from that table. Editing the current date sets Save_Flag, so closing the form asks whether
''' to save, and answering Yes goes through the same Start path as the button.
''' </summary>
Public Class frmActionList
    Private Params As New ADODB.Recordset
    Private Save_Flag As Boolean = False

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        Me.Close()

    End Sub

    Private Sub ButtonHelp_Click(sender As System.Object, e As System.EventArgs) Handles ButtonHelp.Click

        Call Show_Help(Me, CStr(5007))

    End Sub

    Private Sub ButtonStart_Click(sender As System.Object, e As System.EventArgs) Handles ButtonStart.Click

        If (IsValid_Input()) Then
            Call Update_Records()
            Call basMilkRecording.Process_ActionList(False)
            My.Forms.frmMessage.Dispose()
            Me.Close()
        End If

    End Sub

    Private Sub DateTimePickerCurrentActionListDate_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerCurrentActionListDate.TextChanged

        Save_Flag = True

    End Sub

    Private Sub frmActionList_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is cancelled when the user picks Cancel or when the save they asked for fails
        ' validation.
        e.Cancel = Save_It(Save_Flag)

    End Sub

    Private Sub frmActionList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)

        Params.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        DateTimePickerCurrentActionListDate.Value = CDate(Params.Fields("Current Action List Date").Value)
        DateTimePickerLastActionListDate.Value = CDate(Params.Fields("Last Action List Date").Value)

        Params.Close()

        ' Setting the picker values above can raise TextChanged, so the flag is reset here.
        Save_Flag = False

    End Sub

    Private Function IsValid_Input() As Boolean

        IsValid_Input = True

        ' Equal dates pass; only an earlier current date is rejected.
        If DateTimePickerCurrentActionListDate.Value < DateTimePickerLastActionListDate.Value Then
            MessageBox.Show("Please enter a date after the Last Action List Date.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerCurrentActionListDate.Focus()
            IsValid_Input = False
        End If

    End Function

    Private Function Save_It(ByRef Save_Flag As Boolean) As Boolean

        Dim Response As Short

        Response = Check_Save(Save_Flag)

        If Response = MsgBoxResult.Yes Then
            ' Save_Flag is the field passed ByRef, so it stays True only if validation stopped
            ' Update_Records from clearing it.
            Call ButtonStart_Click(ButtonStart, New System.EventArgs())
            If (Save_Flag) Then
                'Must have been a validation error
                Response = MsgBoxResult.Cancel
            End If
        End If

        Save_It = (Response = MsgBoxResult.Cancel)

    End Function

    Private Sub Update_Parameters()

        Dim sql As String

        ' No WHERE clause is used, so every parameters row gets the date, written as a #-delimited
        ' literal.
        sql = "UPDATE [Recording Parameters] SET [Current Action List Date] = #" & Format_Date(DateTimePickerCurrentActionListDate.Value) & "#"
        cn.Execute(sql)

    End Sub

    Private Sub Update_Records()

        Update_Parameters()
        ' Clearing this stops the FormClosing raised by Me.Close from prompting again.
        Save_Flag = False

    End Sub
End Class
