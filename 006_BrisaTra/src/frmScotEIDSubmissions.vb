''' <summary>
''' Scot EID Submissions. The submissions sent, newest first, from the folder of [ScotEID Parameters]
''' (frmBCMSSubmissions: of [BCMS Parameters]); View shows the one chosen, and the reply it got, in frmScotEIDReports.
''' </summary>
Public Class frmScotEIDSubmissions
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListBoxSubmissions As New ListBox With {.Dock = DockStyle.Fill}
    Friend WithEvents ButtonView As New Button With {.Text = "&View"}
    Friend WithEvents ButtonExit As New Button With {.Text = "E&xit"}
    Private ReadOnly Service As String

    Public Sub New()
        Me.New("ScotEID")
    End Sub

    Protected Sub New(Service As String)
        Me.Service = Service
        frmNotify.Lay_Out(Me, New Size(460, 360), {ListBoxSubmissions}, ButtonExit, ButtonView)
    End Sub

    ''' <summary>The folder the service's submissions are kept in (made when missing), the temp folder when none is set.</summary>
    Friend Shared Function Folder(Service As String) As String
        Dim Params = frmNotify.Query("SELECT * FROM [" & Service & " Parameters]")
        Folder = Trim(Params.Fields("Directory for " & Service & " Files").Value & "")
        Params.Close()
        If Folder = "" Then Folder = TEMP_PATH
        Add_Separator(Folder, "\")
        IO.Directory.CreateDirectory(Folder)
    End Function

    Private Sub frmScotEIDSubmissions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = APP_NAME & ". " & Service & " Submissions: " & BusName
        setFormControlsColour(Me, True)
        ' Both services' folders are DATA_PATH\MAIL\ at first: a BCMS return's name starts with BCMS, a ScotEID one's with its routine.
        ListBoxSubmissions.Items.AddRange((From F In New IO.DirectoryInfo(Folder(Service)).GetFiles() Where F.Extension <> ".REPLY" AndAlso F.Name.StartsWith(If(Service = "BCMS", "BCMS ", "Create"))
                                           Order By F.LastWriteTime Descending Select F.Name).ToArray())
    End Sub

    Private Sub ButtonView_Click(sender As Object, e As EventArgs) Handles ButtonView.Click, ListBoxSubmissions.DoubleClick
        If ListBoxSubmissions.SelectedItem Is Nothing Then Exit Sub
        Dim Submission = Folder(Service) & ListBoxSubmissions.SelectedItem
        Using Report As New frmScotEIDReports
            Report.WebBrowserSubmission.Navigate(Submission)
            If IO.File.Exists(IO.Path.ChangeExtension(Submission, ".REPLY")) Then
                Report.WebBrowserResults.Navigate(IO.Path.ChangeExtension(Submission, ".REPLY"))
            Else
                Report.TabControl1.TabPages.Remove(Report.TabPage2)
            End If
            Report.ShowDialog()
        End Using
    End Sub

    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        Close()
    End Sub

End Class
