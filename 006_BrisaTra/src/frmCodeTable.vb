''' <summary>
''' Code-list maintenance windows. Each edits one code table; after ShowDialog returns OK the
''' callers read the code added from TextBoxCode and TextBoxDescription.
''' </summary>
Public Class frmCodeTable
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxCode = New System.Windows.Forms.TextBox()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxCode.SetBounds(12, 12, 360, 23)
        Me.TextBoxDescription.SetBounds(12, 42, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxCode, Me.TextBoxDescription})
        Me.ClientSize = New System.Drawing.Size(384, 84)
    End Sub

End Class

''' <summary>Addition Deduction Codes.</summary>
Public Class frmAdditionDeductionCodes
    Inherits frmCodeTable
End Class

''' <summary>Alert Codes.</summary>
Public Class frmAlertCodes
    Inherits frmCodeTable
End Class

''' <summary>Breed Codes.</summary>
Public Class frmBreedCodes
    Inherits frmCodeTable
End Class

''' <summary>Calving Codes.</summary>
Public Class frmCalvingCodes
    Inherits frmCodeTable
End Class

''' <summary>Colour Codes.</summary>
Public Class frmColourCodes
    Inherits frmCodeTable
End Class

''' <summary>Cull Codes.</summary>
Public Class frmCullCodes
    Inherits frmCodeTable
End Class

''' <summary>Drug Codes.</summary>
Public Class frmDrugCodes
    Inherits frmCodeTable
End Class

''' <summary>Group Codes.</summary>
Public Class frmGroupCodes
    Inherits frmCodeTable
End Class

''' <summary>Haulier Codes.</summary>
Public Class frmHaulierCodes
    Inherits frmCodeTable
End Class

''' <summary>Health Codes.</summary>
Public Class frmHealthCodes
    Inherits frmCodeTable
End Class

''' <summary>Location Codes.</summary>
Public Class frmLocationCodes
    Inherits frmCodeTable
End Class

''' <summary>Unit Codes.</summary>
Public Class frmUnitCodes
    Inherits frmCodeTable
End Class

''' <summary>Feeds.</summary>
Public Class frmFeeds
    Inherits frmCodeTable
End Class

''' <summary>Inseminators.</summary>
Public Class frmInseminators
    Inherits frmCodeTable
End Class
