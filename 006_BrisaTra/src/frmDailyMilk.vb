''' <summary>
''' Daily Milk.
''' </summary>
Public Class frmDailyMilk
    Inherits System.Windows.Forms.Form

End Class
