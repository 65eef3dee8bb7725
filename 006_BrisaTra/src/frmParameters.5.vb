Partial Public Class frmParameters

    ''' <summary>
    ''' Lists the businesses calf records can go to after "(Please Select)", one item per business
    ''' number up to the highest in use (blank where a number is free), so that an item's index is
    ''' its business number, the value saved as [Calf Business Number].
    ''' </summary>
    Private Sub Get_BusinessList()
        ComboBoxBusiness.Items.Clear()
        ComboBoxBusiness.Items.Add("(Please Select)")
        For Each Business In Get_Businesses()
            Do While ComboBoxBusiness.Items.Count < Business.Key
                ComboBoxBusiness.Items.Add("")
            Loop
            ComboBoxBusiness.Items.Add(Business.Value)
        Next

    End Sub

    ''' <summary>
    ''' Lists the location codes of the business chosen in ComboBoxBusiness, as Load_Codes lists
    ''' them (description padded to 70, then the code), after "(Please Select)".
    ''' </summary>
    Private Sub Get_LocationList()
        Dim BusinessDB As String = DATA_PATH & "BUS" & CStr(ComboBoxBusiness.SelectedIndex) & "\" & PRODUCT & ".MDB"
        Dim cnBus As New ADODB.Connection
        Dim Codes As New ADODB.Recordset

        ComboBoxDefaultLocation.Items.Clear()
        ComboBoxDefaultLocation.Items.Add("(Please Select)")
        If ComboBoxBusiness.SelectedIndex < 1 OrElse Not My.Computer.FileSystem.FileExists(BusinessDB) Then Exit Sub
        cnBus.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BusinessDB, "", "", -1)
        Codes.Open("SELECT * FROM [Location Codes] ORDER BY [Code] ASC", cnBus, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not Codes.EOF
            If Codes.Fields("Omit from Occurrences").Value = 0 Then ComboBoxDefaultLocation.Items.Add(LSet(Codes.Fields("Desc").Value, 70) & Codes.Fields("Code").Value)
            Codes.MoveNext()
        Loop
        Codes.Close()
        cnBus.Close()

    End Sub

End Class
