Imports BrisaTra

''' <summary>
''' The ScotEID and DDTS stand-in (stubs/OfficialServices) on a free port of this machine, keeping what it takes in a
''' folder of the test's; the program's settings (here, and in a child through BRISATRA_SERVICES) point at it.
''' </summary>
Friend Class StandIn
    Implements IDisposable
    Private ReadOnly Folder As String
    Private ReadOnly Service As Process

    Friend Sub New(dataDir As String)
        Folder = Path.Combine(dataDir, "received")
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Service = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OfficialServices.exe") & """ " & port & " """ & Folder & """") With
                                {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Dim url = Service.StandardOutput.ReadLine().Substring("ready ".Length)
        Environment.SetEnvironmentVariable("BRISATRA_SERVICES", url)
        PointAt(url)
    End Sub

    ''' <summary>Points the program's two service settings at the stand-in's address.</summary>
    Friend Shared Sub PointAt(url As String)
        ' The ScotEID address is kept as a format string with {0} after "api".
        Global.BrisaTra.My.MySettings.Default("ScotEIDApiUrl") = url & "api{0}"
        Global.BrisaTra.My.MySettings.Default("BrisaTra_DDTS_WS_DefraDataTransferPublicNWSE") = url & "DefraDataTransferPublicNWSE.asmx"
    End Sub

    ''' <summary>The requests it took for the operation (or its replies to them), oldest first.</summary>
    Friend Function Received(operation As String, Optional replies As Boolean = False) As XElement()
        ' The pattern "*-operation.xml" does not match "*-operation.reply.xml", so requests and
        ' replies stay apart. The files are sorted by their full names.
        Return Directory.GetFiles(Folder, "*-" & operation & If(replies, ".reply.xml", ".xml")).OrderBy(Function(f) f).Select(Function(f) XElement.Load(f)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Service.StandardInput.WriteLine("quit")
        If Not Service.WaitForExit(5000) Then Service.Kill()
    End Sub
End Class

' The official notifications, sent from their windows on a business of the program's own making to the stand-in.
Partial Public Class StartTests

    ''' <summary>The values of the elements (or attributes) of this local name, in order.</summary>
    Private Shared Function Values(x As XElement, name As String) As String()
        ' An element adds its own value when its local name matches; otherwise it adds its
        ' matching attributes. Namespaces are therefore ignored, and both forms are collected in
        ' document order.
        Return x.DescendantsAndSelf().SelectMany(Function(e) If(e.Name.LocalName = name, {e.Value}, e.Attributes().Where(Function(a) a.Name.LocalName = name).Select(Function(a) a.Value))).ToArray()
    End Function

    Private Function Notified(db As String) As String()
        ' Each notification becomes "Animal Type Sequence RefNo". For example, dam 5 noted as type
        ' 1 for her calving with sequence 2 reads "5 1 2" followed by the record ID.
        Return Query(db, "SELECT * FROM [Notifications] ORDER BY [Animal Number], [Type]").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("Animal Number"), r("Type"), r("Sequence"), r("Ref No"))).ToArray()
    End Function

    ''' <summary>A business with the given service's account, its files kept in the data folder.</summary>
    Private Function MakeNotifyingBusiness(service As String) As String
        Dim db = MakeBusiness(1, "Home Farm")
        ' The service name builds the table and column names, for example ScotEID Parameters and
        ' ScotEID Username. The holding number set here is what the services receive as the
        ' business's location.
        Execute(db, "UPDATE [" & service & " Parameters] SET [" & service & " Username] = 'farmer', [" & service & " Password] = 'secret', [Directory for " & service & " Files] = '" & DataDir & "\" & service & "'",
                "UPDATE [Business Parameters] SET [Holding Number] = '12/345/6789'")
        Return db
    End Function

    ''' <summary>Opens the business as the program does, its temp folder the data folder.</summary>
    Private Sub OpenBusiness(db As String)
        ' cn is the program's shared connection, which the windows use once it is open.
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
        ' TEMP_PATH is given a trailing backslash.
        TEMP_PATH = DataDir & "\"
    End Sub

    ''' <summary>Opens the window on the business, ticks every event listed and sends them.</summary>
    Private Function SendAll(db As String, window As frmNotify) As frmNotify
        OpenBusiness(db)
        window.Show()
        ' Every listed event is ticked, so the window sends all of them.
        For Each item As ListViewItem In window.ListViewEvents.Items
            item.Checked = True
        Next
        window.ButtonSend.PerformClick()
        ' The window and the connection are closed, so the next use opens them fresh. The window
        ' is returned so the caller can still read its outcome text.
        window.Close()
        cn.Close()
        Return window
    End Function

    <Fact>
    Public Sub BESBirths_TwinsCalved_TheDamAndBothCalvesGoToScotEID_AndAreNotedUnderItsRecordID()
        Dim db = MakeNotifyingBusiness("ScotEID")
        AddRow(db, "Cow Records", "[Animal Number]=5", "[Ear Number]='D5'", "[Official Tag]='UK123456478901'", "[Live Flag]='L'")
        AddRow(db, "Bull Records", "[Animal Number]=1", "[Ear Number]='B1'", "[Official Tag]='UK123456778904'", "[Live Flag]='L'")
        AddRow(db, "Calf Records", "[Animal Number]=6", "[Ear Number]='C6'", "[Official Tag]='UK123456578902'", "[Live Flag]='L'")
        AddRow(db, "Calf Records", "[Animal Number]=7", "[Ear Number]='C7'", "[Official Tag]='UK123456678903'", "[Live Flag]='L'")
        ' The calving has two calves, but only calf 2 has a vigour set.
        AddRow(db, "Calvings", "[Animal Number]=5", "[Date]=#03/01/2024#", "[Sequence]=2", "[No of Calves]=2", "[Bull Used]=1",
               "[Calf 1 Tag]='UK123456578902'", "[Calf 2 Tag]='UK123456678903'", "[Calf 2 Vigour]=3")

        Using service As New StandIn(DataDir)
            SendAll(db, New frmScotEIDBirths)

            Dim sent = Assert.Single(service.Received("CreateBESCalving"))
            Assert.Equal({"UK123456478901"}, Values(sent, "DamID"))
            Assert.Equal({"UK123456578902", "UK123456678903"}, Values(sent, "CalfID"))
            ' Calf 1's unset vigour is sent as 0.
            Assert.Equal({"0", "3"}, Values(sent, "CalfVigour"))
            Dim record = Values(Assert.Single(service.Received("CreateBESCalving", True)), "RecordID").Single()
            Assert.Equal({"5 1 2 " & record, "6 0 1 " & record, "7 0 1 " & record}, Notified(db))
        End Using
    End Sub

    <Fact>
    Public Sub ScotMovesMovement_OfTwoAnimals_OneRefused_OneIsNotedAndTheOthersErrorShown()
        Dim db = MakeNotifyingBusiness("ScotEID")
        AddRow(db, "Location Codes", "[Code]='MART'", "[Holding Number]='98/765/4321'")
        AddRow(db, "Calf Records", "[Animal Number]=6", "[Ear Number]='C6'", "[Official Tag]='UK123456578902'", "[Live Flag]='L'")
        AddRow(db, "Calf Records", "[Animal Number]=8", "[Ear Number]='C8'", "[Official Tag]='UK123456478902'", "[Live Flag]='L'")
        AddRow(db, "Movements", "[Animal Number]=6", "[Date]=#03/01/2024#", "[Sequence]=3", "[Moved From]='HOME'", "[Moved To]='MART'")
        AddRow(db, "Movements", "[Animal Number]=8", "[Date]=#03/01/2024#", "[Sequence]=1", "[Moved From]='HOME'", "[Moved To]='MART'")

        Using service As New StandIn(DataDir)
            Dim seen = Run("scotmoves movements")

            Dim sent = Assert.Single(service.Received("SMCreateCattleMovements"))
            ' Both movements go in one request. The departure is the business's holding number and
            ' the destination is the MART location code's holding.
            Assert.Equal({"12/345/6789", "12/345/6789"}, Values(sent, "DepartureLocation"))
            Assert.Equal({"98/765/4321", "98/765/4321"}, Values(sent, "DestinationLocation"))
            Dim reference = Values(Assert.Single(service.Received("SMCreateCattleMovements", True)), "MovementReference").Single()
            ' Only animal 6 is noted, as type 5 with its movement's sequence 3, under the
            ' reference from the reply.
            Assert.Equal({"6 5 3 " & reference}, Notified(db))
            ' The outcome line reports each animal separately, and the refused animal's reason is
            ' shown as well.
            Assert.Contains("outcome=C6 UK123456578902: notified, Ref No " & reference & "|C8 UK123456478902: not notified: Unknown animal UK123456478902", seen)
            ' C8 stays listed, so it can be sent again.
            Assert.Contains("listed=C8", seen)
        End Using
    End Sub

    <Fact>
    Public Sub BCMSDeaths_TheDeathGoesAsAReturnThroughDDTS_AndIsNotedUnderTheReceipt()
        Dim db = MakeNotifyingBusiness("BCMS")
        AddRow(db, "Cow Records", "[Animal Number]=5", "[Ear Number]='D5'", "[Official Tag]='UK123456478901'", "[Live Flag]='D'", "[Date Sold]=#03/01/2024#")
        ' Animal 9 is dead but has Sale Type 'S', and the data sent holds only animal 5.
        AddRow(db, "Cow Records", "[Animal Number]=9", "[Ear Number]='S9'", "[Official Tag]='UK123456178905'", "[Live Flag]='D'", "[Sale Type]='S'")

        Using service As New StandIn(DataDir)
            Dim window = SendAll(db, New frmBCMSDeaths)

            Dim sent = Assert.Single(service.Received("TransferData"))
            ' The user name, password and return type come from the BCMS parameters set by
            ' MakeNotifyingBusiness.
            Assert.Equal({"farmer", "secret", "Deaths"}, {Values(sent, "username")(0), Values(sent, "password")(0), Values(sent, "type")(0)})
            ' The return's data is the base64 of CSV text, "tag,date" per death, which here is a
            ' single line.
            Assert.Equal("UK123456478901,01/03/2024", Text.Encoding.UTF8.GetString(Convert.FromBase64String(Values(sent, "data")(0))))
            ' The reply's TransferDataResult is itself base64, and it decodes to an XML receipt
            ' whose Reference attribute names the return.
            Dim receipt = XElement.Parse(Text.Encoding.UTF8.GetString(Convert.FromBase64String(Values(Assert.Single(service.Received("TransferData", True)), "TransferDataResult")(0))))
            Assert.StartsWith("Receipt " & receipt.@Reference & ": 1 records", window.TextBoxOutcome.Text)
            ' The Ref No stored is the receipt reference from its fifth character on, as an
            ' integer. For example, a reference "ABCD42" would be noted as 42, with type 7 and
            ' sequence 1.
            Assert.Equal({"5 7 1 " & CInt(Mid(receipt.@Reference, 5))}, Notified(db))
        End Using
    End Sub

    <Fact>
    Public Sub ScotMovesFile_WithTwoGroups_EveryGroupIsSentAndNoted()
        Dim db = MakeNotifyingBusiness("ScotEID")
        Dim file = Path.Combine(DataDir, "two groups.XML")
        ' UserReference holds the animal number and then the sequence, each right-aligned in 10
        ' characters. For example, animal 6 gives nine spaces and 6, then nine spaces and 1, and
        ' the notifications are noted under those values.
        Dim group = Function(animal As Integer, tag As String) <Movements><Movement Row="1" AnimalID=<%= tag %> DepartureLocation="12/345/6789" DestinationLocation="98/765/4321"
                                                                                MoveDate="2024-03-01" UserReference=<%= RSet(CStr(animal), 10) & RSet("1", 10) %>/></Movements>
        ' The file holds two Movements groups in one envelope, one each for animals 6 and 7.
        Call <soapenv:Envelope xmlns:soapenv="http://schemas.xmlsoap.org/soap/envelope/" xmlns:api="http://api.scoteid.com/api/">
                 <soapenv:Body><api:SMCreateCattleMovementsRequest><%= group(6, "UK123456578902") %><%= group(7, "UK123456678903") %></api:SMCreateCattleMovementsRequest></soapenv:Body>
             </soapenv:Envelope>.Save(file)

        Using service As New StandIn(DataDir)
            OpenBusiness(db)
            ' Run as frmNotify runs it: without this thread's synchronization context, which an earlier window left and
            ' Mono's WCF client would hand parts of the call to.
            Dim context = Threading.SynchronizationContext.Current
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            Try
                CreateSMCattleMovements(file)
            Finally
                Threading.SynchronizationContext.SetSynchronizationContext(context)
            End Try
            cn.Close()

            ' One request is sent for each group.
            Assert.Equal(2, service.Received("SMCreateCattleMovements").Length)
            ' Only the animal, type and sequence are compared, because each Ref No comes from its
            ' own reply.
            Assert.Equal({"6 5 1", "7 5 1"}, Notified(db).Select(Function(n) n.Substring(0, 5)))

            ' A file that is not well-formed is refused with a message, and nothing is sent.
            IO.File.WriteAllText(file, "<soapenv:Envelope")
            Using answers As New Answers({New Answer("MessageBoxForm", "OK")})
                CreateSMCattleMovements(file)
                Assert.Equal({"There was a error loading this Submission."}, answers.Seen)
            End Using
            ' The request count is still 2, so the bad file sent nothing.
            Assert.Equal(2, service.Received("SMCreateCattleMovements").Length)
        End Using
    End Sub

End Class
