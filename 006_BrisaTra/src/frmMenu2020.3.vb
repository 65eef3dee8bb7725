' Runs the main menu's "Run" utility command and its form-layout reset, and builds the home-screen
' animal list. refresh_grid rebuilds the shared animalList by calling Load_Animals once for each
' ticked category (1 bulls, 2 cows, 3 calves). It then re-sorts the list, rebinds it through
' BS_Animals and puts back the user's last grid sort. Load_Animals reads one "<type> Records"
' table through the shared ADO recordset Animals on connection cn, filtered by the live/ex-herd
' radio buttons and the search box, and turns each row into an extAnimal. Clicking a grid row
' passes that animal to frmAnimals through shared values, and OfficialTag gives the tag column its
' own ordering.
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Controls
Imports System.Drawing.Drawing2D
Imports System.Linq


Partial Public Class frmMenu2020
    Inherits System.Windows.Forms.Form

#Region "MenuBar Code"
    ''' <summary>
    ''' Turns a typed keyword into a check routine or dialog. Each dialog is disposed after
    ''' ShowDialog returns, so the next run gets a fresh instance. Text matching no case does
    ''' nothing.
    ''' </summary>
    Private Sub RiButUtilRun_Click(sender As Object, e As EventArgs) Handles RiButUtilRun.Click
        Dim prompt As String, ptext As String

        prompt = "Please enter the name of the program to run:"
        ptext = Get_Input("Run", prompt, "Name:", 40, "")
        ' Nothing runs when CancelFlag is set after the prompt, so a cancelled prompt is ignored.
        If Not CancelFlag Then
            ' Input is trimmed and upper-cased, so " animals " matches "ANIMALS", and " frmsales "
            ' becomes "FRMSALES" and goes to fireForm.
            ptext = Trim(UCase(ptext))
            If Strings.Left(ptext, 3) = "FRM" Then
                Call fireForm(ptext)
            Else
                    Select Case ptext
                        Case "ANIMALS"
                            frmVerifyAnimals.ShowDialog()
                            frmVerifyAnimals.Dispose()
                        Case "BCMS"
                            frmBCMSNumbers.ShowDialog()
                            frmBCMSNumbers.Dispose()
                        Case "CALVINGS"
                            Call Check_Calvings()
                        Case "DAMS"
                            Call Check_DamAndSireTags()
                        Case "DRUGS"
                            Call Check_DrugExpiry()
                        Case "DRY"
                            Call Check_DriedOffDates()
                        Case "ELECTRONIC"
                            Call ConvertElectronicTags()
                        Case "ELSICK"
                            Call Check_Elsick()
                        Case "EMAIL"
                            Call Check_EmailParameters()
                        Case "HP"
                            Call Check_Health()
                        Case "HEALTH"
                            frmHealthReports.ShowDialog()
                            frmHealthReports.Dispose()
                        Case "LOCATIONS"
                            Call Check_Locations()
                        Case "MERGE"
                            frmMergeCodes.ShowDialog()
                            frmMergeCodes.Dispose()
                        Case "MOVEMENTS"
                            frmVerifyMovements.ShowDialog()
                            frmVerifyMovements.Dispose()
                        Case "REMIND"
                            ' Passes empty strings for the "Backup Reminder" setting.
                            Call Set_RegistryKey("Backup Reminder", "", "")
                        Case "SALES"
                            Call Check_Sales()
                        Case "SERVICES"
                            Call Check_Services()
                        Case "TRANSFER"
                            Call Check_InternalTransfer()
                        Case "UNDO"
                            frmUndo.ShowDialog()
                            frmUndo.Dispose()
                        Case "TPO"
                            frmTPOMobExp.ShowDialog()
                            frmTPOMobExp.Dispose()
                    End Select
            End If
        End If
    End Sub

    Private Sub RiButHContents_Click(sender As Object, e As EventArgs) Handles RiButHContents.Click
        Help.ShowHelp(Me, HELP_FILE, HelpNavigator.TableOfContents)
    End Sub

    Private Sub RiButHSearch_Click(sender As Object, e As EventArgs) Handles RiButHSearch.Click
        Help.ShowHelpIndex(Me, HELP_FILE)
    End Sub

    Private Sub RiButHContact_Click(sender As Object, e As EventArgs) Handles RiButHContact.Click
        Show_Help(Me, CStr(12000))
    End Sub

    Private Sub RiButHKey_Click(sender As Object, e As EventArgs) Handles RiButHKey.Click
        Show_Setup(0)
    End Sub

    ''' <summary>
    ''' Deletes every saved per-form subkey whose name starts with "frm" under REG_KEY in the
    ''' current user's hive, so each form falls back to its default layout.
    ''' </summary>
    Private Sub reset_forms()

        Dim tmpKey As String, regKey As RegistryKey
        Dim formNames() As String

        tmpKey = REG_KEY
        ' The key is opened writable because deleting subkeys needs write access. When the key
        ' does not exist, regKey is Nothing and nothing is deleted.
        regKey = Registry.CurrentUser.OpenSubKey(tmpKey, True)

        If Not regKey Is Nothing Then
            formNames = regKey.GetSubKeyNames
            For Each tmpName As String In formNames
                If Strings.Left(tmpName, 3) = "frm" Then
                    ' Passing False means a subkey that has already gone does not raise an error.
                    regKey.DeleteSubKeyTree(tmpName, False)
                End If
            Next
            regKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the saved form settings and then moves and resizes this form back to the stored
    ''' fLocn, fHeight and fWidth values.
    ''' </summary>
    Private Sub RiButUtilFreset_Click(sender As Object, e As EventArgs) Handles RiButUtilFreset.Click
        reset_forms()
        Me.Location = fLocn
        Me.Height = fHeight
        Me.Width = fWidth
    End Sub
#End Region

#Region "Home Screen"

    ''' <summary>
    ''' Reloads every ticked animal category into animalList, sorts the combined list by work
    ''' number, and refreshes the grid without losing the column sort the user chose. It also warns
    ''' when the live cow and calf count exceeds the licensed limit.
    ''' </summary>
    Private Sub refresh_grid()

        Dim lastSortName As String = "", lastSortDirection As Integer = 0
        Dim lastSortProperty As System.ComponentModel.PropertyDescriptor = Nothing
        Dim doit As Boolean = True
        Dim boTypeCount As Integer = 0, cowCount As Integer = 0, calfCount As Integer = 0, bullCount As Integer = 0
        Dim animalCount As Integer = 0, maxAnimals As Integer, totalAnimals As Integer

        ' The current sort is saved before the list is rebuilt, because rebuilding the list and
        ' resetting the bindings loses it.
        If Me.BS_Animals.SortProperty IsNot Nothing Then
            lastSortProperty = Me.BS_Animals.SortProperty
            lastSortName = Me.BS_Animals.SortProperty.Name
            lastSortDirection = CInt(Me.BS_Animals.SortDirection)
        End If

        Cursor.Current = Cursors.WaitCursor

        'Check to see if need to add Animals to the Grid !
        animalList.Clear()
        ' Index ix selects both the checkbox and the matching animalsTableTypes entry, and is also
        ' passed as the category number that is stored in extAnimal.Cat.
        For ix As Integer = 1 To 3
            Select Case ix
                Case 1
                    doit = ChkBBulls.Checked
                Case 2
                    doit = ChkBCows.Checked
                Case 3
                    doit = ChkBCalves.Checked
            End Select
            If doit = True Then 'Ignore if do not need to add more animals !
                boTypeCount = boTypeCount + 1
                Call Load_Animals(animalsTableTypes(ix), ix, animalCount)
                ' Only cows and calves (ix 2 and 3) count towards the licence total. animalCount
                ' holds just the live rows that Load_Animals found.
                If ix <> 1 Then totalAnimals = totalAnimals + animalCount
            End If
        Next

        'Need to sort the animals !
        If animalList.Count > 1 Then
            ' Each table query is already ordered by ear number, so a re-sort is needed only when
            ' two or more categories were merged.
            If boTypeCount > 1 Then
                Dim qry = From ali As extAnimal In animalList Order By ali.WorkNumber Select ali
                Dim qryCount As Integer = 0
                For Each qrySelItem As extAnimal In qry
                    ' The list is cleared only after the first sorted item has been fetched. By
                    ' then Order By has buffered the whole source, whereas clearing earlier would
                    ' leave nothing to sort.
                    If qryCount = 0 Then animalList.Clear()
                    qryCount = qryCount + 1
                    animalList.Add(qrySelItem)
                Next
            End If
        End If

        ' Tells the grid the underlying list has changed. The saved sort is then applied again on
        ' top of the new data.
        BS_Animals.ResetBindings(False)
        If lastSortName <> "" Then
            BS_Animals.ApplySort(lastSortProperty, CType(lastSortDirection, System.ComponentModel.ListSortDirection))
        End If

        Cursor.Current = Cursors.Default

        ' The limit is 100 animals per licensed unit. For example, App_MxUnits = 3 gives 300, so
        ' 250 live cows plus 80 live calves (330) triggers the warning.
        maxAnimals = 100 * App_MxUnits
        If totalAnimals > maxAnimals Then
            MessageBox.Show("This herd is only licensed for " & maxAnimals & " live animals." &
                            vbNewLine & "Contact Solrevo to discuss your options.", "Animal count issue.",
                            MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Appends one extAnimal to animalList for each row of the "&lt;animalType&gt; Records" table
    ''' that matches the radio-button and search filters. lCount returns the number of live rows.
    ''' anType is the category index (1 bull, 2 cow, 3 calf) and drives the gender, status and type
    ''' rules below.
    ''' </summary>
    Private Sub Load_Animals(animalType As String, anType As Integer, ByRef lCount As Integer)

        Dim anData(4) As String

        Dim Gender As Integer, sex As String, extGender As Integer
        Dim BirthDate As Date
        Dim query As String
        Dim Location As String, LocDesc As String
        Dim Group As String, GrpDesc As String
        Dim Name As String, Tag As String
        Dim listItemName As String
        Dim boType As String, extBOType As String
        Dim AnimalNo As Integer
        Dim Colour As String
        Dim Breed As String, BreedDesc As String
        Dim xMaturity As Integer, xSale As Integer, xServ As Integer, xPurch As Integer, xGrade As Integer, xType As Integer
        Dim xReg As Integer, xDpr As Integer
        Dim Maturity As Integer, Sale As Integer, Serv As Integer, Purch As Integer, Grade As Integer
        Dim bPurchased As Boolean = False, extPurch As Boolean = False
        Dim Calving As Integer = 0, bullType As Integer = 0
        Dim live As Boolean = False
        Dim extRecord As extAnimal
        Dim QASBoolString As String = ""
        Dim QASQueryString As String = QASBoolString
        Dim searchString As String = Trim(Me.TS_SearchTxt.Text)

        ' With "both" unchecked, only ex-herd rows ("D") or only live rows ("L") are selected.
        If Not Me.RBBoth.Checked Then
            If Me.RBExHerd.Checked Then
                extBOType = "D"
            Else
                extBOType = "L"
            End If
            QASBoolString = "WHERE [Live Flag] = '" & extBOType & "' "
        End If

        If searchString <> "" Then
            ' Doubling apostrophes keeps a search such as O'Neill from ending the SQL string
            ' literal early.
            searchString = Replace(searchString, "'", "''")
            QASQueryString = "([Official Tag] LIKE '%" & searchString & "%' OR [Ear Number] LIKE '%" & searchString & _
                "%' OR [Name] LIKE '%" & searchString & "%')"
            ' The search condition starts with WHERE when there is no live-flag filter, and is
            ' joined with AND otherwise. For example, ex-herd plus "12" gives WHERE [Live Flag] =
            ' 'D' AND ([Official Tag] LIKE '%12%' OR ...).
            If QASBoolString = "" Then
                QASQueryString = "WHERE " & QASQueryString
            Else
                QASQueryString = " AND " & QASQueryString
            End If
        End If

        lCount = 0

        Animals.Open("SELECT * FROM [" & animalType & " Records] " & QASBoolString & QASQueryString & "ORDER BY [Ear Number] ASC",
                     cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        With Animals
            ' The Finally block closes the shared recordset even if a field conversion throws
            ' partway through, so the next Open call on Animals can work.
            Try
            Do While Not .EOF

                AnimalNo = CInt(.Fields("Animal Number").Value)
                anData(1) = CStr(.Fields("Official Tag").Value)
                anData(2) = CStr(.Fields("Ear Number").Value)
                anData(3) = CStr(.Fields("Name").Value)
                anData(4) = CStr(.Fields("Electronic Tag").Value)
                Group = CStr(.Fields("Current Group").Value)
                BirthDate = CDate(.Fields("Date of Birth").Value)

                ' Any Live Flag value other than "L" is treated as not live.
                live = .Fields("Live Flag").Value = "L"

                BreedDesc = basFunctions.Get_StringDescription("Breed Codes", "Code", CStr(.Fields("Breed").Value), "Desc", 20)
                LocDesc = basFunctions.Get_StringDescription("Location Codes", "Code", CStr(.Fields("Current Location").Value), "Desc", 20)

                For ix As Integer = 1 To 4
                    anData(ix) = Trim(anData(ix))
                Next

                extRecord = New extAnimal
                If anType = 3 Then
                    'The following null values that were observed in the data are dealt with as follow:
                    '   sex Null            -Calf
                    '   sex 3               -Cow
                    '   served > 0 then     -Cow
                    '       Else            -Caf
                    Gender = If(IsDBNull(.Fields("Sex").Value), 0, CInt(.Fields("Sex").Value))
                    ' For calves, Gender keeps the raw Sex value, with 0 when Sex is null. That
                    ' value is used later for the status lookup and for aType.
                    If Gender = 3 Then
                        extGender = 2
                        xType = 6 'Cow
                    Else
                        extGender = 3
                        If .Fields("Times Served").Value > 0 Then
                            xType = 4 'Cow
                        Else
                            xType = 6   'Calf
                        End If
                    End If
                Else
                    '        Sex  Bulltype   Status  Type
                    '   Cow   3   null/0/3      2   2
                    '   a/c   2   null/0/3      4   2
                    '   Calf  -   1             -   9
                    '   Bull  1   0             4   11
                    '   Bull  1   null          0   9
                    '   Bull  1   3             3   6

                    Gender = anType
                    ' For bulls and cows, Gender is the category index itself: 1 for bulls and 2
                    ' for cows.
                    extGender = 1
                    If anType = 2 Then
                        xType = anType
                    Else
                        ' A null Bull Type is treated as 1. The value 0 marks a purchased bull
                        ' (extPurch), which changes xPurch for live rows below.
                        bullType = If(IsDBNull(.Fields("Bull Type").Value), 1, CInt(.Fields("Bull Type").Value))
                        extPurch = (bullType = 0)
                        If extPurch Then
                            xType = 11
                        ElseIf bullType = 1 Then
                            xType = 9
                        Else
                            xType = 6
                            extGender = 2
                        End If

                        ' The shifted bull type feeds aType = Gender + bullType. For example, a
                        ' null Bull Type gives 1 + (1 + 3) = 5, 0 gives 4, and 3 gives 7. For cows
                        ' and calves bullType is never assigned, so it stays 0 and aType equals
                        ' Gender.
                        bullType = bullType + 3
                    End If
                End If

                If live Then
                    If extPurch Then
                        xPurch = 4
                    Else
                        xPurch = 1
                    End If
                    xServ = 1
                    xGrade = 1
                Else
                    If anType = 3 Then
                        xPurch = 8
                    Else
                        xPurch = 2
                    End If
                    xServ = 0
                    xGrade = 0
                End If


                Group = Get_StringDescription("Group Codes", "Code", Group, "Desc", 20)
                ' Only live rows add to lCount. Rows with Gender 2 take their description from the
                ' "Status" table, and other live rows use "CCD Status" with the Premium Status
                ' field.
                If live Then
                    lCount = lCount + 1
                    If Gender = 2 Then
                        boType = Get_NumericDescription("Status", "Code",
                            CInt(.Fields("Status").Value), "Desc", 20)
                    Else
                        boType = Get_NumericDescription("CCD Status", "Code", CInt(.Fields("Premium Status").Value), "Desc", 20)
                    End If
                Else
                    ' "ExHerd" is more than a label: DGV_Animals_CellClick checks for this prefix
                    ' to choose LiveFlag "D".
                    boType = "ExHerd"
                End If

                ' The official tag is wrapped in an OfficialTag object so that sorting the grid on
                ' oTag uses OfficialTag.CompareTo instead of plain string order.
                Dim ot As New OfficialTag
                ot.Text = anData(1)

                With extRecord
                    .Gender = Gender
                    .BirthDate = BirthDate
                    .Name = anData(3)
                    .WorkNumber = anData(2)
                    .Status = boType
                    .BreedDesc = BreedDesc
                    .Colour = Get_StringDescription("Colour Codes", "Code", CStr(Animals.Fields("Colour").Value), "Desc", 20)
                    .LocDesc = LocDesc
                    .GrpDesc = Group
                    .AnimalNo = AnimalNo
                    .aType = Gender + bullType
                    .Cat = anType
                    .oTag = ot
                End With

                animalList.Add(extRecord)
                .MoveNext()
            Loop
            Finally
                .Close()
            End Try
        End With
    End Sub
#End Region

#Region "DataGrid Code"

    ''' <summary>
    ''' Shows the grid's data errors in a simple message box instead of the grid's default error
    ''' dialog.
    ''' </summary>
    Private Sub DGV_Animals_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_Animals.DataError
        MessageBox.Show(e.Exception.Message, "error", MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' The refresh button and the search button both rebuild the grid from the database.
    ''' </summary>
    Private Sub ButRefresh_Click(sender As Object, e As EventArgs) Handles ButRefresh.Click, TS_ButSearch.Click
        Call refresh_grid()
    End Sub

    Private Sub ChlBCows_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBCows.CheckedChanged,
                                        ChkBCalves.CheckedChanged, ChkBBulls.CheckedChanged
        ' Refresh is disabled when no category is ticked, because refresh_grid would then load
        ' nothing.
        Me.ButRefresh.Enabled = (Me.ChkBCows.Checked OrElse Me.ChkBCalves.Checked OrElse Me.ChkBBulls.Checked)
    End Sub

    Private Sub RiButAnimals_Click(sender As Object, e As EventArgs) Handles RiButAnimals.Click
        Panel_AnList.Visible = True
    End Sub

    Private Sub RiTabHome_PressedChanged(sender As Object, e As EventArgs) Handles RiTabHome.ActiveChanged
        Panel_AnList.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the clicked animal in frmAnimals. Header clicks (row -1) and out-of-range rows are
    ''' ignored.
    ''' </summary>
    Private Sub DGV_Animals_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Animals.CellClick
        Dim row As Integer
        Dim animalNo As Integer, animalType As Integer

        row = e.RowIndex
        If row >= 0 And row < Me.BS_Animals.Count Then
            ' The animal is read from the binding source's Current item, so it follows the grid's
            ' sorted order and not the raw position in animalList.
            animalNo = Me.BS_Animals.Current.AnimalNo
            animalType = Me.BS_Animals.Current.Cat
            ' Cat holds the category index that Load_Animals stored, so it picks the same table
            ' the row came from.
            TableName = animalsTableTypes(animalType) & " Records"
            LiveFlag = "L"
            If Strings.Left(Me.BS_Animals.Current.Status, 6) = "ExHerd" Then
                LiveFlag = "D"
            End If
            ' TableName, LiveFlag and SelectionString are set before fireForm so they are ready
            ' when frmAnimals opens.
            SelectionString = CStr(animalNo)
            Call fireForm("frmAnimals")
        End If
    End Sub

    Private Sub TS_SearchTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TS_SearchTxt.KeyPress
        Select Case Asc(e.KeyChar)

            ' Enter or Tab in the search box runs the search. The key is swallowed so it is not
            ' passed on to the text box.
            Case 13, 9                  ' Return, Tab
                e.KeyChar = Chr(0)
                e.Handled = True
                refresh_grid()

        End Select
    End Sub

    Private Sub TS_ButClearSearh_Click(sender As Object, e As EventArgs) Handles TS_ButClearSearch.Click
        ' Only the text is cleared. The grid keeps its filtered rows until the next refresh.
        TS_SearchTxt.Text = ""
    End Sub

#End Region

End Class

''' <summary>
''' Holds one animal row for the home-screen grid, filled in by Load_Animals. Gender, aType and Cat
''' follow the category rules set out in that method.
''' </summary>
Public Class extAnimal

    Private xGender As Integer
    Private xBirthDate As Date
    Private xName As String
    Private xWorkNumber As String
    Private xStatus As String
    Private xColour As String
    Private xLocDesc As String
    Private xGrpDesc As String
    Private xBreedDesc As String
    Private xAnimalNo As Integer
    ''' <summary>
    ''' Combined type code: Gender plus the shifted bull type, as worked through in Load_Animals.
    ''' </summary>
    Private xaType As Integer
    ''' <summary>
    ''' Category index (1 bull, 2 cow, 3 calf), used to choose the table again when a row is opened.
    ''' </summary>
    Private xCat As Integer
    Private xoTag As OfficialTag

    Public Property Gender() As Integer
        Get
            Return xGender
        End Get
        Set(value As Integer)
            xGender = value
        End Set
    End Property

    Public Property BirthDate() As Date
        Get
            Return xBirthDate
        End Get
        Set(value As Date)
            xBirthDate = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return xName
        End Get
        Set(value As String)
            xName = value
        End Set
    End Property

    Public Property WorkNumber() As String
        Get
            Return xWorkNumber
        End Get
        Set(value As String)
            xWorkNumber = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return xStatus
        End Get
        Set(value As String)
            xStatus = value
        End Set
    End Property

    Public Property Colour() As String
        Get
            Return xColour
        End Get
        Set(value As String)
            xColour = value
        End Set
    End Property

    Public Property LocDesc() As String
        Get
            Return xLocDesc
        End Get
        Set(value As String)
            xLocDesc = value
        End Set
    End Property

    Public Property GrpDesc() As String
        Get
            Return xGrpDesc
        End Get
        Set(value As String)
            xGrpDesc = value
        End Set
    End Property

    Public Property BreedDesc() As String
        Get
            Return xBreedDesc
        End Get
        Set(value As String)
            xBreedDesc = value
        End Set
    End Property

    Public Property AnimalNo() As Integer
        Get
            Return xAnimalNo
        End Get
        Set(value As Integer)
            xAnimalNo = value
        End Set
    End Property

    Public Property aType() As Integer
        Get
            Return xaType
        End Get
        Set(value As Integer)
            xaType = value
        End Set
    End Property

    Public Property Cat() As Integer
        Get
            Return xCat
        End Get
        Set(value As Integer)
            xCat = value
        End Set
    End Property

    Public Property oTag() As OfficialTag
        Get
            Return xoTag
        End Get
        Set(value As OfficialTag)
            xoTag = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps an official tag string so the grid sorts tags by a comparison key instead of by their raw
''' text.
''' </summary>
Public Class OfficialTag
    Implements IComparable

    Private myTag As String

    Public Property Text() As String
        Get
            Return myTag
        End Get
        Set(value As String)
            myTag = value
        End Set
    End Property

    ''' <summary>
    ''' Both tags pass through tagCompTxt before comparison, so two tags whose keys are equal count
    ''' as the same position. The argument must be an OfficialTag, or the CType cast fails.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        ' Casts the parameter to an OfficialTag.
        Dim otNext As OfficialTag = CType(obj, OfficialTag)

        ' Compares the current tag to the compared tag.
        Dim cText As String = tagCompTxt(Me.Text)
        Dim nText As String = tagCompTxt(otNext.Text)
        If cText < nText Then
            Return -1
        ElseIf cText > nText Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the unchanged tag, so the grid shows the original text even though sorting uses the
    ''' comparison key.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
