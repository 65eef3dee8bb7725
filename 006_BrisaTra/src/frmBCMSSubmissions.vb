''' <summary>
''' BCMS Submissions.
''' </summary>
Public Class frmBCMSSubmissions
    Inherits System.Windows.Forms.Form

End Class
