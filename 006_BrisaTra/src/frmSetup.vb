''' <summary>
''' Setup and activation (Show_Setup): SetupFlag 0 activation key, 1 data folder, 2 sample files, 3 first run, 4 setup incomplete.
''' </summary>
Public Class frmSetup
    Inherits System.Windows.Forms.Form

End Class
