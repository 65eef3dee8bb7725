''' <summary>
''' BCMS Numbers.
''' </summary>
Public Class frmBCMSNumbers
    Inherits System.Windows.Forms.Form

End Class
