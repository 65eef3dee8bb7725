''' <summary>
''' The windows that notify the business's events to ScotEID or BCMS. Each lists the events of its Kind that
''' [Notifications] does not hold yet (Calvings, Weighings, Disposals, Allocations, Movements, Deaths or
''' Registrations of the animals), and sends those ticked: to ScotEID by writing the submission file that
''' basScotEIDSubmission's routine Operation reads and running it, which notes each event it has sent in
''' [Notifications]; to BCMS (Operation "") as a return through basBCMSSubmission.SendSOAPMessage, noted in
''' [Notifications] once the receipt comes. The submission and the reply are kept in the service's folder
''' (frmScotEIDSubmissions), and the outcome of each event is shown below the list.
''' </summary>
Public MustInherit Class frmNotify
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListViewEvents As New ListView With {.CheckBoxes = True, .View = View.Details, .FullRowSelect = True, .Dock = DockStyle.Fill}
    Friend TextBoxOutcome As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Bottom, .Height = 150}
    Friend WithEvents ButtonSend As New Button With {.Text = "&Send"}
    Friend WithEvents ButtonExit As New Button With {.Text = "E&xit"}

    Private ReadOnly Title, Kind, Operation As String
    ''' <summary>The business's holding (CPH), for the locations that have none of their own.</summary>
    Private Holding As String

    ''' <summary>Every animal of the business, whichever table holds it.</summary>
    Friend Shared ReadOnly Property Animals As String
        Get
            Return "(" & String.Join(" UNION ALL ", From T In {"Cow", "Calf", "Bull"} Select "SELECT [Animal Number],[Ear Number],[Official Tag],[Live Flag]" &
                                     ",[Date of Birth],[Date Sold],[Sale Type],[Cull Code],[Current Location] FROM [" & T & " Records]") & ")"
        End Get
    End Property

    Protected Sub New(Title As String, Kind As String, Operation As String)
        Me.Title = Title : Me.Kind = Kind : Me.Operation = Operation
        Lay_Out(Me, New Size(700, 480), {ListViewEvents, TextBoxOutcome}, ButtonExit, ButtonSend)
        For Each Heading In {"Ear Number", "Official Tag", "Date", "Details"}
            ListViewEvents.Columns.Add(Heading, 160)
        Next
    End Sub

    ''' <summary>Lays out one of these windows: its content, the first filling it, and its buttons in a row along the bottom.</summary>
    Friend Shared Sub Lay_Out(Window As Form, Size As Size, Content() As Control, ParamArray Buttons() As Button)
        Dim Bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        Bar.Controls.AddRange(Buttons)
        Window.Controls.AddRange(Content.Concat({Bar}).ToArray())
        Window.ClientSize = Size
        Window.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub frmNotify_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = APP_NAME & ". " & Title & ": " & BusName
        setFormControlsColour(Me, True)
        Dim Params = Query("SELECT [Holding Number] FROM [Business Parameters]")
        Holding = Trim(Params.Fields("Holding Number").Value & "")
        Params.Close()
        List_Events()
    End Sub

    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        Close()
    End Sub

    Private Sub ButtonSend_Click(sender As Object, e As EventArgs) Handles ButtonSend.Click
        Dim Items = ListViewEvents.CheckedItems.Cast(Of ListViewItem).ToList()
        If Items.Count = 0 Then Exit Sub
        Dim Name = frmScotEIDSubmissions.Folder(If(Operation = "", "BCMS", "ScotEID")) & If(Operation = "", "BCMS " & Kind, Operation) & Format(Now, " yyyy-MM-dd HH-mm-ss")
        Cursor.Current = Cursors.WaitCursor
        TextBoxOutcome.Text = String.Join(vbCrLf, If(Operation = "", Send_BCMS(Items, Name), Send_ScotEID(Items, Name)))
        List_Events()
    End Sub

    Friend Shared Function Query(SQL As String, ParamArray Values() As Object) As ADODB.Recordset
        Query = New ADODB.Recordset
        Query.Open(New_Command(cn, SQL, Values), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    End Function

    ''' <summary>The [Notifications] type of the kind's events (the calves of a calving are noted as type 0).</summary>
    Private Function Notify_Type() As Short
        Select Case Kind
            Case "Calvings" : Return 1
            Case "Disposals" : Return 2
            Case "Weighings" : Return 3
            Case "Registrations" : Return 6
            Case "Deaths" : Return 7
            Case Else : Return 5            ' Allocations (sequence 0) and Movements
        End Select
    End Function

    ''' <summary>The kind's events, each with its animal's [Animal Number], the [Sequence] it is noted under and a [Date].</summary>
    Private Function Events_SQL() As String
        Select Case Kind
            Case "Calvings"
                Return "SELECT c.*, a.[Ear Number], a.[Official Tag], b.[Official Tag] AS [Sire Tag], k.[Calving Ease] FROM (([Calvings] AS c" &
                       " INNER JOIN [Cow Records] AS a ON a.[Animal Number] = c.[Animal Number]) LEFT JOIN [Bull Records] AS b ON b.[Animal Number] = c.[Bull Used])" &
                       " LEFT JOIN [Calving Codes] AS k ON k.[Code] = c.[Score Code]"
            Case "Weighings"
                Return "SELECT w.*, a.[Ear Number], a.[Official Tag] FROM [Weighings] AS w INNER JOIN " & Animals & " AS a ON a.[Animal Number] = w.[Animal Number]"
            Case "Movements"
                Return "SELECT m.*, a.[Ear Number], a.[Official Tag], f.[Holding Number] AS [From Holding], t.[Holding Number] AS [To Holding] FROM (([Movements] AS m" &
                       " INNER JOIN " & Animals & " AS a ON a.[Animal Number] = m.[Animal Number]) LEFT JOIN [Location Codes] AS f ON f.[Code] = m.[Moved From])" &
                       " LEFT JOIN [Location Codes] AS t ON t.[Code] = m.[Moved To]"
            Case "Allocations"
                Return "SELECT a.*, 0 AS [Sequence], a.[Date of Birth] AS [Date], l.[Holding Number] AS [From Holding] FROM " & Animals & " AS a" &
                       " LEFT JOIN [Location Codes] AS l ON l.[Code] = a.[Current Location] WHERE a.[Live Flag] = 'L'"
            Case "Registrations"
                Return "SELECT a.*, 1 AS [Sequence], a.[Date of Birth] AS [Date] FROM [Calf Records] AS a WHERE a.[Live Flag] = 'L'"
            Case Else
                ' Disposals: the animals that have left; Deaths: those that left other than by a sale.
                Return "SELECT a.*, 1 AS [Sequence], a.[Date Sold] AS [Date], k.[Disposal Reason] FROM " & Animals & " AS a" &
                       " LEFT JOIN [Cull Codes] AS k ON k.[Code] = a.[Cull Code] WHERE a.[Live Flag] = 'D'" & If(Kind = "Deaths", " AND a.[Sale Type] <> 'S'", "")
        End Select
    End Function

    Private Sub List_Events()
        ListViewEvents.Items.Clear()
        Dim Events = Query("SELECT * FROM (" & Events_SQL() & ") AS e WHERE NOT EXISTS (SELECT * FROM [Notifications] AS n WHERE n.[Animal Number] = e.[Animal Number]" &
                           " AND n.[Type] = ? AND n.[Sequence] = e.[Sequence]) ORDER BY e.[Date], e.[Ear Number]", Notify_Type())
        Do While Not Events.EOF
            Dim Row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each Field As ADODB.Field In Events.Fields
                Row(Field.Name) = Field.Value
            Next
            Dim Details As String
            Select Case Kind
                Case "Calvings" : Details = Row("No of Calves") & " calves"
                Case "Weighings" : Details = Row("Weight") & " kg"
                Case "Movements" : Details = Trim(Row("Moved From")) & " to " & Trim(Row("Moved To"))
                Case "Allocations" : Details = "at " & Trim(Row("Current Location"))
                Case "Registrations" : Details = Trim(Row("Breed"))
                Case Else : Details = Trim(Row("Cull Code") & "")
            End Select
            ListViewEvents.Items.Add(New ListViewItem({Trim(Row("Ear Number")), Trim(Row("Official Tag")), Format(Row("Date"), "dd/MM/yyyy"), Details}) With {.Tag = Row})
            Events.MoveNext()
        Loop
        Events.Close()
    End Sub

    ''' <summary>A location's holding, or the business's when the location has none.</summary>
    Private Function CPH(Row As Dictionary(Of String, Object), Column As String) As String
        Dim Value = Trim(Row(Column) & "")
        Return If(Value = "", Holding, Value)
    End Function

    Private Shared Function Iso(Value As Object) As String
        Return Format(CDate(Value), "yyyy-MM-dd")
    End Function

    Private Shared Function Bool(Value As Object) As String
        Return If(Val(Value & "") <> 0, "true", "false")
    End Function

    ''' <summary>
    ''' One event as the submission file gives it to the Create routine: a BES record, or a ScotMoves row with its
    ''' Row and the UserReference that carries the animal number (characters 1-10) and the sequence (11-20).
    ''' </summary>
    Private Function Submission_Item(Row As Dictionary(Of String, Object), RowNo As Integer) As XElement
        Dim Tag = Trim(Row("Official Tag") & "")
        Dim Reference = RSet(CStr(Row("Animal Number")), 10) & RSet(CStr(Row("Sequence")), 10)
        Select Case Operation
            Case "CreateBESCalving"
                Dim Ease = Val(Row("Calving Ease") & "")
                Return <BESCalving>
                           <BESCalvingDam>
                               <RecordID>0</RecordID>
                               <DamID><%= Tag %></DamID>
                               <DamCalvingDate><%= Iso(Row("Date")) %></DamCalvingDate>
                               <DamAgression><%= Val(Row("Cow Docility") & "") %></DamAgression>
                               <DamCalvingDifficulty><%= Ease %></DamCalvingDifficulty>
                               <DamCaesarean><%= Bool(Row("Caesarean")) %></DamCaesarean>
                               <DamMalpresentation><%= Bool(Row("Malpresentation")) %></DamMalpresentation>
                               <DamSelfCalved><%= Bool(Ease <= 1) %></DamSelfCalved>
                               <DamVetAssisted><%= Bool(Row("Caesarean")) %></DamVetAssisted>
                               <DamAnimalNo><%= Row("Animal Number") %></DamAnimalNo>
                               <DamSequence><%= Row("Sequence") %></DamSequence>
                           </BESCalvingDam>
                           <%= From N In Enumerable.Range(1, Math.Min(3, CInt(Val(Row("No of Calves") & "")))) Let Calf = "Calf " & N & " "
                               Where Trim(Row(Calf & "Tag")) <> "" Select
                               <BESCalvingCalf>
                                   <CalfID><%= Trim(Row(Calf & "Tag")) %></CalfID>
                                   <CalfSireID><%= Trim(Row("Sire Tag") & "") %></CalfSireID>
                                   <CalfSize><%= Row(Calf & "Size") %></CalfSize>
                                   <CalfVigour><%= Row(Calf & "Vigour") %></CalfVigour>
                                   <CalfAnimalNo><%= Calf_Number(Trim(Row(Calf & "Tag"))) %></CalfAnimalNo>
                               </BESCalvingCalf> %>
                       </BESCalving>
            Case "CreateBESDisposal"
                Return <BESDisposal><AnimalID><%= Tag %></AnimalID><DisposalCode><%= Trim(Row("Disposal Reason") & "") %></DisposalCode>
                           <DisposalDate><%= Iso(Row("Date")) %></DisposalDate><RecordID>0</RecordID><AnimalNo><%= Row("Animal Number") %></AnimalNo></BESDisposal>
            Case "CreateBESWeighing"
                Return <BESWeight><AnimalID><%= Tag %></AnimalID><CreepFed><%= Bool(Row("Creep Fed")) %></CreepFed><RecordID>0</RecordID>
                           <WeightDate><%= Iso(Row("Date")) %></WeightDate><Weight><%= Row("Weight") %></Weight><WeightType><%= Row("Weight Type") %></WeightType>
                           <AnimalNo><%= Row("Animal Number") %></AnimalNo><Sequence><%= Row("Sequence") %></Sequence></BESWeight>
            Case "CreateSMCattleAllocations"
                Return <Allocation Row=<%= RowNo %> AnimalID=<%= Tag %> InitialCPH=<%= CPH(Row, "From Holding") %> UserReference=<%= Reference %>/>
            Case "CreateSMCattleMovements"
                Return <Movement Row=<%= RowNo %> AnimalID=<%= Tag %> DepartureLocation=<%= CPH(Row, "From Holding") %> DestinationLocation=<%= CPH(Row, "To Holding") %>
                           MoveDate=<%= Iso(Row("Date")) %> UserReference=<%= Reference %>/>
            Case "CreateSMECattleMovements"
                Return <CattleMovement Row=<%= RowNo %> AnimalID=<%= Tag %> DepartureMainCPH=<%= CPH(Row, "From Holding") %> DepartureLocation=<%= CPH(Row, "From Holding") %>
                           DestinationMainCPH=<%= CPH(Row, "To Holding") %> DestinationLocation=<%= CPH(Row, "To Holding") %> MoveDate=<%= Iso(Row("Date")) %> UserReference=<%= Reference %>/>
            Case "CreateSMECattleDeaths"
                Return <CattleDeath Row=<%= RowNo %> AnimalID=<%= Tag %> MainCPH=<%= Holding %> DateOfDeath=<%= Iso(Row("Date")) %> UserReference=<%= Reference %>/>
            Case Else   ' CreateSMECattleRegistrations: the calf's birth, its dam the one that bore it
                Dim Dam = Trim(Row("Surrogate Dam Tag") & "")
                Return <CattleBirthRegistration Row=<%= RowNo %> AnimalID=<%= Tag %> MainCPH=<%= Holding %> Sex=<%= If(Val(Row("Sex") & "") = 1, "M", "F") %>
                           DOB=<%= Iso(Row("Date")) %> AnimalAlias=<%= Trim(Row("Ear Number")) %> BirthCPH=<%= Holding %> BreedCode=<%= Trim(Row("Breed")) %>
                           DamID=<%= If(Dam = "", Trim(Row("Genetic Dam Tag") & ""), Dam) %> GeneticDamID=<%= Trim(Row("Genetic Dam Tag") & "") %>
                           SireID=<%= Trim(Row("Genetic Sire Tag") & "") %> UserReference=<%= Reference %>/>
        End Select
    End Function

    ''' <summary>The Animal Number of the calf with this official tag, 0 when it has no record.</summary>
    Private Function Calf_Number(Tag As String) As Integer
        Dim Calf = Query("SELECT [Animal Number] FROM [Calf Records] WHERE [Official Tag] = ?", Tag)
        If Not Calf.EOF Then Calf_Number = Calf.Fields("Animal Number").Value
        Calf.Close()
    End Function

    ''' <summary>
    ''' Writes the submission file, runs Operation on it, and tells for each event the Ref No it was noted under, or
    ''' why not: the fault its row met in the reply (REPLY.XML), else the reply's fault.
    ''' </summary>
    Private Function Send_ScotEID(Items As List(Of ListViewItem), Name As String) As IEnumerable(Of String)
        Dim Request, Group As String
        Select Case Operation
            Case "CreateSMCattleAllocations" : Request = "SMAllocateCattleRequest" : Group = "Allocations"
            Case "CreateSMCattleMovements" : Request = "SMCreateCattleMovementsRequest" : Group = "Movements"
            Case "CreateSMECattleDeaths" : Request = "SMECreateCattleDeathsRequest" : Group = "CattleDeaths"
            Case "CreateSMECattleMovements" : Request = "SMECreateCattleMovementsRequest" : Group = "Movements"
            Case "CreateSMECattleRegistrations" : Request = "SMECreateCattleBirthRegistrationsRequest" : Group = "CattleBirthRegistrations"
            Case Else : Request = Operation & "Request" : Group = ""
        End Select
        Dim Events = Items.Select(Function(Item, I) Submission_Item(Item.Tag, I + 1)).ToList()
        Dim Body = New XElement(XName.Get(Request, "http://api.scoteid.com/api/"), If(Group = "", CObj(Events), New XElement(Group, Events)))
        Dim Submission = <soapenv:Envelope xmlns:soapenv="http://schemas.xmlsoap.org/soap/envelope/" xmlns:api="http://api.scoteid.com/api/">
                             <soapenv:Body><%= Body %></soapenv:Body>
                         </soapenv:Envelope>
        Submission.Save(Name & ".XML")
        IO.File.Delete(TEMP_PATH & "REPLY.XML")
        ' Mono's WCF client hands parts of a call to the thread's synchronization context, which this window, waiting
        ' on the call, never runs (the call then times out now and then): the routine runs without it.
        Dim Context = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Try
            Select Case Operation
                Case "CreateBESCalving" : CreateBESCalving(Name & ".XML")
                Case "CreateBESDisposal" : CreateBESDisposal(Name & ".XML")
                Case "CreateBESWeighing" : CreateBESWeighing(Name & ".XML")
                Case "CreateSMCattleAllocations" : CreateSMCattleAllocations(Name & ".XML")
                Case "CreateSMCattleMovements" : CreateSMCattleMovements(Name & ".XML")
                Case "CreateSMECattleDeaths" : CreateSMECattleDeaths(Name & ".XML")
                Case "CreateSMECattleMovements" : CreateSMECattleMovements(Name & ".XML")
                Case "CreateSMECattleRegistrations" : CreateSMECattleRegistrations(Name & ".XML")
            End Select
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(Context)
        End Try
        Dim Reply As XDocument = Nothing
        If IO.File.Exists(TEMP_PATH & "REPLY.XML") Then
            FileCopy(TEMP_PATH & "REPLY.XML", Name & ".REPLY")
            Try
                Reply = XDocument.Load(TEMP_PATH & "REPLY.XML")
            Catch ex As Xml.XmlException
            End Try
        End If
        Return Items.Select(Function(Item, I) Item.Text & " " & Item.SubItems(1).Text & ": " & Outcome(Item.Tag, I + 1, Reply))
    End Function

    Private Function Outcome(Row As Dictionary(Of String, Object), RowNo As Integer, Reply As XDocument) As String
        Dim Notified = Query("SELECT [Ref No] FROM [Notifications] WHERE [Animal Number] = ? AND [Type] = ? AND [Sequence] = ?", Row("Animal Number"), Notify_Type(), Row("Sequence"))
        Outcome = If(Notified.EOF, "not notified", "notified, Ref No " & Notified.Fields("Ref No").Value)
        Notified.Close()
        If Outcome = "not notified" AndAlso Reply IsNot Nothing Then
            Dim Result = Reply.Descendants().FirstOrDefault(Function(X) X.Name.LocalName = "Result" AndAlso X.@Row = CStr(RowNo))
            Dim Fault = If(Result, Reply.Root).Descendants().FirstOrDefault(Function(X) X.Name.LocalName = "ErrorDescription" OrElse X.Name.LocalName = "faultstring")
            If Fault IsNot Nothing Then Outcome &= ": " & Fault.Value
        End If
    End Function

    ''' <summary>
    ''' Sends the events as one BCMS return (a line each, led by the animal's official tag) with the business's BCMS
    ''' username and password to the setting's DDTS address; a receipt notes them under its reference's number.
    ''' </summary>
    Private Function Send_BCMS(Items As List(Of ListViewItem), Name As String) As IEnumerable(Of String)
        Dim Params = Query("SELECT [BCMS Username], [BCMS Password] FROM [BCMS Parameters]")
        Dim User = Trim(Params.Fields("BCMS Username").Value & ""), Password = Trim(Params.Fields("BCMS Password").Value & "")
        Params.Close()
        Dim Lines = Items.Select(Function(Item)
                                     Dim Row As Dictionary(Of String, Object) = Item.Tag
                                     Dim Fields As New List(Of String) From {Trim(Row("Official Tag")), Format(Row("Date"), "dd/MM/yyyy")}
                                     If Kind = "Movements" Then Fields.AddRange({CPH(Row, "From Holding"), CPH(Row, "To Holding")})
                                     If Kind = "Registrations" Then Fields.AddRange({If(Val(Row("Sex") & "") = 1, "M", "F"), Trim(Row("Breed")), Trim(Row("Genetic Dam Tag") & ""), Trim(Row("Genetic Sire Tag") & "")})
                                     Return String.Join(",", Fields)
                                 End Function)
        Dim Data = String.Join(vbCrLf, Lines)
        IO.File.WriteAllText(Name & ".TXT", Data)
        Dim Reply = SendSOAPMessage(User, Password, False, My.Settings.BrisaTra_DDTS_WS_DefraDataTransferPublicNWSE, "BCMS", Data, True, Kind)
        IO.File.WriteAllText(Name & ".REPLY", Reply)
        Dim Receipt As XElement = Nothing
        Try
            Receipt = XElement.Parse(Reply)
        Catch ex As Xml.XmlException
        End Try
        If Receipt Is Nothing OrElse Receipt.Name <> "Receipt" Then Return {"Not sent: " & Reply}
        Dim Ref_No = CInt(Val(Mid(Receipt.@Reference, 5)))
        For Each Item In Items
            Update_Notifications(Item.Tag("Animal Number"), Notify_Type(), Item.Tag("Sequence"), Today, Ref_No)
        Next
        Return {"Receipt " & Receipt.@Reference & ": " & Receipt.@Records & " records"}.Concat(Items.Select(Function(Item) Item.Text & " " & Item.SubItems(1).Text & ": notified, Ref No " & Ref_No))
    End Function

End Class
