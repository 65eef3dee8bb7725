' Shared helpers for colouring forms, tidying option flags and checking herd size. The colour
' routines walk a form's control tree recursively. set_Optflags leaves at most the highest set
' entry among OPT_FLAG 2 to 5. AnimalCountOK counts live records through the shared connection cn.
Option Strict Off
Option Explicit On
Partial Module basHeader
    Public Structure Server_Config
        Dim Provider As String
        Dim IntegratedSecurity As Boolean
        Dim UserID As String
        Dim Password As String
        Dim PersistSecurityInfo As Boolean
        Dim InitialCatalog As String
        Dim DataSource As String
        Dim Security As String
    End Structure
    Public Sub setFormControlsColour(ByRef fname As Object, Optional ByVal incFormBG As Boolean = True)
        If incFormBG Then fname.BackColor = defColour
        setColourRec(fname)
    End Sub
    ''' <summary>
    ''' Late bound (Option Strict Off): any object with a Controls collection works, and containers
    ''' such as panels are recursed into.
    ''' </summary>
    Private Sub setColourRec(ByRef pCtrl As Object)
        Dim sc As String
        For Each ctrl In pCtrl.Controls
            If ctrl.BackColor <> Nothing Then
                sc = UCase(ctrl.Name)
                ' Controls whose upper-cased name contains "BUT" keep their colour, and only those
                ' still on the system "Control" colour are repainted.
                If InStr(sc, "BUT") = 0 Then
                    If ctrl.BackColor.Name = "Control" Then ctrl.BackColor = defColour
                End If
            End If
            If ctrl.Controls.Count > 0 Then
                setColourRec(ctrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' An empty serial clears flags 2 to 5 and sets CHK_TRANS. Otherwise the highest nonzero flag
    ''' clears those below it, e.g. flags 2 and 3 set leaves only 3.
    ''' </summary>
    Public Sub set_Optflags(ByVal serNo As String)
        If serNo = "" Then
            OPT_FLAG(2) = 0 ' belt save
            OPT_FLAG(3) = 0 ' belt save
            OPT_FLAG(4) = 0 ' belt save
            OPT_FLAG(5) = 0 ' belt save
            CHK_TRANS = True
        End If
        If OPT_FLAG(5) Then
            OPT_FLAG(4) = 0
            OPT_FLAG(3) = 0
            OPT_FLAG(2) = 0
        End If
        If OPT_FLAG(4) Then
            OPT_FLAG(3) = 0
        End If
        If OPT_FLAG(3) Then
            OPT_FLAG(2) = 0
        End If
    End Sub
    Public Function AnimalCountOK() As Boolean
        Dim iCount As Integer = 0
        AnimalCountOK = True
        ' One recordset is reused for both tables, so it must be closed before the next Open.
        Dim rs As New ADODB.Recordset
        Dim sql As String
        For Each t As String In {"Cow", "Calf"}
            sql = "SELECT [Ear Number] FROM [" & t & " Records] WHERE [Live Flag] = 'L'"
            rs.Open(sql, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do Until rs.EOF
                iCount += 1
                rs.MoveNext()
            Loop
            rs.Close()
        Next
        ' Strictly below the limit, e.g. App_MxUnits 3 allows 299 live animals, and 300 fails.
        Dim iAllowed As Integer = 100 * App_MxUnits
        AnimalCountOK = (iCount < iAllowed)
        If Not AnimalCountOK Then
            MessageBox.Show("This herd is only licensed for " & iAllowed & " live animals." & vbNewLine &
                    "Contact Solrevo to discuss your options.", "Live animal count issue.",
                    MessageBoxButtons.OK)
        End If
    End Function
End Module
