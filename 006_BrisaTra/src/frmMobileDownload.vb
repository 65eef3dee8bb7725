''' <summary>
''' Download to Pocket PC: builds the handheld's database for the business in DATA_PATH\Mobile (Create_MobileDB: its
''' tables and code lists; then its parameters, its animals and the tags to allocate) and copies it to the device
''' (TransferDataToWindowsMobile), where the handheld's records are kept until Upload from Pocket PC brings them in.
''' </summary>
Public Class frmMobileDownload
    Inherits frmMobileTransfer

    Public Sub New()
        Me.Label1.Text = "The animals, the code lists and the parameters of this business will be copied to the Pocket PC."
        Me.Text = "Download to Pocket PC"
    End Sub

    Protected Overrides Sub Transfer()
        Dim MobileFile As String = DATA_PATH & "Mobile\" & MobileDB
        Dim dbconnection As System.Data.SqlServerCe.SqlCeConnection

        Show_Status("Building the Pocket PC database", Me.Text, 100, False)
        ' Create_MobileDB builds a new file and cannot build over the last one.
        My.Computer.FileSystem.CreateDirectory(DATA_PATH & "Mobile")
        If My.Computer.FileSystem.FileExists(MobileFile) Then My.Computer.FileSystem.DeleteFile(MobileFile)
        MobileConnection = "Data Source=" & MobileFile
        Create_MobileDB()

        dbconnection = New System.Data.SqlServerCe.SqlCeConnection(MobileConnection)
        dbconnection.Open()
        For Each TableName In {"Business Parameters", "Misc Values", "Recording Parameters", "Cow Records", "Calf Records", "Bull Records", "Anilog Tag Bucket"}
            Set_MobileRecords(dbconnection, TableName)
        Next
        dbconnection.Close()

        If TransferDataToWindowsMobile(Me.Text, "Copying the database to", "Download Complete.", MobileFile, Get_MobileDevicePath()) Then Me.Close()
        frmMessage.Dispose()
    End Sub

End Class
