''' <summary>
''' Converts a business database older than version 14 (Run_Conversion shows it modally). Its
''' copy routines are in frmConversion.vb and frmConversion.2.vb.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form
End Class
