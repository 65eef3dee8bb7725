''' <summary>
''' Graphics By Calving Date.
''' </summary>
Public Class frmGraphicsByCalvingDate
    Inherits System.Windows.Forms.Form

End Class
