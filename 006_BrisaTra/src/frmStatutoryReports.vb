''' <summary>
''' Statutory Reports: the Continuous Herd Register (rptContinuousHerdRegister) of the animals included.
''' </summary>
Public Class frmStatutoryReports
    Inherits frmReportWindow

    Public Sub New()
        Me.Text = "Statutory Reports"
    End Sub

    Protected Overrides Sub Run_Report(ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)
        Do_ContinuousHerdRegister(Trim(BusName), Format(Today, "dd/MM/yyyy"), Destination, Copies, PrinterName)
    End Sub

End Class
