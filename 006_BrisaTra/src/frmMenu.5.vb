' Fills the main menu's list view from the selected tree node and opens animal records. Folder
' nodes get fixed lists of entries, filtered by the option flags. Occurrence nodes get per-species
' event lists. Herd and search-result nodes get a grid of animal rows read through the shared
' connection cn. ViewAnimals either shows frmAnimals directly or falls back to ViewListView's
' grid, and both paths set the shared LiveFlag and TableName first. process_cmdline opens a
' business database named on the command line and runs an export/import without using the menu.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmMenu
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reads the "Go Direct to Animal Records" setting and either shows the animal grid (setting 0)
	''' or opens frmAnimals modally for the table and live/dead state derived from the node key.
	''' </summary>
	Private Sub ViewAnimals(ByVal strNodeKey As String)
		Dim rsMenu As ADODB.Recordset
		Dim strTables() As String
		Dim ListOnly As Boolean

		rsMenu = New ADODB.Recordset

		ReDim strTables(2)
		strTables(0) = "Cow Records"
		strTables(1) = "Calf Records"
		strTables(2) = "Bull Records"

		' Only the first row of Misc Values is read, so the setting is one value for the whole
		' business.
		rsMenu.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
		ListOnly = (rsMenu.Fields("Go Direct to Animal Records").Value = 0)
		rsMenu.Close()

		If ListOnly = True Then
			Call ViewListView(strNodeKey)
			Exit Sub
		End If

		' Keys starting with "E", such as "Ex Herd Cows", select rows flagged "D"; every other key
		' selects "L".
		If Microsoft.VisualBasic.Left(strNodeKey, 1) <> "E" Then
			LiveFlag = "L"
		Else
			LiveFlag = "D"
		End If

		' InStr returns a position, and under Option Strict Off any non-zero position counts as
		' True. The checks run in order, so if several words matched, the last would win. If none
		' match, TableName keeps whatever value it held before.
		If InStr(1, strNodeKey, "Cows") Then TableName = strTables(0)
		If InStr(1, strNodeKey, "Calves") Then TableName = strTables(1)
		If InStr(1, strNodeKey, "Bulls") Then TableName = strTables(2)

		' ShowDialog blocks until the form closes. Disposing the default instance afterwards makes
		' the next reference to frmAnimals create a fresh form.
		frmAnimals.ShowDialog()
		frmAnimals.Dispose()

	End Sub

	''' <summary>
	''' Replaces the list with the fixed child entries of a folder node, using the node text as the
	''' single column heading. Every entry uses image index 0.
	''' </summary>
	Private Sub ViewFolders(ByVal strNode As String)

		ClassListView1.BringToFront()

		ClassListView1.Items.Clear()
		ClassListView1.Columns.Clear()

		'Add a column heading
		ClassListView1.Columns.Add(strNode, 215, HorizontalAlignment.Left)

		Select Case strNode
			Case "Animal Records"
				' MilkFlag or OPT_FLAG(3) = 0 gates the cow and bull entries. With MilkFlag False
				' and OPT_FLAG(3) non-zero, only calf entries remain.
				If MilkFlag Or OPT_FLAG(3) = 0 Then ClassListView1.Items.Add("Cows in Herd", 0)
				ClassListView1.Items.Add("Calves in Herd", 0)
				If MilkFlag Or OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("Bulls in Herd", 0)
					ClassListView1.Items.Add("Inseminators", 0)
					ClassListView1.Items.Add("Ex Herd Cows", 0)
				End If
				ClassListView1.Items.Add("Ex Herd Calves", 0)
				If MilkFlag Or OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("Ex Herd Bulls", 0)
				End If
			Case "Animal Occurrences"
				If MilkFlag Or OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("Cow Occurrences", 0)
					ClassListView1.Items.Add("Calf Occurrences", 0)
					ClassListView1.Items.Add("Bull Occurrences", 0)
				Else
					ClassListView1.Items.Add("Archive", 0)
					ClassListView1.Items.Add("Deaths", 0)
					ClassListView1.Items.Add("Purchases", 0)
					ClassListView1.Items.Add("ReTagging", 0)
					ClassListView1.Items.Add("Weighings", 0)
				End If

			Case "Milk Occurrences"
				ClassListView1.Items.Add("Daily Total Milk", 0)
				ClassListView1.Items.Add("Herd Milk Analysis", 0)
				If FeedFlag Then ClassListView1.Items.Add("Feed Usage", 0)
				ClassListView1.Items.Add("Milk Recording", 0)
				ClassListView1.Items.Add("Period End", 0)
				ClassListView1.Items.Add("Weekly Reports", 0)
				ClassListView1.Items.Add("Re-Calculate Action List", 0)

			Case "Yield Prediction"
				ClassListView1.Items.Add("Yield Breakdowns", 0)
				ClassListView1.Items.Add("Quota and Milk Prices", 0)
				ClassListView1.Items.Add("Future Calving Schedule", 0)
				ClassListView1.Items.Add("Cows in Milk", 0)
				ClassListView1.Items.Add("Future Yield Schedule", 0)
				ClassListView1.Items.Add("Predictions Against Actuals", 0)
				ClassListView1.Items.Add("Monthly Figures", 0)

			Case "Maintenance Routines"
				ClassListView1.Items.Add("Business Parameters", 0)
				If InvoiceFlag Then ClassListView1.Items.Add("Addition and Deduction Codes", 0)
				ClassListView1.Items.Add("Alert Codes", 0)
				ClassListView1.Items.Add("Breed Codes", 0)
				ClassListView1.Items.Add("Calving Codes", 0)
				ClassListView1.Items.Add("Colour Codes", 0)
				ClassListView1.Items.Add("Cull Codes", 0)
				ClassListView1.Items.Add("Drug Codes", 0)
				ClassListView1.Items.Add("Haulier Codes", 0)
				ClassListView1.Items.Add("Health Codes", 0)
				ClassListView1.Items.Add("Health Plan", 0)
				ClassListView1.Items.Add("Location Codes", 0)
				If StockFlag Then ClassListView1.Items.Add("Pharmacy", 0)
				ClassListView1.Items.Add("Startup Checks", 0)
				ClassListView1.Items.Add("Unit Codes", 0)

			Case "Feeding Parameters"
				ClassListView1.Items.Add("Management Groups", 0)
				If FeedFlag Or Not MilkFlag Then ClassListView1.Items.Add("Feeds", 0)
				If Not MilkFlag Then ClassListView1.Items.Add("Feed Plan", 0)

			Case "BCMS"
				ClassListView1.Items.Add("BCMS Parameters", 0)
				ClassListView1.Items.Add("BCMS Movements", 0)
				ClassListView1.Items.Add("BCMS Deaths", 0)
				If MilkFlag Or OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("BCMS Registrations", 0)
					ClassListView1.Items.Add("BCMS Audit", 0)
					If PremiumFlag Then ClassListView1.Items.Add("Beef Calf Premium", 0)
				End If
				ClassListView1.Items.Add("Society Registrations", 0)
				ClassListView1.Items.Add("BCMS Submissions", 0)

			Case "ScotEID"
				ClassListView1.Items.Add("ScotEID Parameters", 0)
				' Not binds tighter than And here, so this reads (Not MilkFlag) And (OPT_FLAG(3) =
				' 0).
				If Not MilkFlag And OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("BES Births", 0)
					ClassListView1.Items.Add("BES Disposals", 0)
					ClassListView1.Items.Add("BES Weighings", 0)
				End If
				If OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("ScotMoves Allocate Cattle", 0)
					ClassListView1.Items.Add("ScotMoves Movements", 0)
				End If
				ClassListView1.Items.Add("ScotMoves+ Movements", 0)
				ClassListView1.Items.Add("ScotMoves+ Deaths", 0)
				If OPT_FLAG(3) = 0 Then
					ClassListView1.Items.Add("ScotMoves+ Registrations", 0)
					ClassListView1.Items.Add("ScotMoves Audit", 0)
				End If
				ClassListView1.Items.Add("ScotEID Submissions", 0)

			Case "Harbro"
				ClassListView1.Items.Add("Graphics", 0)
				ClassListView1.Items.Add("Miscellaneous", 0)

			Case "Graphics"
				' Delegates to ViewListView, which clears the column just added above and builds
				' its own heading and items.
				ViewListView(strNode)

			Case "Electronic Identification"
				ClassListView1.Items.Add("Reader Settings", 0)
				Select Case ReaderFlag
					' Only these reader codes get download entries. The database download is
					' further limited to 2, 3, 30 and 31, because ReaderFlag > 29 can only be 30
					' or 31 inside this case.
					Case 1, 2, 3, 4, 20, 21, 22, 23, 30, 31
						ClassListView1.Items.Add("Download to Reader", 0)
						If ReaderFlag = 2 Or ReaderFlag = 3 Or ReaderFlag > 29 Then ClassListView1.Items.Add("Download Database to Reader", 0)
				End Select
				ClassListView1.Items.Add("Upload from Reader", 0)
				If Not ReaderFlag = 10 Then ClassListView1.Items.Add("Clear Reader", 0)
				ClassListView1.Items.Add("Amend Read Animals", 0)
				' True only for reader codes 20 to 23.
				If ReaderFlag > 19 And ReaderFlag < 24 Then ClassListView1.Items.Add("Allocate Tags to Animals", 0)
				ClassListView1.Items.Add("Allocate Animals to Tags", 0)
				ClassListView1.Items.Add("Import Tag Bucket Disk", 0)

			Case "Windows Mobile"
				ClassListView1.Items.Add("Pocket PC Setup", 0)
				ClassListView1.Items.Add("Download to Pocket PC", 0)
				ClassListView1.Items.Add("Upload from Pocket PC", 0)

			Case "Reports"
				If OPT_FLAG(3) = 0 Then ClassListView1.Items.Add("Cow Reports", 0)
				ClassListView1.Items.Add("Calf Reports", 0)
				If OPT_FLAG(3) = 0 Then ClassListView1.Items.Add("Bull Reports", 0)
				ClassListView1.Items.Add("Code Lists", 0)
				ClassListView1.Items.Add("Management Reports", 0)
				ClassListView1.Items.Add("Statutory Reports", 0)
				If Not MilkFlag Then ClassListView1.Items.Add("Feed Reports", 0)
				ClassListView1.Items.Add("Selective Reporting", 0)
				ClassListView1.Items.Add("Weighing Reports", 0)
		End Select

	End Sub

	''' <summary>
	''' Builds one of three kinds of list: occurrence menus, the Graphics and Miscellaneous
	''' sub-menus, or an animal grid for herd nodes and for "Results" searches on SelectionString. A
	''' node can match more than one test, and each matching block adds to the same cleared list.
	''' </summary>
	Private Sub ViewListView(ByVal strNodeKey As String)
		Dim rsMenu As ADODB.Recordset
		Dim intNumCols As Short
		Dim bytNumTables As Short
		Dim strTables(2) As String
		Dim bytSex As Short
		Dim bytColStart As Short
		Dim bytHoldFile As Short
		Dim strSelect As String
		Dim blnResults As Boolean
		Dim intColWidth As Short 'used for bull table column width differences from cows/calves
		Dim strColHdr As String

		rsMenu = New ADODB.Recordset

		strTables(0) = "Cow Records"
		strTables(1) = "Calf Records"
		strTables(2) = "Bull Records"

		ClassListView1.BringToFront()
		ClassListView1.Items.Clear()
		ClassListView1.Columns.Clear()

		If InStr(1, strNodeKey, "Occurrences") Then

			' Takes the first word of the node text. For example, "Cow Occurrences" gives "Cow "
			' and then "Cow" after Trim, so the tests below compare against "Cow", "Calf" or
			' "Bull".
			strColHdr = Trim(Microsoft.VisualBasic.Left(strNodeKey, 4))
			ClassListView1.Columns.Add(strNodeKey, 215, HorizontalAlignment.Left)
			ClassListView1.Items.Add("Alerts", 0)
			If busCount > 1 Then ClassListView1.Items.Add("Archive", 0)
			If Not strColHdr = "Bull" Then ClassListView1.Items.Add("Calving", 0)
			If strColHdr = "Calf" Then ClassListView1.Items.Add("Castration", 0)
			ClassListView1.Items.Add("Cull / Casualty", 0)
			If strColHdr = "Cow" And MilkFlag Then ClassListView1.Items.Add("Drying Off", 0)
			If busCount > 1 Then ClassListView1.Items.Add("External Transfer", 0)
			If strColHdr = "Cow" And Not MilkFlag Then ClassListView1.Items.Add("Fostering", 0)
			' And binds tighter than Or, so Group Change appears for cows when MilkFlag is set, or
			' for any species whenever GroupFlag is set.
			If strColHdr = "Cow" And MilkFlag Or GroupFlag Then ClassListView1.Items.Add("Group Change", 0)
			ClassListView1.Items.Add("Health Treatment", 0)
			ClassListView1.Items.Add("Internal Transfer", 0)
			If strColHdr = "Cow" And MilkFlag Then
				ClassListView1.Items.Add("Milk Quality", 0)
				ClassListView1.Items.Add("305 Day Yield & Analysis", 0)
			End If
			ClassListView1.Items.Add("Movements", 0)
			If Not strColHdr = "Bull" Then
				If MilkFlag Then ClassListView1.Items.Add("Oestrus", 0)
				ClassListView1.Items.Add("PD Results", 0)
			End If
			ClassListView1.Items.Add("Purchases", 0)
			ClassListView1.Items.Add("ReTagging", 0)
			ClassListView1.Items.Add("Sales", 0)
			ClassListView1.Items.Add("Sales Returns", 0)
			If Not strColHdr = "Bull" Then ClassListView1.Items.Add("Services", 0)
			If (strColHdr = "Cow" Or strColHdr = "Calf") And Not MilkFlag Then ClassListView1.Items.Add("Weaning", 0)
			ClassListView1.Items.Add("Weighings", 0)

		End If

		If strNodeKey = "Graphics" Then
			ClassListView1.Columns.Add(strNodeKey, 215, HorizontalAlignment.Left)
			ClassListView1.Items.Add("Milk Yields and Quality", 0)
			ClassListView1.Items.Add("Lactation Curves", 0)
			ClassListView1.Items.Add("Milk Yields and Quota", 0)
			ClassListView1.Items.Add("Fertility Based", 0)
			ClassListView1.Items.Add("Fertility 'Q' Graph", 0)
			ClassListView1.Items.Add("Production Based by Calving Month", 0)
			ClassListView1.Items.Add("Production Based by Calving Date", 0)
			ClassListView1.Items.Add("Production Based from Monthly Figures", 0)
			ClassListView1.Items.Add("Individual Animal Curves", 0)

		End If
		If strNodeKey = "Miscellaneous" Then
			ClassListView1.Columns.Add(strNodeKey, 215, HorizontalAlignment.Left)
			ClassListView1.Items.Add("Monthly Figures", 0)
			ClassListView1.Items.Add("Cow Reports", 0)
			ClassListView1.Items.Add("Weekly Reports", 0)
			ClassListView1.Items.Add("Selective Reporting", 0)
		End If

		If InStr(1, strNodeKey, "Herd") <> 0 Or InStr(1, strNodeKey, "Results") <> 0 Then

			' The InStr position converts to a Boolean: non-zero is True.
			blnResults = InStr(1, strNodeKey, "Results")

			If blnResults Then
				LiveFlag = "L"
				TableName = ""
				' A search loops over all three tables (0 to 2). A herd node makes a single pass
				' over the one TableName.
				bytNumTables = 2
			Else
				If Microsoft.VisualBasic.Left(strNodeKey, 1) <> "E" Then
					LiveFlag = "L"
				Else
					LiveFlag = "D"
				End If

				If InStr(1, strNodeKey, "Cows") Then TableName = strTables(0)
				If InStr(1, strNodeKey, "Calves") Then TableName = strTables(1)
				If InStr(1, strNodeKey, "Bulls") Then TableName = strTables(2)

				bytNumTables = 0
			End If

			' After a search TableName is "", so the non-bull heading and width of 40 are used.
			If TableName = "Bull Records" Then
				strColHdr = T(4, 1)
				intColWidth = 70
			Else
				strColHdr = T(3, 1)
				intColWidth = 40
			End If

			' Columns 0 and 1 are always present, so optional columns start at index 2, and
			' intNumCols counts the optional columns added before the fixed tail. Each Tag is set
			' by index, so these offsets must match the order of Columns.Add. For a live cow:
			' T(5,1) goes to 2, T(6,1) to 3 and T(7,1) to 2+1+1=4. For a live calf the sex column
			' sits at 2, so T(7,1) moves to 5.
			bytColStart = 2
			intNumCols = 0

			ClassListView1.Columns.Add(T(1, 1), 80, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(0).Tag = "String"
			ClassListView1.Columns.Add(T(2, 1), 80, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(1).Tag = "Date"
			If TableName <> "Cow Records" Or blnResults Then
				ClassListView1.Columns.Add(strColHdr, intColWidth, HorizontalAlignment.Left)
				ClassListView1.Columns.Item(bytColStart + intNumCols).Tag = "String"
				intNumCols = intNumCols + 1
			End If
			ClassListView1.Columns.Add(T(5, 1), 160, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(bytColStart + intNumCols).Tag = "String"
			If LiveFlag = "L" Then
				ClassListView1.Columns.Add(T(6, 1), 100, HorizontalAlignment.Left)
				intNumCols = intNumCols + 1
				ClassListView1.Columns.Item(bytColStart + intNumCols).Tag = "String"
			End If
			ClassListView1.Columns.Add(T(7, 1), 160, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(bytColStart + intNumCols + 1).Tag = "String"
			ClassListView1.Columns.Add(T(8, 1), 100, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(bytColStart + intNumCols + 2).Tag = "String"
			ClassListView1.Columns.Add(T(9, 1), 100, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(bytColStart + intNumCols + 3).Tag = "String"
			ClassListView1.Columns.Add(T(10, 1), 100, HorizontalAlignment.Left)
			ClassListView1.Columns.Item(bytColStart + intNumCols + 4).Tag = "String"
			If LiveFlag = "L" And GroupFlag Then
				ClassListView1.Columns.Add(T(11, 1), 100, HorizontalAlignment.Left)
				ClassListView1.Columns.Item(bytColStart + intNumCols + 5).Tag = "String"
			End If

			For bytHoldFile = 0 To bytNumTables
				If blnResults = True Then
					TableName = strTables(bytHoldFile)
					' Apostrophes in the search text are doubled so the text stays inside the SQL
					' literal. The % wildcards on both sides match the text anywhere in the tag.
					strSelect = "SELECT * FROM [" & TableName & "] WHERE [Official Tag] LIKE '%" & Replace(SelectionString, "'", "''") & "%'"
					strSelect = strSelect & " ORDER BY [Official Tag] ASC"
				Else
					strSelect = "SELECT * FROM [" & TableName & "] WHERE [Live Flag] = '" & LiveFlag & "'"
					strSelect = strSelect & " ORDER BY [Ear Number] ASC"
				End If

				rsMenu.Open(strSelect, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
				If Not rsMenu.EOF Then

					Do While rsMenu.EOF = False
						' Sub-items must be added in exactly the same order and count as the
						' columns built above, or values land under the wrong headings.
						Dim itmX As New ListViewItem(CStr(rsMenu.Fields("Ear Number").Value))
						itmX.SubItems.Add(rsMenu.Fields("Date of Birth").Value)

						Select Case TableName
							Case "Cow Records"
								bytSex = 2
								' Cow rows carry no Sex field, so code 2 is used. The sex column
								' exists for cows only in search results, while calf and bull rows
								' always fill their third column.
								If blnResults Then itmX.SubItems.Add(Get_NumericDescription("Sex", "Code", bytSex, "Desc", 1))

							Case "Calf Records"
								bytSex = CShort(rsMenu.Fields("Sex").Value)
								itmX.SubItems.Add(Get_NumericDescription("Sex", "Code", bytSex, "Desc", 1))

							Case "Bull Records"
								bytSex = 3
								itmX.SubItems.Add(Get_NumericDescription("Bull Type", "Code", CInt(rsMenu.Fields("Bull Type").Value), "Desc", 20))
						End Select

						itmX.SubItems.Add(rsMenu.Fields("Official Tag").Value)
						If LiveFlag = "L" Then
							' In a search LiveFlag is "L" even for rows flagged "D", so the row's
							' own flag is checked. Cows and "D" rows use Status; other rows use
							' Premium Status looked up in CCD Status.
							If bytSex = 2 Or rsMenu.Fields("Live Flag").Value = "D" Then
								itmX.SubItems.Add(Get_NumericDescription("Status", "Code", CInt(rsMenu.Fields("Status").Value), "Desc", 20))
							Else
								itmX.SubItems.Add(Get_NumericDescription("CCD Status", "Code", CInt(rsMenu.Fields("Premium Status").Value), "Desc", 20))
							End If
						End If

						itmX.SubItems.Add(rsMenu.Fields("Name").Value)
						itmX.SubItems.Add(Get_StringDescription("Breed Codes", "Code", CStr(rsMenu.Fields("Breed").Value), "Desc", 20))
						itmX.SubItems.Add(Get_StringDescription("Colour Codes", "Code", CStr(rsMenu.Fields("Colour").Value), "Desc", 20))
						itmX.SubItems.Add(Get_StringDescription("Location Codes", "Code", CStr(rsMenu.Fields("Current Location").Value), "Desc", 20))
						If LiveFlag = "L" And GroupFlag Then
							itmX.SubItems.Add(Get_StringDescription("Group Codes", "Code", CStr(rsMenu.Fields("Current Group").Value), "Desc", 20))
						End If
						' Builds a fixed-width key from four parts: one character of live flag,
						' the table name padded or cut to 12 characters, the animal number padded
						' to 10, then the breed. For example, "Cow Records" gains one trailing
						' space, while "Calf Records" is exactly 12 characters.
						itmX.Tag = rsMenu.Fields("Live Flag").Value & LSet(TableName, 12) & LSet(CStr(rsMenu.Fields("Animal Number").Value), 10) & rsMenu.Fields("Breed").Value
						ClassListView1.Items.Add(itmX)
						rsMenu.MoveNext()
						itmX = Nothing
					Loop

				End If
				' The same Recordset object is reopened on the next table, so it must be closed
				' first.
				rsMenu.Close()

			Next bytHoldFile

			rsMenu = Nothing
			ToolStripButtonPrint.Visible = True
			' Refresh is hidden for search results, which depend on SelectionString rather than on
			' a node.
			ToolStripButtonRefresh.Visible = Not blnResults
		End If
	End Sub

	''' <summary>
	''' Acts only when exactly five arguments are present (indexes 0 to 4) and the second is
	''' numeric; otherwise it does nothing. A number outside the Short range raises an overflow in
	''' the conversion.
	''' </summary>
	Private Sub process_cmdline(ByVal clArgs() As String)
		Dim lngBusNum As Integer

		If UBound(clArgs) = 4 Then
			If IsNumeric(clArgs(1)) Then
				lngBusNum = CInt(clArgs(1))
				BusNum = CShort(lngBusNum)

				BusStr = CStr(BusNum)
				' For example, business 3 gives DATA_PATH & "BUS3\" & PRODUCT & ".MDB", opened
				' with the Jet 4.0 OLE DB provider.
				BUS_FILE = DATA_PATH & "BUS" & BusStr & "\" & PRODUCT & ".MDB"
				cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
				Dim exFilePrefix As String = clArgs(2)
				Dim exPath As String = clArgs(3)
				Dim exOptions As String = clArgs(4)
				' Argument 2 is passed as the file prefix and argument 3 as the path, with the
				' final flag True.
				TPO_ExportImport(exPath, exFilePrefix, True)
			End If
		End If
	End Sub

End Class
