''' <summary>
''' BCMS Premiums.
''' </summary>
Public Class frmBCMSPremiums
    Inherits System.Windows.Forms.Form

End Class
