''' <summary>
''' BCMS Parameters. The BCMS web service account the returns are sent with, and their folder (frmScotEIDParameters).
''' </summary>
Public Class frmBCMSParameters
    Inherits frmScotEIDParameters

    Public Sub New()
        MyBase.New("BCMS", 15)
    End Sub

End Class
