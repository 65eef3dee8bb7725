''' <summary>
''' Pharmacy.
''' </summary>
Public Class frmPharmacy
    Inherits System.Windows.Forms.Form

End Class
