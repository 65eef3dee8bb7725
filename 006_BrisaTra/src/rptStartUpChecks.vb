''' <summary>
''' The checks Start() runs when the business's Premium Parameters ask for "Check for Claims on
''' Startup".
''' </summary>
Module rptStartUpChecks

    Public Sub Do_StartupChecks()
    End Sub

End Module
