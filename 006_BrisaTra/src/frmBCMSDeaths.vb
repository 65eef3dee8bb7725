''' <summary>
''' BCMS Deaths.
''' </summary>
Public Class frmBCMSDeaths
    Inherits System.Windows.Forms.Form

End Class
