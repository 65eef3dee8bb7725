''' <summary>
''' Report viewer (View_Report).
''' </summary>
Public Class frmViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>Loads the report for the destination given; True when it is ready to show.</summary>
    Public Function Load_Report(ByVal Title As String, ByVal FileName As String, ByVal Heading1 As String, ByVal Heading2 As String, ByVal Formula As String, ByVal Destination As Short, ByVal Copies As Short, ByVal Orientation As Short, ByVal File1 As String, ByVal File2 As String, ByVal ExportFile As String, ByVal ZoomFactor As Short, ByVal PrinterName As String) As Boolean
        Return False
    End Function

    Public Sub CleanUp_Report()
    End Sub

End Class
