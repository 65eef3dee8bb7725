''' <summary>
''' Upload from Pocket PC: fetches the handheld's database from the device into DATA_PATH\Mobile\Uploads
''' (TransferDataFromWindowsMobile) and adds the records made on the handheld to the business (Get_MobileRecords). The
''' file is deleted once they are in, so a file left there is an upload that failed: Download to Pocket PC offers it
''' again (with SetupFlag 1), and this window then brings in that file without going to the device.
''' </summary>
Public Class frmMobileUpload
    Inherits frmMobileTransfer

    Public Sub New()
        Me.Label1.Text = "The records made on the Pocket PC will be added to this business."
        Me.Text = "Upload from Pocket PC"
    End Sub

    Protected Overrides Sub Transfer()
        Dim UploadFile As String = DATA_PATH & "Mobile\Uploads\" & MobileDB
        Dim dbconnection As System.Data.SqlServerCe.SqlCeConnection
        Dim Added As Integer

        If SetupFlag <> 1 Then
            My.Computer.FileSystem.CreateDirectory(DATA_PATH & "Mobile\Uploads")
            If Not TransferDataFromWindowsMobile(Me.Text, "Copying the database from", Get_MobileDevicePath(), UploadFile, True) Then
                frmMessage.Dispose()
                Exit Sub
            End If
        End If

        Show_Status("Adding the Pocket PC records", Me.Text, 100, False)
        dbconnection = New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & UploadFile)
        Try
            dbconnection.Open()
            For Each TableName In {"Calvings", "Services", "PDs", "Health", "Movements", "Groups", "Weighings", "ReTaggings", "Premiums", "Notifications", "Anilog New Tags", "Anilog History"}
                Added = Added + Get_MobileRecords(dbconnection, TableName)
            Next
            dbconnection.Close()
            ' The records are in: the file is no longer a failed upload.
            My.Computer.FileSystem.DeleteFile(UploadFile)
            frmMessage.Dispose()
            MessageBox.Show(Added & " record(s) added. Upload Complete.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            dbconnection.Close()
            frmMessage.Dispose()
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
