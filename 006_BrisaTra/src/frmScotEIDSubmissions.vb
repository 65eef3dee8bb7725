''' <summary>
''' Scot EID Submissions.
''' </summary>
Public Class frmScotEIDSubmissions
    Inherits System.Windows.Forms.Form

End Class
