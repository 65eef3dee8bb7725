' Turns a click on the menu list view into an action, keyed on the text of the selected item. Most
' entries open a modal dialog, which is disposed as soon as it closes. A few entries instead pass
' the text to ViewAnimals or ViewListView. Before some dialogs open, shared values such as
' LiveFlag, TableName, SelectionString, GroupName and FeatureFlag are set, so they are in place
' while that dialog runs. In a multi-column list, the item's Tag is first split into those fields
' and the animals dialog is shown. The entries under an "Occurrence" column header go to a nested
' selection that first works out TableName and GroupName.
Partial Public Class frmMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects at least one selected item, because SelectedItems.Item(0) is read with no count
    ''' check. The whole dispatch depends on the exact item text, so renaming a menu entry means
    ''' changing the matching Case string as well.
    ''' </summary>
    Private Sub ClassListView1_Click(sender As Object, e As EventArgs) Handles ClassListView1.Click

        Dim SelectedString As String

        ' The wait cursor covers the whole dispatch, including the time any modal dialog is open.
        ' It is only put back at the end of the handler, so an exception thrown on the way leaves
        ' it unchanged.
        Cursor.Current = Cursors.WaitCursor

        ' Read once and used as the key for every Case below, including the nested occurrence
        ' selection.
        SelectedString = ClassListView1.SelectedItems.Item(0).Text
        ' A multi-column list carries a fixed-width Tag on each item. Character 1 is the live
        ' flag, characters 2 to 13 are the table name, and characters 14 to 23 are the selection,
        ' each trimmed of padding. For example, a Tag of "X" + "Cows" padded to 12 + "123" gives
        ' LiveFlag "X", TableName "Cows" and SelectionString "123". A Tag shorter than these
        ' positions gives empty strings for the missing fields.
        If ClassListView1.Columns.Count > 1 Then
            ' Settings the Selecton Values
            LiveFlag = Microsoft.VisualBasic.Left(CStr(ClassListView1.SelectedItems.Item(0).Tag), 1)
            TableName = Trim(Mid(CStr(ClassListView1.SelectedItems.Item(0).Tag), 2, 12))
            SelectionString = Trim(Mid(CStr(ClassListView1.SelectedItems.Item(0).Tag), 14, 10))
            ' ShowDialog blocks until the animals form closes. Disposing it afterwards means the
            ' next My.Forms access builds a new instance instead of reusing the closed one. The
            ' same show-then-dispose pair is used for every dialog below.
            My.Forms.frmAnimals.ShowDialog()
            My.Forms.frmAnimals.Dispose()
            ' Clearing the selection after the dialog keeps a stale value from reaching a later
            ' dialog. The item text still goes through the Select Case below, so a multi-column
            ' item whose text matches a case also triggers that case.
            SelectionString = ""
        End If

        ' Each Case compares the full item text, and the first match wins. Text with no match
        ' falls to Case Else, where only occurrence lists are handled.
        Select Case SelectedString
            ' HERD MANAGEMENT - VISUALISE
            Case "Cows in Herd", "Calves in Herd", "Bulls in Herd"
                ' The herd views pass the item text on to ViewAnimals, which decides what to list
                ' from it. They open no dialog here.
                ViewAnimals(SelectedString)
            Case "Inseminators"
                My.Forms.frmInseminators.ShowDialog()
                My.Forms.frmInseminators.Dispose()
            Case "Ex Herd Cows", "Ex Herd Calves", "Ex Herd Bulls"
                ViewAnimals(SelectedString)
            Case "Cow Occurrences", "Calf Occurrences", "Bull Occurrences"
                ' Occurrence headings refill the list through ViewListView instead of opening a
                ' form. The list's first column header is what Case Else checks later.
                ViewListView(SelectedString)
                ' HERD MANAGEMENT - CODE LISTS
            Case "Business Parameters"
                My.Forms.frmParameters.ShowDialog()
                My.Forms.frmParameters.Dispose()
            Case "Addition and Deduction Codes"
                My.Forms.frmAdditionDeductionCodes.ShowDialog()
                My.Forms.frmAdditionDeductionCodes.Dispose()
            Case "Alert Codes"
                My.Forms.frmAlertCodes.ShowDialog()
                My.Forms.frmAlertCodes.Dispose()
            Case "Breed Codes"
                My.Forms.frmBreedCodes.ShowDialog()
                My.Forms.frmBreedCodes.Dispose()
            Case "Calving Codes"
                My.Forms.frmCalvingCodes.ShowDialog()
                My.Forms.frmCalvingCodes.Dispose()
            Case "Colour Codes"
                My.Forms.frmColourCodes.ShowDialog()
                My.Forms.frmColourCodes.Dispose()
            Case "Cull Codes"
                My.Forms.frmCullCodes.ShowDialog()
                My.Forms.frmCullCodes.Dispose()
            Case "Drug Codes"
                My.Forms.frmDrugCodes.ShowDialog()
                My.Forms.frmDrugCodes.Dispose()
            Case "Haulier Codes"
                My.Forms.frmHaulierCodes.ShowDialog()
                My.Forms.frmHaulierCodes.Dispose()
            Case "Health Codes"
                My.Forms.frmHealthCodes.ShowDialog()
                My.Forms.frmHealthCodes.Dispose()
            Case "Health Plan"
                My.Forms.frmHealthPlan.ShowDialog()
                My.Forms.frmHealthPlan.Dispose()
            Case "Location Codes"
                My.Forms.frmLocationCodes.ShowDialog()
                My.Forms.frmLocationCodes.Dispose()
            Case "Pharmacy"
                My.Forms.frmPharmacy.ShowDialog()
                My.Forms.frmPharmacy.Dispose()
            Case "Startup Checks"
                My.Forms.frmStartupChecks.ShowDialog()
                My.Forms.frmStartupChecks.Dispose()
            Case "Unit Codes"
                My.Forms.frmUnitCodes.ShowDialog()
                My.Forms.frmUnitCodes.Dispose()

                ' HERD MANAGEMENT - GROUPS
            Case "Management Groups"
                My.Forms.frmGroupCodes.ShowDialog()
                My.Forms.frmGroupCodes.Dispose()
            Case "Feeds"
                My.Forms.frmFeeds.ShowDialog()
                My.Forms.frmFeeds.Dispose()
            Case "Feed Plan"
                My.Forms.frmFeedPlan.ShowDialog()
                My.Forms.frmFeedPlan.Dispose()

                ' HERD MANAGEMENT - RECORDING
            Case "Daily Total Milk"
                My.Forms.frmDailyMilk.ShowDialog()
                My.Forms.frmDailyMilk.Dispose()
            Case "Herd Milk Analysis"
                My.Forms.frmHerdMilkAnalysis.ShowDialog()
                My.Forms.frmHerdMilkAnalysis.Dispose()
            Case "Feed Usage"
                My.Forms.frmFeedUsage.ShowDialog()
                My.Forms.frmFeedUsage.Dispose()
            Case "Milk Recording"
                My.Forms.frmMilkRecording.ShowDialog()
                My.Forms.frmMilkRecording.Dispose()
            Case "Period End"
                My.Forms.frmPeriodEnd.ShowDialog()
                My.Forms.frmPeriodEnd.Dispose()
            Case "Weekly Reports"
                My.Forms.frmWeeklyReports.ShowDialog()
                My.Forms.frmWeeklyReports.Dispose()

                ' HERD MANAGEMENT - MANAGEMENT
            Case "Re-Calculate Action List"
                My.Forms.frmActionList.ShowDialog()
                My.Forms.frmActionList.Dispose()

                ' BEEF CALF MOVEMENT SERVICE
            Case "BCMS Parameters"
                My.Forms.frmBCMSParameters.ShowDialog()
                My.Forms.frmBCMSParameters.Dispose()
            Case "BCMS Movements"
                ' Each BCMS dialog opens only when IsSet_BCMSParameters returns True for the entry
                ' name passed in. Otherwise nothing is shown. The parameters entry above is not
                ' gated, so it stays reachable when these checks fail.
                If IsSet_BCMSParameters("BCMS Movements") Then
                    My.Forms.frmBCMSMovements.ShowDialog()
                    My.Forms.frmBCMSMovements.Dispose()
                End If
            Case "BCMS Deaths"
                If IsSet_BCMSParameters("BCMS Deaths") Then
                    My.Forms.frmBCMSDeaths.ShowDialog()
                    My.Forms.frmBCMSDeaths.Dispose()
                End If
            Case "BCMS Registrations"
                If IsSet_BCMSParameters("BCMS Registrations") Then
                    My.Forms.frmBCMSRegistrations.ShowDialog()
                    My.Forms.frmBCMSRegistrations.Dispose()
                End If
            Case "BCMS Audit"
                If IsSet_BCMSParameters("BCMS Audit") Then
                    My.Forms.frmBCMSAudit.ShowDialog()
                    My.Forms.frmBCMSAudit.Dispose()
                End If

            ' Unlike the four BCMS entries above, premiums and submissions open without the
            ' parameter check.
            Case "Beef Calf Premium"
                My.Forms.frmBCMSPremiums.ShowDialog()
                My.Forms.frmBCMSPremiums.Dispose()

            Case "Society Registrations"
                My.Forms.frmSocietyRegistrations.ShowDialog()
                My.Forms.frmSocietyRegistrations.Dispose()

            Case "BCMS Submissions"
                My.Forms.frmBCMSSubmissions.ShowDialog()
                My.Forms.frmBCMSSubmissions.Dispose()


                ' ScotEID SERVICE
            Case "ScotEID Parameters"
                My.Forms.frmScotEIDParameters.ShowDialog()
                My.Forms.frmScotEIDParameters.Dispose()

            Case "BES Births"
                ' The BES entries are gated in the same way by IsSet_BESParameters, each passing
                ' its own entry name.
                If IsSet_BESParameters("BES Births") Then
                    My.Forms.frmScotEIDBirths.ShowDialog()
                    My.Forms.frmScotEIDBirths.Dispose()
                End If
            Case "BES Disposals"
                If IsSet_BESParameters("BES Disposals") Then
                    My.Forms.frmScotEIDDisposals.ShowDialog()
                    My.Forms.frmScotEIDDisposals.Dispose()
                End If
            Case "BES Weighings"
                If IsSet_BESParameters("BES Weighings") Then
                    My.Forms.frmScotEIDWeighings.ShowDialog()
                    My.Forms.frmScotEIDWeighings.Dispose()
                End If
            ' The three movement entries share one form and the same "ScotMoves Movements" check.
            ' They differ only in the LiveFlag set before the dialog opens: "A" for allocate, "M"
            ' for movements and an empty string for the ScotMoves+ entry.
            Case "ScotMoves Allocate Cattle"
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = "A"
                    My.Forms.frmScotEIDMovements.ShowDialog()
                    My.Forms.frmScotEIDMovements.Dispose()
                End If
            Case "ScotMoves Movements"
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = "M"
                    My.Forms.frmScotEIDMovements.ShowDialog()
                    My.Forms.frmScotEIDMovements.Dispose()
                End If
            Case "ScotMoves+ Movements"
                If IsSet_BESParameters("ScotMoves Movements") Then
                    LiveFlag = ""
                    My.Forms.frmScotEIDMovements.ShowDialog()
                    My.Forms.frmScotEIDMovements.Dispose()
                End If

            Case "ScotMoves+ Deaths"
                ' Deaths, registrations and audit each pass their own entry name to the BES check
                ' instead of the shared movements name.
                If IsSet_BESParameters("ScotMoves+ Deaths") Then
                    My.Forms.frmScotEIDDeaths.ShowDialog()
                    My.Forms.frmScotEIDDeaths.Dispose()
                End If
            Case "ScotMoves+ Registrations"
                If IsSet_BESParameters("ScotMoves+ Registrations") Then
                    My.Forms.frmScotEIDRegistrations.ShowDialog()
                    My.Forms.frmScotEIDRegistrations.Dispose()
                End If

            Case "ScotMoves Audit"
                If IsSet_BESParameters("ScotMoves Audit") Then
                    My.Forms.frmScotEIDAudit2021.ShowDialog()
                    My.Forms.frmScotEIDAudit2021.Dispose()
                End If

            ' Submissions opens without any parameter check, like the ScotEID parameters entry.
            Case "ScotEID Submissions"
                My.Forms.frmScotEIDSubmissions.ShowDialog()
                My.Forms.frmScotEIDSubmissions.Dispose()

            Case "Yield Breakdowns"
                My.Forms.frmYieldBreakdowns.ShowDialog()
                My.Forms.frmYieldBreakdowns.Dispose()

                ' FINANCIAL FORECASTING AND BUDGETING
            Case "Quota and Milk Prices"
                My.Forms.frmMilkQuota.ShowDialog()
                My.Forms.frmMilkQuota.Dispose()
            Case "Future Calving Schedule"
                My.Forms.frmCalvingSchedule.ShowDialog()
                My.Forms.frmCalvingSchedule.Dispose()
            Case "Cows in Milk"
                My.Forms.frmCowsInMilk.ShowDialog()
                My.Forms.frmCowsInMilk.Dispose()
            Case "Future Yield Schedule"
                My.Forms.frmFutureYieldSchedule.ShowDialog()
                My.Forms.frmFutureYieldSchedule.Dispose()
            Case "Predictions Against Actuals"
                My.Forms.frmPredictionsAgainstActuals.ShowDialog()
                My.Forms.frmPredictionsAgainstActuals.Dispose()

                ' COMPUTER GRAPHICS - FINANCIAL ANALYSIS
            Case "Monthly Figures"
                My.Forms.frmMonthlyFigures.ShowDialog()
                My.Forms.frmMonthlyFigures.Dispose()

                ' COMPUTER GRAPHICS FOR YIELD AND QUALITY
            Case "Milk Yields and Quality"
                My.Forms.frmGraphicsMilkYields.ShowDialog()
                My.Forms.frmGraphicsMilkYields.Dispose()
            Case "Lactation Curves"
                My.Forms.frmGraphicsLactationCurves.ShowDialog()
                My.Forms.frmGraphicsLactationCurves.Dispose()

                ' COMPUTER GRAPHICS BASED ON FINANCIAL FIGURES
            Case "Milk Yields and Quota"
                My.Forms.frmGraphicsMilkYieldsQuota.ShowDialog()
                My.Forms.frmGraphicsMilkYieldsQuota.Dispose()
            Case "Fertility Based"
                My.Forms.frmGraphicsFertilityBased.ShowDialog()
                My.Forms.frmGraphicsFertilityBased.Dispose()
            Case "Fertility 'Q' Graph"
                My.Forms.frmGraphicsQGraph.ShowDialog()
                My.Forms.frmGraphicsQGraph.Dispose()
            Case "Production Based by Calving Month"
                My.Forms.frmGraphicsByCalvingMonth.ShowDialog()
                My.Forms.frmGraphicsByCalvingMonth.Dispose()
            Case "Production Based by Calving Date"
                My.Forms.frmGraphicsByCalvingDate.ShowDialog()
                My.Forms.frmGraphicsByCalvingDate.Dispose()
            Case "Production Based from Monthly Figures"
                My.Forms.frmGraphicsFromMonthlyFigures.ShowDialog()
                My.Forms.frmGraphicsFromMonthlyFigures.Dispose()

                ' COMPUTER GRAPHICS ON INIVIDUAL COWS
            Case "Individual Animal Curves"
                My.Forms.frmGraphicsAnimalCurves.ShowDialog()
                My.Forms.frmGraphicsAnimalCurves.Dispose()
            ' These two headings refill the list view with their sub-menus instead of opening a
            ' form.
            Case "Graphics", "Miscellaneous"
                ViewListView(SelectedString)

                '----------------------------------------------------

                ' READER HANDLING FUNCTIONS
                ' ~~~~~~~~~~~~~~~~~~~~~~~~~
            Case "Reader Settings"
                My.Forms.frmReaderSetup.ShowDialog()
                My.Forms.frmReaderSetup.Dispose()

            Case "Download to Reader"
                My.Forms.frmReaderDownload.ShowDialog()
                My.Forms.frmReaderDownload.Dispose()
            Case "Download Database to Reader"
                ' FeatureFlag is forced to 2 only while the download dialog is open. Its previous
                ' value is kept as text in LiveFlag and converted back with Val and CShort
                ' afterwards, so a value of 1 goes to "1" and comes back as 1. LiveFlag still
                ' holds that text after this entry ends.
                LiveFlag = ToStr(FeatureFlag)
                FeatureFlag = 2
                My.Forms.frmReaderDownload.ShowDialog()
                My.Forms.frmReaderDownload.Dispose()
                FeatureFlag = CShort(Val(LiveFlag))

            Case "Upload from Reader"
                ' Upload and Clear share frmReaderUpload and are told apart by LiveFlag: "L" for
                ' upload and "D" for clear. Only the upload is gated by IsReaderUpload_OK. Clear
                ' always opens the form.
                If IsReaderUpload_OK() = True Then
                    LiveFlag = "L"
                    My.Forms.frmReaderUpload.ShowDialog()
                    My.Forms.frmReaderUpload.Dispose()
                End If

            Case "Clear Reader"
                LiveFlag = "D"
                My.Forms.frmReaderUpload.ShowDialog()
                My.Forms.frmReaderUpload.Dispose()

            Case "Amend Read Animals"
                My.Forms.frmReaderDetails.ShowDialog()
                My.Forms.frmReaderDetails.Dispose()

            Case "Import Tag Bucket Disk"
                My.Forms.frmImportTagBucket.ShowDialog()
                My.Forms.frmImportTagBucket.Dispose()

            Case "Allocate Tags to Animals"
                My.Forms.frmAllocateTagsToAnimals.ShowDialog()
                My.Forms.frmAllocateTagsToAnimals.Dispose()

            Case "Allocate Animals to Tags"
                My.Forms.frmAllocateAnimalsToTags.ShowDialog()
                My.Forms.frmAllocateAnimalsToTags.Dispose()
                '-------------------------------------------------------

                '  V-MOBILE HANDLING FUNCTIONS
                '  ~~~~~~~~~~~~~~~~~~~~~~~~~~~
            Case "Pocket PC Setup"
                My.Forms.frmMobileSetup.ShowDialog()
                My.Forms.frmMobileSetup.Dispose()
            Case "Download to Pocket PC"
                ' The download form opens only when IsValid_MobileDownload returns True. Setup and
                ' upload are not gated.
                If IsValid_MobileDownload() = True Then
                    My.Forms.frmMobileDownload.ShowDialog()
                    My.Forms.frmMobileDownload.Dispose()
                End If
            Case "Upload from Pocket PC"
                My.Forms.frmMobileUpload.ShowDialog()
                My.Forms.frmMobileUpload.Dispose()

                '  REPORTS MENUS
                '  ~~~~~~~~~~~~~
            Case "Cow Reports"
                My.Forms.frmCowReports.ShowDialog()
                My.Forms.frmCowReports.Dispose()
            Case "Calf Reports"
                My.Forms.frmCalfReports.ShowDialog()
                My.Forms.frmCalfReports.Dispose()
            Case "Bull Reports"
                My.Forms.frmBullReports.ShowDialog()
                My.Forms.frmBullReports.Dispose()
            Case "Code Lists"
                My.Forms.frmCodeListReports.ShowDialog()
                My.Forms.frmCodeListReports.Dispose()
            Case "Management Reports"
                My.Forms.frmManagementReports.ShowDialog()
                My.Forms.frmManagementReports.Dispose()
            Case "Statutory Reports"
                My.Forms.frmStatutoryReports.ShowDialog()
                My.Forms.frmStatutoryReports.Dispose()
            Case "Feed Reports"
                My.Forms.frmFeedReports.ShowDialog()
                My.Forms.frmFeedReports.Dispose()
            Case "Selective Reporting"
                My.Forms.frmSelectiveReports.ShowDialog()
                My.Forms.frmSelectiveReports.Dispose()

                ' INTERFACING
            Case "Weighing Reports"
                My.Forms.frmWeighingReports.ShowDialog()
                My.Forms.frmWeighingReports.Dispose()

            ' Item text with no match reaches this point. It is acted on only when the first
            ' column header contains "Occurrence", which is the list filled by ViewListView for
            ' cow, calf or bull occurrences. For any other list the empty branch means the click
            ' does nothing.
            Case Else
                ' Clean off not needed functions
                If InStr(1, ClassListView1.Columns.Item(0).Text, "Occurrence") = 0 Then

                Else

                    ' With OPT_FLAG(3) at 0, the table comes from the header's first four
                    ' characters, trimmed. For example, "Cow Occurrences" gives "Cow " and then
                    ' "Cow Records", while "Bull Occurrences" gives "Bull Records". With any other
                    ' OPT_FLAG(3) value, the table is always "Calf Records", whichever header is
                    ' shown.
                    If OPT_FLAG(3) = 0 Then
                        TableName = Trim(Microsoft.VisualBasic.Left(ClassListView1.Columns.Item(0).Text, 4)) + " Records"
                    Else
                        TableName = "Calf Records"
                    End If
                    ' GroupName is "Group" in two cases. The first is a cow-records entry other
                    ' than Movements while MilkFlag is set. The second is Group Change while
                    ' GroupFlag is set. Everything else gets "Location". For example, Movements on
                    ' cow records gives "Location" even with MilkFlag set, while Group Change on
                    ' calf records gives "Group" when GroupFlag is set.
                    If ((TableName = "Cow Records" And SelectedString <> "Movements") And MilkFlag) Or (GroupFlag And SelectedString = "Group Change") Then
                        GroupName = "Group"
                    Else
                        GroupName = "Location"
                    End If
                    ' TableName and GroupName are already set when any of these dialogs opens, so
                    ' they apply to whichever occurrence form is chosen below.
                    Select Case SelectedString
                        ' CATTLE MANAGEMENT INFORMATION SERVICE
                        Case "Alerts"
                            My.Forms.frmAlerts.ShowDialog()
                            My.Forms.frmAlerts.Dispose()
                        Case "Archive"
                            My.Forms.frmArchive.ShowDialog()
                            My.Forms.frmArchive.Dispose()
                        Case "Calving"
                            My.Forms.frmCalving.ShowDialog()
                            My.Forms.frmCalving.Dispose()
                        Case "Castration"
                            My.Forms.frmCastration.ShowDialog()
                            My.Forms.frmCastration.Dispose()
                        Case "Cull / Casualty"
                            My.Forms.frmCulling.ShowDialog()
                            My.Forms.frmCulling.Dispose()
                        Case "Deaths"
                            My.Forms.frmDeaths.ShowDialog()
                            My.Forms.frmDeaths.Dispose()
                        ' Weaning and Drying Off open the same form. Nothing set in this handler
                        ' tells the two entries apart.
                        Case "Weaning", "Drying Off"
                            My.Forms.frmWeaning.ShowDialog()
                            My.Forms.frmWeaning.Dispose()
                        Case "External Transfer"
                            My.Forms.frmExternalTransfer.ShowDialog()
                            My.Forms.frmExternalTransfer.Dispose()
                        Case "Fostering"
                            My.Forms.frmFostering.ShowDialog()
                            My.Forms.frmFostering.Dispose()

                        ' Group Change and Movements both open frmMovements. In this handler, only
                        ' the GroupName worked out above can differ between them.
                        Case "Group Change"
                            My.Forms.frmMovements.ShowDialog()
                            My.Forms.frmMovements.Dispose()
                        Case "Health Treatment"
                            My.Forms.frmHealth.ShowDialog()
                            My.Forms.frmHealth.Dispose()
                        Case "Internal Transfer"
                            My.Forms.frmInternalTransfer.ShowDialog()
                            My.Forms.frmInternalTransfer.Dispose()
                        Case "Milk Quality"
                            My.Forms.frmMilkQuality.ShowDialog()
                            My.Forms.frmMilkQuality.Dispose()
                        Case "Movements"
                            My.Forms.frmMovements.ShowDialog()
                            My.Forms.frmMovements.Dispose()
                        Case "Oestrus"
                            My.Forms.frmOestrus.ShowDialog()
                            My.Forms.frmOestrus.Dispose()
                        Case "PD Results"
                            My.Forms.frmPDResults.ShowDialog()
                            My.Forms.frmPDResults.Dispose()
                        Case "Premium"
                            My.Forms.frmPremium.ShowDialog()
                            My.Forms.frmPremium.Dispose()
                        Case "Purchases"
                            My.Forms.frmPurchases.ShowDialog()
                            My.Forms.frmPurchases.Dispose()
                        Case "ReTagging"
                            My.Forms.frmReTagging.ShowDialog()
                            My.Forms.frmReTagging.Dispose()
                        Case "Sales"
                            My.Forms.frmSales.ShowDialog()
                            My.Forms.frmSales.Dispose()
                        Case "Sales Returns"
                            ' A SaleReturnsFlag of False opens the standard returns form. Any
                            ' other value opens the alternative returns form.
                            Select Case SaleReturnsFlag
                                Case False
                                    My.Forms.frmSalesReturns.ShowDialog()
                                    My.Forms.frmSalesReturns.Dispose()
                                Case Else
                                    My.Forms.frmOtherSalesReturns.ShowDialog()
                                    My.Forms.frmOtherSalesReturns.Dispose()
                            End Select
                        Case "Services"
                            My.Forms.frmServices.ShowDialog()
                            My.Forms.frmServices.Dispose()

                        Case "Weighings"
                            My.Forms.frmWeighings.ShowDialog()
                            My.Forms.frmWeighings.Dispose()

                        ' This entry sits under the occurrence headings too, so it only opens when
                        ' the first column header contains "Occurrence".
                        Case "305 Day Yield & Analysis"
                            My.Forms.frmMilkYields.ShowDialog()
                            My.Forms.frmMilkYields.Dispose()

                    End Select
                End If

        End Select
        ' Restores the normal cursor after whichever branch ran, including branches that opened
        ' nothing. The shared values set above, such as LiveFlag and GroupName, are not reset
        ' here.
        Cursor.Current = Cursors.Default

    End Sub

End Class
