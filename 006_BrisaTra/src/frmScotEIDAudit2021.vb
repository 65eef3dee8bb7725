''' <summary>
''' Scot EID Audit2021. The ScotMoves audit, shown in frmScotEIDReports: each live animal of the business and what
''' ScotEID has been told of it ([Notifications]: its allocation, movements and birth registration).
''' </summary>
Public Class frmScotEIDAudit2021
    Inherits frmScotEIDReports

    Private Sub frmScotEIDAudit2021_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Lines As New List(Of XElement)
        ' The LEFT JOIN keeps every live animal: one with no type 5 or 6 notification gives a
        ' single row with a null Type, and one with several gives a row for each; 5, 6 and "L"
        ' bind to the three ? in order.
        Dim Audit = frmNotify.Query("SELECT a.[Ear Number], a.[Official Tag], n.[Type], n.[Sequence], n.[Date Submitted], n.[Ref No] FROM " & frmNotify.Animals & " AS a" &
                                    " LEFT JOIN [Notifications] AS n ON n.[Animal Number] = a.[Animal Number] AND n.[Type] IN (?, ?) WHERE a.[Live Flag] = ?" &
                                    " ORDER BY a.[Ear Number], n.[Type], n.[Sequence]", 5, 6, "L")
        Do While Not Audit.EOF
            ' Type 6 reads as a birth registration, and type 5 as an allocation at Sequence 0 and
            ' a movement otherwise, so Type 5 with Sequence 2 shows Movement.
            Dim Told = If(IsDBNull(Audit.Fields("Type").Value), "Not notified", If(Audit.Fields("Type").Value = 6, "Birth registration", If(Audit.Fields("Sequence").Value = 0, "Allocation", "Movement")))
            Lines.Add(<tr><td><%= Trim(Audit.Fields("Ear Number").Value) %></td><td><%= Trim(Audit.Fields("Official Tag").Value) %></td><td><%= Told %></td>
                          <td><%= If(IsDBNull(Audit.Fields("Type").Value), "", Format(Audit.Fields("Date Submitted").Value, "dd/MM/yyyy") & " Ref No " & Audit.Fields("Ref No").Value) %></td></tr>)
            Audit.MoveNext()
        Loop
        Audit.Close()
        Dim Page = <html><body><h3>ScotMoves Audit: <%= BusName %></h3>
                       <table border="1"><tr><th>Ear Number</th><th>Official Tag</th><th>Notified</th><th>Submitted</th></tr><%= Lines %></table>
                   </body></html>
        IO.File.WriteAllText(TEMP_PATH & "AUDIT.HTM", Page.ToString())
        TabPage1.Text = "Audit"
        ' The audit has no reply, so the second tab is removed.
        TabControl1.TabPages.Remove(TabPage2)
        WebBrowserSubmission.Navigate(TEMP_PATH & "AUDIT.HTM")
    End Sub

End Class
