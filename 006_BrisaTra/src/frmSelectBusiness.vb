' Builds a list of the businesses found on disk by checking numbered business folders, reading
' each one's name and holding number from its database, and binding the list to BS_Herds for the
' grid. OK or a double-click writes the chosen row's cdHerdNo to BusNum and closes the form, while
' Cancel closes it without changing BusNum. The shared Params recordset and cn2 connection are
' reused for every folder, so each must be closed before the next Open.
Imports Microsoft.SqlServer.Management.Controls

Public Class frmSelectBusiness

    Dim Params As New ADODB.Recordset
    Dim cn2 As New ADODB.Connection
    Dim busList As New SortableBindingList(Of tpoHerdList)()

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Position is -1 when the list is empty, so OK then does nothing and the form stays open.
        If BS_Herds.Position >= 0 Then
            BusNum = BS_Herds.Current.cdHerdNo
            Me.Close()
        End If

    End Sub

    Private Sub frmSelectBusiness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BusinessDB As String
        Dim FlNum As Short
        Dim BusCnt As Short

        Text = APP_STRING & ": Select a Business"
        setFormControlsColour(Me, True)

        FlNum = FreeFile()
        busList.Clear()
        FileOpen(FlNum, NAMES_FILE, OpenMode.Random, OpenAccess.Default, OpenShare.Default, 32)
        Try

        ' Folders are numbered from 1 to mxBusNo, so with mxBusNo 3 the paths use BUS1, BUS2 and
        ' BUS3 under DATA_PATH. A missing database skips that number, so cdHerdNo keeps the folder
        ' number even when there are gaps.
        For BusCnt = 1 To mxBusNo
            BusinessDB = DATA_PATH & "BUS" & CStr(BusCnt) & "\" & PRODUCT & ".MDB"
            If My.Computer.FileSystem.FileExists(BusinessDB) Then
                'the database exists...
                cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BusinessDB, "", "", -1)
                Params.Open("SELECT * FROM [Business Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, -1)
                ' Only the first row of Business Parameters is read.
                Dim br As New tpoHerdList With {.cdHerdNo = BusCnt, .Name = Params.Fields("Business Name").Value, .BreedingNumber = Params.Fields("Holding Number").Value}
                busList.Add(br)
                Params.Close()
                cn2.Close()
            End If
        Next
        BS_Herds.DataSource = busList
        Finally
            ' If an open or read throws partway through the loop, the shared recordset and
            ' connection are still closed here, and the numbered file is released.
            If Params.State <> ADODB.ObjectStateEnum.adStateClosed Then Params.Close()
            If cn2.State <> ADODB.ObjectStateEnum.adStateClosed Then cn2.Close()
            FileClose(FlNum)
        End Try

        ' Check licence usage...
        If busList.Count > App_MxBusU Then
            MessageBox.Show("This system is only licensed for " & CStr(App_MxBusU) & " herds." & vbCrLf &
                            "Contact Solrevo to discuss your options.", "Invalid System Usage.", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub DGV_Herds_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Herds.CellDoubleClick
        Dim indx As Integer = e.RowIndex
        ' Header double-clicks give a RowIndex of -1 and are ignored. Unlike OK, this path also
        ' sets DialogResult to OK.
        If indx >= 0 AndAlso indx < BS_Herds.Count Then
            BusNum = BS_Herds.Current.cdHerdNo
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
End Class
