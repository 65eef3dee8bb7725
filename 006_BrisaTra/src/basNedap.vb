''' <summary>
''' Converts a tab-separated reader export in the temporary folder into two comma-separated files,
''' one of tags and one of history events. UpdateNedapNewTagsHistories skips the export's header,
''' then turns each full data row into one tag line and, for source codes 0 to 7, one history line.
''' The status enum and delegate let callers report a transfer's stage with an integer progress
''' value.
''' </summary>
Module basNedap

    'These subs for the CharmReader (RoyalFarm) EID readers

    Public Enum TransferStatus
        TS_IDLE = 0
        TS_PREPARED
        TS_SEARCHING_VSCAN
        TS_SENDING
        TS_RECEIVING
        TS_WRITING
        TS_READING
        TS_FINISHED
        TS_FAILED
    End Enum

    Public Delegate Sub UpdateProgressCallback(ByVal Status As TransferStatus, ByVal Progress As Integer)

    Public Sub UpdateNedapNewTagsHistories(ByVal TagFile As String, ByVal HistoryFile As String)

        'Skip the header lines up to the Records line then read the lines
        Dim I As Short
        Dim FileNo As Short = FreeFile()
        Dim FileData As String = ""
        Dim SplitData() As String, StrDate As String
        Dim SourceCode As String = ""
        Dim HistoryNo As Short

        FileOpen(FileNo, TEMP_PATH & "NEDAP.TXT", OpenMode.Input)
        If Not EOF(FileNo) Then
            FileData = LineInput(FileNo)
        End If

        ' The line containing "Records" is consumed here, so data starts on the line after it. If
        ' there is no such line, this loop runs to end of file and the output files below are
        ' created empty.
        Do Until EOF(FileNo) Or InStr(1, FileData, "Records") <> 0
            FileData = LineInput(FileNo)
        Loop

        ' Each FreeFile call is followed by its FileOpen before the next call. FreeFile returns
        ' the lowest unopened number, so two calls in a row would return the same one.
        Dim TagNo As Short = FreeFile()
        FileOpen(TagNo, TagFile, OpenMode.Output)
        HistoryNo = FreeFile()
        FileOpen(HistoryNo, HistoryFile, OpenMode.Output)
        Try
        Do Until EOF(FileNo)

            FileData = LineInput(FileNo)
            SplitData = Microsoft.VisualBasic.Split(FileData, vbTab)
            'We've got some data in the correct format
            If UBound(SplitData) > 9 Then
                PrintLine(TagNo, SplitData(1) & "," & ConvertEIDToUKNumber(SplitData(1), ReaderFlag) & "," & SplitData(2) & "," & _
                              "," & SplitData(3) & "," & SplitData(4) & "," & SplitData(5))
                SourceCode = SplitData(7)
                ' The text code is compared as a number. For example, field 7 of "3" writes
                ' A,<field 6>,<field 1>,E-<field 8>,,, while code 7 writes a W line with the
                ' numeric value of field 10. Any other code writes no history line.
                Select Case SourceCode
                    Case 0
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",Z-" & SplitData(8) & ",,,")
                    Case 1
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",B-" & SplitData(8) & ",,,")
                    Case 2
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",D-" & SplitData(8) & ",,,")
                    Case 3
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",E-" & SplitData(8) & ",,,")
                    Case 4
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",G-" & SplitData(8) & ",,,")
                    Case 5
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",I-" & SplitData(8) & ",,,")
                    Case 6
                        PrintLine(HistoryNo, "A," & SplitData(6) & "," & SplitData(1) & ",H-" & SplitData(8) & ",,,")
                    Case 7
                        PrintLine(HistoryNo, "W," & SplitData(6) & "," & SplitData(1) & "," & Val(SplitData(10)) & ",,,")
                End Select

            End If

        Loop

        Finally
        FileClose(FileNo)
        FileClose(TagNo)
        FileClose(HistoryNo)
        End Try


    End Sub

End Module
