''' <summary>
''' Calving Schedule.
''' </summary>
Public Class frmCalvingSchedule
    Inherits System.Windows.Forms.Form

End Class
