''' <summary>
''' Graphics By Calving Month.
''' </summary>
Public Class frmGraphicsByCalvingMonth
    Inherits System.Windows.Forms.Form

End Class
