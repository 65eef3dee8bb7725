''' <summary>
''' Produces the future yield schedule report. Do_YieldSchedule runs Merge_YieldSchedule, which
''' allocates the module arrays and fills YL from the Yield Breakdowns rows of the set chosen on
''' frmFutureYieldSchedule, then Print_YieldSchedule, which fills the other arrays through
''' Print_Yields and writes computed rows to Monthly Yields and Yield Totals, and then opens the
''' report. The arrays are module state shared by these subs, and Merge_YieldSchedule is the only
''' place they are allocated, so it must run first. Column indexes combine a type of 0 or 1 with a
''' position n as 12 * type + n, giving 1 to 24.
''' </summary>
Module rptYieldSchedule

  Dim CAL() As Single
  Dim CUL(,) As Single
  Dim DRY(,) As Single
  Dim M9() As Single
  Dim CMAT(,) As Single
  Dim DMAT() As Single
  Dim LMAT() As Single
  Dim Y305(,) As Single
  Dim YL(,) As Single
  ''' <summary>
  ''' Start date read from Yield Parameters; its month and year seed the ten-month run.
  ''' </summary>
  Dim RDAT As Date

  Public Sub Do_YieldSchedule(ByVal Heading1 As String, ByVal Heading2 As String, ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)

    Try

      ErrorFlag = False
      Cursor.Current = Cursors.WaitCursor

      Merge_YieldSchedule()
      Print_YieldSchedule()

      View_Report("Future Yield Schedule", "YLDREP5", Heading1, Heading2, "", Destination, Copies, 0, "", "", "", 100, False, PrinterName)

      Cursor.Current = Cursors.Default
      frmMessage.Dispose()

    Catch ex As Exception

      ErrorFlag = True
      Cursor.Current = Cursors.Default
      MessageBox.Show(Err.Description, "Future Yield Schedule", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      frmMessage.Dispose()

    End Try

  End Sub

  Public Sub Merge_YieldSchedule()

    Dim T As Short
    Dim N As Short
    Dim i As Short
    Dim Y As Short
    Dim iSQL As String
    Dim iRst As New ADODB.Recordset
    Dim iSet As New ADODB.Recordset

    ' ReDim discards earlier contents, so each run starts from zeros and any sequence or column
    ' without a database row stays 0 in the calculations.
    ReDim CAL(0 To 24), CUL(0 To 12, 0 To 24), DRY(0 To 12, 0 To 24), M9(0 To 24), CMAT(0 To 12, 0 To 24), DMAT(0 To 24), LMAT(0 To 24), Y305(0 To 24, 0 To 2), YL(0 To 12, 0 To 24)

    For T = 0 To 1

      For i = 1 To 12

        ' LSet pads or cuts the chosen set number to six characters, so A12 becomes A12 followed
        ' by three spaces, and single quotes are doubled to keep the value inside the SQL literal.
        iSQL = "SELECT * FROM [Yield Breakdowns] WHERE [Set Number] = '" & Replace(LSet(CStr(frmFutureYieldSchedule.ComboBoxSetNumber.SelectedItem), 6), "'", "''") & "'"
        iSQL = iSQL & " AND [Type] = " & CStr(T) & " AND [Sequence] = " & CStr(i)

        iSet.Open(iSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        If iSet.EOF = False Then

          For N = 1 To 12
            Y = 12 * T + N
            ' Str puts a leading space before positive numbers, so Str(3) gives " 3" and the field
            ' read is "Value 3"; for T = 1 and N = 3 the value lands in column Y = 15.
            YL(i, Y) = iSet.Fields("Value" & Str(N)).Value
          Next N

        End If

        iSet.Close()

      Next i

    Next T

  End Sub
  Public Sub Print_YieldSchedule()

    Dim i As Short
    Dim M As Short
    Dim n As Integer
    Dim T As Short
    Dim wMonth As Short
    Dim wYear As Short
    Dim iSQL As String
    Dim Z As Short
    Dim iSet As New ADODB.Recordset
    Dim iSet1 As New ADODB.Recordset
    Dim iSet2 As New ADODB.Recordset

    ' Only the first row is read; if the table is empty, reading the field fails and the error
    ' reaches Do_YieldSchedule's Catch.
    iSet1.Open("SELECT * FROM [Yield Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
    RDAT = iSet1.Fields("Yield Date").Value
    iSet1.Close()


    ' Arguments are the table, how many sequences, how many Value columns, and which array
    ' receives them.
    Print_Yields("Yield In Milk", 10, 12, 0)
    Print_Yields("Yield Dried Off", 10, 12, 1)
    Print_Yields("Yield Culled", 10, 12, 2)
    Print_Yields("Yield Calvings", 10, 1, 3)
    Print_Yields("Yield Dry", 10, 1, 4)
    Print_Yields("Yield Culls", 10, 1, 5)
    Print_Yields("Yield 305", 1, 12, 6)

    n = 0
    Show_Status("Processing", "Future Yield Schedule", 20, False)
    For T = 0 To 1

      ' Reset for each type so both types cover the same ten months starting at RDAT's month.
      wMonth = Month(RDAT)
      wYear = Year(RDAT)

      For i = 1 To 10


        ' Rolls past December: with RDAT in November, i = 1 and 2 give months 11 and 12, and i = 3
        ' gives month 1 of the next year.
        If wMonth > 12 Then
          wMonth = wMonth - 12
          wYear = wYear + 1
        End If

        'Create or update monthly entry
        iSQL = "SELECT * FROM [Monthly Yields] WHERE [Year] = " & CStr(wYear)
        iSQL = iSQL & " AND [Month] = " & CStr(wMonth) & " AND [Sequence] = 2"
        iSet.Open(iSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        ' Update-or-insert: a missing row is added, and the key fields are then written whether
        ' the row is new or existing.
        If iSet.EOF = True Then iSet.AddNew()
        iSet.Fields("Year").Value = wYear
        iSet.Fields("Month").Value = wMonth
        iSet.Fields("Sequence").Value = 2

        'Create or update yield entries
        iSQL = "SELECT * FROM [Yield Totals] WHERE [Type] = " & CStr(T) & " AND [Sequence] = " & CStr(i)
        iSet2.Open(iSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If iSet2.EOF = True Then iSet2.AddNew()
        iSet2.Fields("Type").Value = T
        iSet2.Fields("Sequence").Value = i

        'Carry out yield calculations
        For M = 1 To 12
          Z = 12 * T + M
          ' YL for the calendar month times the 305 yield times the in-milk value, over 100,
          ' rounded to two places; YL 50, Y305 10 and CMAT 20 give 50 * 10 * 20 / 100 = 100.
          iSet2.Fields("Value" & Str(M)).Value = Math.Round(YL(wMonth, Z) * Y305(Z, 1) * CMAT(i, Z) / 100, 2)
          iSet.Fields("Quantity" & Str(Z)).Value = iSet2.Fields("Value" & Str(M)).Value
          iSet.Fields("Value" & Str(Z)).Value = CMAT(i, Z)
        Next M
        iSet.Fields("Total Dry").Value = DMAT(i + 12)
        iSet.Fields("Total Culled").Value = LMAT(i + 12)
        iSet.Fields("Total Purchased").Value = CAL(i)
        iSet.Fields("Total Entries").Value = 1

        iSet.Update()
        iSet.Close()

        iSet2.Update()
        iSet2.Close()
        wMonth = wMonth + 1

        ' n runs 0 to 19 over two types of ten months, the twenty steps passed to Show_Status.
        Call Update_Status(n)
        n = n + 1

      Next i

    Next T

  End Sub
  ''' <summary>
  ''' Options 0 to 2 fill two-dimensional arrays by sequence and column; 3 to 5 fill one-dimensional
  ''' arrays at k = 12 * M + T, one value per sequence, hence one column in those calls; 6 fills
  ''' Y305 by column from sequence 1 only.
  ''' </summary>
  Private Sub Print_Yields(ByVal Table1 As String, ByVal Y As Short, ByVal Z As Short, ByVal Options As Short)
    Dim M As Short
    Dim T As Short
    Dim X As Single
    Dim iSQL As String
    Dim i As Short
    Dim j As Short
    Dim k As Short
    Dim iSet As New ADODB.Recordset

    For M = 0 To 1
      For T = 1 To Y


        iSQL = "SELECT * FROM [" & Table1 & "] WHERE [Type] = " & CStr(M)
        iSQL = iSQL & " AND [Sequence] = " & CStr(T)

        iSet.Open(iSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        If iSet.EOF = False Then

          For i = 1 To Z
            j = 12 * M + i
            k = 12 * M + T

            X = iSet.Fields("Value" & Str(i)).Value

            Select Case Options
              Case 0
                CMAT(T, j) = X
              Case 1
                DRY(T, j) = X
              Case 2
                CUL(T, j) = X
              Case 3
                CAL(k) = X
              Case 4
                DMAT(k) = X
              Case 5
                LMAT(k) = X
              Case 6
                Y305(j, 1) = X
            End Select

          Next i
        End If
        iSet.Close()
      Next T
    Next M

  End Sub
End Module
