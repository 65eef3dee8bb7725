''' <summary>
''' Keeps the selected device type in the registry and in a CONFIG.DAT file copied to the mobile
''' device. Changing the combo box marks the form unsaved, and saving clears that mark. On closing,
''' an unsaved form is offered for saving, and the close can be cancelled.
''' </summary>
Public Class frmMobileSetup

    Dim Save_Flag As Boolean

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Show_Help(Me, 10501)
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' The index goes to the registry here, and Update_Records writes the same index to the
        ' device file.
        Set_RegistryKey("Pocket PC Type", ComboBoxDeviceType.SelectedIndex, "")
        Update_Records()
        Save_Flag = False
    End Sub

    Private Sub ComboBoxDeviceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDeviceType.SelectedIndexChanged
        Save_Flag = True
    End Sub

    Private Sub frmMobileSetup_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Returning True from Save_It cancels the close.
        e.Cancel = Save_It(Save_Flag)
    End Sub

    Private Sub frmMobileSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
        ComboBoxDeviceType.SelectedIndex = DeviceType
        ' The line above fires SelectedIndexChanged, which sets the flag, so it must be cleared
        ' again after loading.
        Save_Flag = False
    End Sub

    Private Function Save_It(ByRef Save_Flag As Boolean) As Boolean
        Select Case Check_Save(Save_Flag)
            Case 6 : ButtonSave_Click(ButtonSave, New System.EventArgs)
                ' The field is passed ByRef, so this sees the reset made by the save handler; if
                ' still set, closing is cancelled.
                If Save_Flag Then
                    Return True
                End If
            Case 2 : Return True
        End Select
        Return False
    End Function

    Private Sub Update_Records()
        Dim FilePointer As Short
        'this sub writes the CONFIG.DAT file in the temp directory and transfers it to the mobile device

        'write parameters to CONFIG.dat
        FilePointer = FreeFile()
        FileOpen(FilePointer, TEMP_PATH & "CONFIG.DAT", OpenMode.Output)
        ' CONFIG.DAT holds only this one index.
        Print(FilePointer, ComboBoxDeviceType.SelectedIndex)
        FileClose(FilePointer)

        'copy CONFIG.DAT to the device
        TransferDataToWindowsMobile(Me.Text, "Copying settings to", "Operation Complete.", TEMP_PATH & "CONFIG.DAT", "\Program Files\" & StrConv(APP_NAME, VbStrConv.ProperCase) & "\DAT\CONFIG.DAT")
        frmMessage.Dispose()
    End Sub
End Class
