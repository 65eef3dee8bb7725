''' <summary>
''' What Upload from Reader, Clear Reader and Download to Reader have in common: the reader Reader Settings
''' set, Start and Exit. Each names itself (Text) before it is shown.
''' </summary>
Public Class frmReaderTransfer

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub frmReaderTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
        LabelReader.Text = frmReaderSetup.Reader_Name()
    End Sub
End Class
