Imports System.Reflection

Partial Public Class frmMenu2020
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a form by its class name, in any case ("FRMANIMALS", "frmRetagging"), modally through
    ''' its default instance as the legacy menu does. A name that is no form of the program does nothing.
    ''' </summary>
    Private Sub fireForm(ByVal FormName As String)
        Dim FormProperty As PropertyInfo = My.Forms.GetType().GetProperty(FormName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If FormProperty Is Nothing Then Exit Sub
        Dim Target As Form = CType(FormProperty.GetValue(My.Forms, Nothing), Form)
        Target.ShowDialog()
        Target.Dispose()
    End Sub

    Private Sub frmMenu2020_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Where the window opens and its size, to which Reset Form Sizes brings it back.
        fLocn = Location
        fHeight = Height
        fWidth = Width
        ' The Setup entries are named as the legacy window's.
        RiButDataFolder.Text = Replace(frmMenu.ToolStripMenuItemFolderForDataFiles.Text, "&", "")
        RiButSamples.Text = frmMenu.ToolStripMenuItemInstallSampleFiles.Text
        RiChkBoxLegacy.Checked = Get_RegistryKey("UseLegacyMenu") = "1"

        ' The grid's list columns show Cat (animalsTableTypes' index) and aType: a calf's Sex code, a cow's 2 (the
        ' Sex code for female, as the legacy list looks it up) and a bull's Bull Type code past 4 (Load_Animals adds 1
        ' and 3 to it).
        For Ix As Integer = 1 To 3
            catLst.Add(New LongShort(animalsTableTypes(Ix), "", Ix))
        Next
        Add_Codes(sxLst, "Sex", 0)
        Add_Codes(sxLst, "Bull Type", 4)
        For Each Column As DataGridViewComboBoxColumn In {dgvCat, dgvSex}
            Column.DataSource = If(Column Is dgvCat, catLst, sxLst)
            Column.DisplayMember = "LongName"
            Column.ValueMember = "RefName"
        Next
        BS_Animals.DataSource = animalList

        Show_Business()
    End Sub

    ''' <summary>Adds a numeric code table's codes, each raised by Offset, with their descriptions.</summary>
    Private Sub Add_Codes(List As ArrayList, Table As String, Offset As Integer)
        Dim Codes As New ADODB.Recordset

        Codes.Open("SELECT * FROM [" & Table & "] ORDER BY [Code]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not Codes.EOF
            List.Add(New LongShort(Trim(Codes.Fields("Desc").Value), "", Codes.Fields("Code").Value + Offset))
            Codes.MoveNext()
        Loop
        Codes.Close()
    End Sub

    ''' <summary>The open business in the caption, and its animals in the grid.</summary>
    Private Sub Show_Business()
        Text = APP_STRING & " : " & Trim(BusName)
        refresh_grid()
    End Sub

    ''' <summary>
    ''' Saves, as the legacy window does when it closes, the settings this window leaves: the legacy menu choice, which the
    ''' legacy window reads once this one closes, and the grid row height. The business and the temp folder stay as they
    ''' are: the legacy window goes on with them.
    ''' </summary>
    Private Sub frmMenu2020_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Set_RegistryKey("UseLegacyMenu", If(RiChkBoxLegacy.Checked, "1", "0"))
        Set_Defaults()
    End Sub

    ''' <summary>
    ''' The items that carry their form's class name in Value: the globals the form reads are set from the item's Tag as
    ''' the legacy window sets them for the same screen, then the form opens. A Tag ending in a digit names the animals
    ''' (1 bulls, 2 cows, 3 calves): frmAnimals gets them live, or ex-herd after a D; an occurrence screen by group after
    ''' a G, by location after an L, else cows by group in the dairy product and the rest by location. R2 is the reader's
    ''' whole database (FeatureFlag 2 while it is open, the old flag kept in LiveFlag), DR clears the reader, MS and AS
    ''' are the ScotMoves movements and allocation; with no Tag the reader upload is the live one, ScotMoves+ has none.
    ''' </summary>
    Private Sub RiButValue_Click(sender As Object, e As EventArgs) _
            Handles RiOrbCopyData.Click, RiButLive.Click, RiButCows.Click, RiButCalves.Click, RiButBulls.Click,
            RiButDAnimals.Click, RiButDCows.Click, RiButDCalves.Click, RiButDBulls.Click, RiButO03Cows.Click,
            RiButO03Calves.Click, RiButFoster.Click, RiButO19Cows.Click, RiButO19Calves.Click, RiButO13Cows.Click,
            RiButO13Calves.Click, RiButCast.Click, RiButDryOff.Click, RiButO20Cows.Click, RiButO20Calves.Click,
            RiButO05Cows.Click, RiButO05Calves.Click, RiButO05Bulls.Click, RiButDeaths.Click, RiButO22Calves.Click,
            RiButO07Cows.Click, RiButO07Calves.Click, RiButO07Bulls.Click, RiButO09Cows.Click, RiButO09Calves.Click,
            RiButO09Bulls.Click, RiButO11Cows.Click, RiButO11Calves.Click, RiButO11Bulls.Click, RiButO12Cows.Click,
            RiButO12Calves.Click, RiButO12Bulls.Click, RiButPurchases.Click, RiButO14Cows.Click, RiButO14Calves.Click,
            RiButO14Bulls.Click, RiButO16Cows.Click, RiButO16Calves.Click, RiButO16Bulls.Click, RiButO17Cows.Click,
            RiButO17Calves.Click, RiButO17Bulls.Click, RiButO18Cows.Click, RiButO18Calves.Click, RiButO18Bulls.Click,
            RiButO01Cows.Click, RiButO01Calves.Click, RiButO01Bulls.Click, RiButArchive.Click, RiButO02Cows.Click,
            RiButO02Calves.Click, RiButO02Bulls.Click, RiButO10Cows.Click, RiButO10Calves.Click, RiButO10Bulls.Click,
            RiButReTag.Click, RiButO15Cows.Click, RiButO15Calves.Click, RiButO15Bulls.Click, RiButWeighings.Click,
            RiButO21Cows.Click, RiButO21Calves.Click, RiButO21Bulls.Click, RiButBusPar.Click, RiButStartup.Click,
            RiButCoAddDed.Click, RiButCoAlert.Click, RiButCoBreeds.Click, RiButCoCalving.Click, RiButCoColours.Click,
            RiButCoCull.Click, RiButCoHauliers.Click, RiButCoLocn.Click, RiButCoUnits.Click, RiButCoEEs.Click,
            RiButHPCodes.Click, RiButHPPlans.Click, RiButHPDrugs.Click, RiButHPPharmacy.Click, RiButFPGroups.Click,
            RiButFPFeeds.Click, RiButFPFeedplan.Click, RiButBCMSPar.Click, RiButBCMSMov.Click, RiButBCMSDeaths.Click,
            RiButBCMSReg.Click, RiButBCMSAudit.Click, RiButBCMSSubs.Click, RiButOthPrem.Click, RiButOthBSReg.Click,
            RiButScoPar.Click, RiButScoSub.Click, RiButScoAudit.Click, RiButScoBirths.Click, RiButScoWgh.Click,
            RiButScoDisp.Click, RiButScoMov.Click, RiButScoAlloc.Click, RiButSEIDReg.Click, RiButSEIDMov.Click,
            RiButSEIDDeath.Click, RiButEIDPar.Click, RiButEIDtoReader.Click, RiButEIDdbUpload.Click,
            RiButEIDfromReader.Click, RiButEIDclear.Click, RiButEIDamend.Click, RiButEIDTagBuc.Click,
            RiButEIDTag2An.Click, RiButEIDAn2Tag.Click, RiButRepAnimals.Click, RiButRep0Cows.Click,
            RiButRep0Calves.Click, RiButRep0Bulls.Click, RiButRepCodes.Click, RiButRepManReps.Click,
            RiButRepStat.Click, RiButRepFeed.Click, RiButRepSel.Click, RiButRepWeighing.Click, RiButHUpdate.Click,
            RiButHabout.Click
        Dim Item As RibbonItem = CType(sender, RibbonItem)
        Dim Code As String = CStr(Item.Tag) & ""
        Dim Letter As String = Strings.Left(Code, 1)

        If Code Like "*#" And Letter <> "R" Then
            TableName = animalsTableTypes(CInt(Strings.Right(Code, 1))) & " Records"
            If Item.Value = "frmAnimals" Then
                LiveFlag = If(Letter = "D", "D", "L")
                SelectionString = ""
            ElseIf Letter = "G" Or (Letter <> "L" And TableName = "Cow Records" And MilkFlag) Then
                GroupName = "Group"
            Else
                GroupName = "Location"
            End If
        ElseIf Code = "R2" Then
            LiveFlag = ToStr(FeatureFlag)
            FeatureFlag = 2
        ElseIf Code <> "" Then
            LiveFlag = Letter
        ElseIf Item.Value = "frmReaderUpload" Then
            LiveFlag = "L"
        ElseIf Item.Value = "frmScotEIDMovements" Then
            LiveFlag = ""
        End If

        Call fireForm(Item.Value)
        If Code = "R2" Then FeatureFlag = CShort(Val(LiveFlag))
    End Sub

    ''' <summary>
    ''' The items that do what the legacy window's menu item of the same name does: its code runs (Backup and Restore
    ''' with the business closed, Import from BCMS into an empty business only), then this window shows the business
    ''' open after it.
    ''' </summary>
    Private Sub RiOrbLegacy_Click(sender As Object, e As EventArgs) Handles RiOrbNewBus.Click, RiOrbChBus.Click,
            RiQButChBus.Click, RiOrbDelBus.Click, RiButDataFolder.Click, RiButSamples.Click, RiOrbBackup.Click,
            RiOrbRestore.Click, RiButUtilImp.Click
        With frmMenu
            Dim Items As New Dictionary(Of Object, ToolStripItem) From {
                {RiOrbNewBus, .ToolStripMenuItemNewBusiness}, {RiOrbChBus, .ToolStripMenuItemChangeBusiness},
                {RiQButChBus, .ToolStripMenuItemChangeBusiness}, {RiOrbDelBus, .ToolStripMenuItemDeleteBusiness},
                {RiButDataFolder, .ToolStripMenuItemFolderForDataFiles}, {RiButSamples, .ToolStripMenuItemInstallSampleFiles},
                {RiOrbBackup, .ToolStripMenuItemBackupData}, {RiOrbRestore, .ToolStripMenuItemRestoreData},
                {RiButUtilImp, .ToolStripMenuItemImportFromBCMS}}
            Items(sender).PerformClick()
        End With
        Show_Business()
    End Sub

    ''' <summary>
    ''' Exit ends the program as the legacy window's Exit does, once this window has closed and the legacy window is
    ''' back in its own message loop (closed from within this one, Mono leaves the program running without windows).
    ''' </summary>
    Private Sub RiOrbMexit_Click(sender As Object, e As EventArgs) Handles RiOrbMexit.Click, RiQButExit.Click
        Close()
        frmMenu.BeginInvoke(New MethodInvoker(AddressOf frmMenu.ToolStripMenuItemExit.PerformClick))
    End Sub

End Class
