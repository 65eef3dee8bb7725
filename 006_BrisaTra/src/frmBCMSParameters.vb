''' <summary>
''' BCMS Parameters.
''' </summary>
Public Class frmBCMSParameters
    Inherits System.Windows.Forms.Form

End Class
