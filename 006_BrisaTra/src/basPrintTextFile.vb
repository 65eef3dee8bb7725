Imports System.Drawing.Printing

Module basPrintTextFile

    Private pageHeader As String
    Private pd As PrintDocument
    Private printFont As Font
    Private printFontBold As Font
    Private streamToPrint As IO.StreamReader

    Public Sub Print_File(ByVal Title As String, ByVal FileName As String, ByVal Heading1 As String, ByVal Orientation As Short)

        Try
            streamToPrint = New IO.StreamReader(FileName)
            Try
                printFont = New Font("Courier New", 8)
                printFontBold = New Font("Courier New", 8, FontStyle.Bold)
                Dim PrintDoc As New PrintDocument()
                PrintDoc.DocumentName = Title
                If Heading1 <> "" Then
                    pageHeader = Heading1
                Else
                    pageHeader = ""
                End If
                PrintDoc.DefaultPageSettings.Landscape = CBool(Orientation)
                AddHandler PrintDoc.PrintPage, AddressOf pd_PrintPage
                PrintDoc.Print()
            Finally
                streamToPrint.Close()
                If printFont IsNot Nothing Then printFont.Dispose()
                If printFontBold IsNot Nothing Then printFontBold.Dispose()
            End Try
        Catch e As Exception
            MessageBox.Show(e.Message, "Printing", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.PageBounds.Left + 10
        Dim topMargin As Single = ev.PageBounds.Top + 10
        Dim LineText As String = Nothing

        ' Six lines are held back, and the loop stops two short of that. For example, a page 1100
        ' units high with 12.5-unit lines gives 82, so file lines are printed at counts 0 to 79 (2
        ' to 79 under a header) and the footer goes at count 82.
        linesPerPage = ev.PageBounds.Height / printFont.GetHeight(ev.Graphics) - 6

        If pageHeader <> "" Then
            yPos = topMargin + count * printFontBold.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(pageHeader, printFontBold, Brushes.Black, leftMargin, yPos, New StringFormat())
            count = 2
        End If

        While count < linesPerPage - 2
            LineText = streamToPrint.ReadLine()
            If LineText Is Nothing Then
                Exit While
            End If
            yPos = topMargin + count * printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(LineText, printFont, Brushes.Black, leftMargin, yPos, New StringFormat())
            count += 1
        End While

        yPos = topMargin + linesPerPage * printFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(COPYRIGHT, printFont, Brushes.Black, leftMargin, yPos, New StringFormat())

        ' Another page is requested whenever the loop stopped because the page was full rather
        ' than because the file ended.
        If LineText IsNot Nothing Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If

    End Sub

End Module
