''' <summary>
''' Allocate Animals To Tags.
''' </summary>
Public Class frmAllocateAnimalsToTags
    Inherits System.Windows.Forms.Form

End Class
