''' <summary>
''' BCMS Submissions. The BCMS returns sent and their receipts (frmScotEIDSubmissions).
''' </summary>
Public Class frmBCMSSubmissions
    Inherits frmScotEIDSubmissions

    Public Sub New()
        MyBase.New("BCMS")
    End Sub

End Class
