''' <summary>
''' Services.
''' </summary>
Public Class frmServices
    Inherits System.Windows.Forms.Form

End Class
