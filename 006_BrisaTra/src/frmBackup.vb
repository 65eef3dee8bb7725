''' <summary>
''' Backup.
''' </summary>
Public Class frmBackup
    Inherits System.Windows.Forms.Form

End Class
