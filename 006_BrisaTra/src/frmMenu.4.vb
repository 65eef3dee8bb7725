' Handles selection in the menu tree of frmMenu by turning the selected node's caption into an
' action. The caption is matched against fixed texts. Herd, ex-herd and folder nodes refresh the
' right-hand view through ViewAnimals, ViewFolders or ViewListView. Most other captions open a
' modal dialog and dispose it once it closes. Some dialogs open only after a guard function
' returns True, and several share one form that is told apart by the shared LiveFlag value set
' just before it opens. After a dialog, the tree selection moves back to the node's parent, and
' the print and refresh buttons show only for captions containing "Herd".
Imports BrisaTra.basFiles
Imports BrisaTra.basGeneral
Imports BrisaTra.basHeader
Imports BrisaTra.basData
Imports BrisaTra.basDatabase

Imports System.Data.SqlServerCe
Imports System.Math

Imports System.Windows.Forms

Partial Public Class frmMenu
    Inherits System.Windows.Forms.Form

#Region "TreeView"

    ''' <summary>
    ''' The work depends only on e.Node.Text, so two nodes with the same caption behave the same
    ''' wherever they sit in the tree.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Stays True for captions that open a dialog or match nothing. It is set to False for
        ' captions that change the main view, so those nodes keep the selection.
        Dim bShow As Boolean = True

        ' The z-order is reset on every selection, before any branch runs. Each branch therefore
        ' starts with the list view and picture box on top.
        ClassListView2.BringToFront()
        PictureBox1.BringToFront()

        ' Select Case takes the first matching Case only. The order of the cases matters if a
        ' caption equals more than one of them, for example if BusName held a text also listed
        ' below.
        Select Case e.Node.Text

            ' A node whose caption equals BusName does nothing and keeps its selection.
            Case BusName
                bShow = False

            Case "Cows in Herd", "Calves in Herd", "Bulls in Herd"
                ViewAnimals(e.Node.Text)
                bShow = False

            ' Each dialog branch follows the same pattern: ShowDialog blocks until the form
            ' closes, then Dispose releases it. Because these are default form instances, the next
            ' selection gets a freshly created form instead of the closed one.
            Case "Inseminators"
                frmInseminators.ShowDialog()
                frmInseminators.Dispose()

            Case "Ex Herd Cows", "Ex Herd Calves", "Ex Herd Bulls"
                ViewAnimals(e.Node.Text)
                bShow = False

            Case "Business Parameters"
                frmParameters.ShowDialog()
                frmParameters.Dispose()

            Case "Addition and Deduction Codes"
                frmAdditionDeductionCodes.ShowDialog()
                frmAdditionDeductionCodes.Dispose()

            Case "Alert Codes"
                frmAlertCodes.ShowDialog()
                frmAlertCodes.Dispose()

            Case "Breed Codes"
                frmBreedCodes.ShowDialog()
                frmBreedCodes.Dispose()

            Case "Calving Codes"
                frmCalvingCodes.ShowDialog()
                frmCalvingCodes.Dispose()

            Case "Colour Codes"
                frmColourCodes.ShowDialog()
                frmColourCodes.Dispose()

            Case "Cull Codes"
                frmCullCodes.ShowDialog()
                frmCullCodes.Dispose()

            Case "Drug Codes"
                frmDrugCodes.ShowDialog()
                frmDrugCodes.Dispose()

            Case "Haulier Codes"
                frmHaulierCodes.ShowDialog()
                frmHaulierCodes.Dispose()

            Case "Health Codes"
                frmHealthCodes.ShowDialog()
                frmHealthCodes.Dispose()

            Case "Health Plan"
                frmHealthPlan.ShowDialog()
                frmHealthPlan.Dispose()

            Case "Location Codes"
                frmLocationCodes.ShowDialog()
                frmLocationCodes.Dispose()

            Case "Pharmacy"
                frmPharmacy.ShowDialog()
                frmPharmacy.Dispose()

            Case "Startup Checks"
                frmStartupChecks.ShowDialog()
                frmStartupChecks.Dispose()

            Case "Unit Codes"
                frmUnitCodes.ShowDialog()
                frmUnitCodes.Dispose()

            Case "Management Groups"
                frmGroupCodes.ShowDialog()
                frmGroupCodes.Dispose()

            Case "Feeds"
                frmFeeds.ShowDialog()
                frmFeeds.Dispose()

            Case "Feed Plan"
                frmFeedPlan.ShowDialog()
                frmFeedPlan.Dispose()

            Case "Daily Total Milk"
                frmDailyMilk.ShowDialog()
                frmDailyMilk.Dispose()

            Case "Herd Milk Analysis"
                frmHerdMilkAnalysis.ShowDialog()
                frmHerdMilkAnalysis.Dispose()

            Case "Feed Usage"
                frmFeedUsage.ShowDialog()
                frmFeedUsage.Dispose()

            Case "Milk Recording"
                frmMilkRecording.ShowDialog()
                frmMilkRecording.Dispose()

            Case "Period End"
                frmPeriodEnd.ShowDialog()
                frmPeriodEnd.Dispose()

            Case "Weekly Reports"
                frmWeeklyReports.ShowDialog()
                frmWeeklyReports.Dispose()

            Case "Re-Calculate Action List"
                frmActionList.ShowDialog()
                frmActionList.Dispose()

            Case "BCMS Parameters"
                frmBCMSParameters.ShowDialog()
                frmBCMSParameters.Dispose()

            Case "BCMS Movements"
                ' The form opens only if the guard returns True for this node's own caption.
                ' Otherwise the selection still moves to the parent through bShow.
                If IsSet_BCMSParameters("BCMS Movements") Then
                    frmBCMSMovements.ShowDialog()
                    frmBCMSMovements.Dispose()
                End If

            Case "BCMS Deaths"
                If IsSet_BCMSParameters("BCMS Deaths") Then
                    frmBCMSDeaths.ShowDialog()
                    frmBCMSDeaths.Dispose()
                End If

            Case "BCMS Registrations"
                If IsSet_BCMSParameters("BCMS Registrations") Then
                    frmBCMSRegistrations.ShowDialog()
                    frmBCMSRegistrations.Dispose()
                End If

            Case "BCMS Audit"
                If IsSet_BCMSParameters("BCMS Audit") Then
                    frmBCMSAudit.ShowDialog()
                    frmBCMSAudit.Dispose()
                End If

            ' Unlike the BCMS movement, death, registration and audit entries, these three open
            ' without a parameter check.
            Case "Beef Calf Premium"
                frmBCMSPremiums.ShowDialog()
                frmBCMSPremiums.Dispose()

            Case "Society Registrations"
                frmSocietyRegistrations.ShowDialog()
                frmSocietyRegistrations.Dispose()

            Case "BCMS Submissions"
                frmBCMSSubmissions.ShowDialog()
                frmBCMSSubmissions.Dispose()

            Case "ScotEID Parameters"
                frmScotEIDParameters.ShowDialog()
                frmScotEIDParameters.Dispose()

            Case "BES Births"
                ' The BES and ScotMoves dialogs are gated by IsSet_BESParameters, which is passed
                ' a caption naming the check to make.
                If IsSet_BESParameters("BES Births") Then
                    frmScotEIDBirths.ShowDialog()
                    frmScotEIDBirths.Dispose()
                End If

            Case "BES Disposals"
                If IsSet_BESParameters("BES Disposals") Then
                    frmScotEIDDisposals.ShowDialog()
                    frmScotEIDDisposals.Dispose()
                End If

            Case "BES Weighings"
                If IsSet_BESParameters("BES Weighings") Then
                    frmScotEIDWeighings.ShowDialog()
                    frmScotEIDWeighings.Dispose()
                End If

            Case "ScotMoves Allocate Cattle"
                ' All three movement entries below share one form and pass the same check caption,
                ' "ScotMoves Movements". They differ only in the LiveFlag value set before the
                ' form opens: "A" here, "M" for Movements and an empty string for ScotMoves+.
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = "A"
                    frmScotEIDMovements.ShowDialog()
                    frmScotEIDMovements.Dispose()
                End If

            Case "ScotMoves Movements"
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = "M"
                    frmScotEIDMovements.ShowDialog()
                    frmScotEIDMovements.Dispose()
                End If

            Case "ScotMoves+ Movements"
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = ""
                    frmScotEIDMovements.ShowDialog()
                    frmScotEIDMovements.Dispose()
                End If

            Case "ScotMoves+ Deaths"
                ' The deaths and registrations entries pass their own captions to the check, not
                ' the movements caption.
                If IsSet_BESParameters("ScotMoves+ Deaths") Then
                    frmScotEIDDeaths.ShowDialog()
                    frmScotEIDDeaths.Dispose()
                End If

            Case "ScotMoves+ Registrations"
                If IsSet_BESParameters("ScotMoves+ Registrations") Then
                    frmScotEIDRegistrations.ShowDialog()
                    frmScotEIDRegistrations.Dispose()
                End If

            Case "ScotMoves Audit"
                If IsSet_BESParameters("ScotMoves Audit") Then
                    frmScotEIDAudit2021.ShowDialog()
                    frmScotEIDAudit2021.Dispose()
                End If

            Case "ScotEID Submissions"
                ' Submissions opens without a check, like the BCMS submissions entry.
                frmScotEIDSubmissions.ShowDialog()
                frmScotEIDSubmissions.Dispose()

            Case "Yield Breakdowns"
                frmYieldBreakdowns.ShowDialog()
                frmYieldBreakdowns.Dispose()

            Case "Quota and Milk Prices"
                frmMilkQuota.ShowDialog()
                frmMilkQuota.Dispose()

            Case "Future Calving Schedule"
                frmCalvingSchedule.ShowDialog()
                frmCalvingSchedule.Dispose()

            Case "Cows in Milk"
                frmCowsInMilk.ShowDialog()
                frmCowsInMilk.Dispose()

            Case "Future Yield Schedule"
                frmFutureYieldSchedule.ShowDialog()
                frmFutureYieldSchedule.Dispose()

            Case "Predictions Against Actuals"
                frmPredictionsAgainstActuals.ShowDialog()
                frmPredictionsAgainstActuals.Dispose()

            Case "Monthly Figures"
                frmMonthlyFigures.ShowDialog()
                frmMonthlyFigures.Dispose()

            Case "Milk Yields and Quality"
                frmGraphicsMilkYields.ShowDialog()
                frmGraphicsMilkYields.Dispose()

            Case "Lactation Curves"
                frmGraphicsLactationCurves.ShowDialog()
                frmGraphicsLactationCurves.Dispose()

            Case "Milk Yields and Quota"
                frmGraphicsMilkYieldsQuota.ShowDialog()
                frmGraphicsMilkYieldsQuota.Dispose()

            Case "Fertility Based"
                frmGraphicsFertilityBased.ShowDialog()
                frmGraphicsFertilityBased.Dispose()

            Case "Fertility 'Q' Graph"
                frmGraphicsQGraph.ShowDialog()
                frmGraphicsQGraph.Dispose()

            Case "Production Based by Calving Month"
                frmGraphicsByCalvingMonth.ShowDialog()
                frmGraphicsByCalvingMonth.Dispose()

            Case "Production Based by Calving Date"
                frmGraphicsByCalvingDate.ShowDialog()
                frmGraphicsByCalvingDate.Dispose()

            Case "Production Based from Monthly Figures"
                frmGraphicsFromMonthlyFigures.ShowDialog()
                frmGraphicsFromMonthlyFigures.Dispose()

            Case "Individual Animal Curves"
                frmGraphicsAnimalCurves.ShowDialog()
                frmGraphicsAnimalCurves.Dispose()

            Case "Reader Settings"
                frmReaderSetup.ShowDialog()
                frmReaderSetup.Dispose()

            Case "Download to Reader"
                frmReaderDownload.ShowDialog()
                frmReaderDownload.Dispose()

            Case "Download Database to Reader"
                ' FeatureFlag is saved as text in LiveFlag, forced to 2 while the download form is
                ' open, then read back with Val. For example, a FeatureFlag of 1 becomes "1", the
                ' dialog runs with 2, and Val("1") sets it back to 1. Any earlier LiveFlag value
                ' is overwritten by this step.
                LiveFlag = ToStr(FeatureFlag)
                FeatureFlag = 2
                frmReaderDownload.ShowDialog()
                frmReaderDownload.Dispose()
                FeatureFlag = Val(LiveFlag)

            Case "Upload from Reader"
                ' The upload form opens only when IsReaderUpload_OK returns True, and it is given
                ' "L" in LiveFlag.
                If IsReaderUpload_OK() Then
                    LiveFlag = "L"
                    frmReaderUpload.ShowDialog()
                    frmReaderUpload.Dispose()
                End If


            Case "Clear Reader"
                ' Uses the same upload form as the entry above, but with "D" in LiveFlag and no
                ' IsReaderUpload_OK check.
                LiveFlag = "D"
                frmReaderUpload.ShowDialog()
                frmReaderUpload.Dispose()

            Case "Amend Read Animals"
                frmReaderDetails.ShowDialog()
                frmReaderDetails.Dispose()

            Case "Import Tag Bucket Disk"
                frmImportTagBucket.ShowDialog()
                frmImportTagBucket.Dispose()

            Case "Allocate Tags to Animals"
                frmAllocateTagsToAnimals.ShowDialog()
                frmAllocateTagsToAnimals.Dispose()

            Case "Allocate Animals to Tags"
                frmAllocateAnimalsToTags.ShowDialog()
                frmAllocateAnimalsToTags.Dispose()

            Case "Pocket PC Setup"
                frmMobileSetup.ShowDialog()
                frmMobileSetup.Dispose()

            Case "Download to Pocket PC"
                ' Only the download is gated by IsValid_MobileDownload; the upload below opens
                ' unconditionally.
                If IsValid_MobileDownload() Then
                    frmMobileDownload.ShowDialog()
                    frmMobileDownload.Dispose()
                End If

            Case "Upload from Pocket PC"
                frmMobileUpload.ShowDialog()
                frmMobileUpload.Dispose()

            Case "Cow Reports"
                frmCowReports.ShowDialog()
                frmCowReports.Dispose()

            Case "Calf Reports"
                frmCalfReports.ShowDialog()
                frmCalfReports.Dispose()

            Case "Bull Reports"
                frmBullReports.ShowDialog()
                frmBullReports.Dispose()

            Case "Code Lists"
                frmCodeListReports.ShowDialog()
                frmCodeListReports.Dispose()

            Case "Management Reports"
                frmManagementReports.ShowDialog()
                frmManagementReports.Dispose()

            Case "Statutory Reports"
                frmStatutoryReports.ShowDialog()
                frmStatutoryReports.Dispose()

            Case "Feed Reports"
                frmFeedReports.ShowDialog()
                frmFeedReports.Dispose()

            Case "Selective Reporting"
                frmSelectiveReports.ShowDialog()
                frmSelectiveReports.Dispose()

            Case "Weighing Reports"
                frmWeighingReports.ShowDialog()
                frmWeighingReports.Dispose()

            ' These captions are folder nodes. ViewFolders fills the main view for the folder and
            ' the node keeps its selection.
            Case "Animal Records", "Animal Occurrences", "Milk Occurrences", "Yield Prediction", "Maintenance Routines", "Feeding Parameters", "BCMS", "ScotEID", "Graphics", "Harbro", "Electronic Identification", "Windows Mobile", "Reports"
                ViewFolders(e.Node.Text)
                bShow = False

            Case Else
                ' Any other non-blank caption is treated as a list to show. A blank or
                ' whitespace-only caption leaves bShow True, so the selection moves to the parent.
                If Trim(e.Node.Text) <> "" Then
                    ViewListView(e.Node.Text)
                    bShow = False
                End If
        End Select

        ' InStr returns the 1-based position of "Herd", or 0 when it is absent. "Cows in Herd"
        ' gives 9 and "Ex Herd Cows" gives 4, so both show the buttons. "Herd Milk Analysis" gives
        ' 1, so the buttons also show after that dialog.
        ToolStripButtonPrint.Visible = InStr(1, e.Node.Text, "Herd") <> 0
        ' The refresh button always follows the print button's visibility.
        ToolStripButtonRefresh.Visible = ToolStripButtonPrint.Visible

        ' Moving the selection to the parent means the same dialog node can be clicked again,
        ' because AfterSelect is raised only when the selection changes. Setting SelectedNode
        ' raises AfterSelect again for the parent and runs it through this handler. For a root
        ' node, Parent is Nothing and the selection is cleared.
        If bShow Then TreeView1.SelectedNode = e.Node.Parent
    End Sub

#End Region


End Class
