' Keeps the SQL Server side of the program in step with its data classes and environment. It reads
' connection settings from a .udl file into ServerConfig, which Set_DBConnection later turns into
' connection strings. It rebuilds table schemas from the column attributes on mapped classes
' through SQL Server Management Objects. It makes sure the SQL Server, sync and firewall services
' are running, elevating the program when needed. It also keeps the herd list in the DAT database
' matching the business .MDB files on disk, and supplies small rounding and tag-normalising
' helpers.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports NetFwTypeLib
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports ss = Microsoft.SqlServer.Management.Smo
Imports System.Data.Linq.SqlClient
Partial Module basHeader

    ''' <summary>
    ''' Name of the connection settings file that Get_SQLServerSettings opens from Working_Dir.
    ''' </summary>
    Public Const udl_FName As String = "Brisatra.udl"

    ''' <summary>
    ''' Brings an existing table in line with the property attributes of a class: it adds missing
    ''' columns, adjusts NChar/NVarChar lengths and rebuilds the primary key. A table that does not
    ''' exist yet goes to create_table.
    ''' </summary>
    Public Sub validate_table(ByVal DBase As String, ByVal TName As String, Optional add_an_s As Boolean = True, Optional TnClass As String = "")
        Dim prop, temp, DBConnection, TbType, DefaultStr As String
        Dim DBCatalogue As Database, PK_Index As Index, Colx As Column
        Dim iX, cSize As Integer, ColType As DataType


        ' When no class name is given, the table name doubles as the class name, so a table "Cow"
        ' with add_an_s maps class Cow to table Cows.
        If TnClass = "" Then TnClass = TName
        Dim TbName As String = TName
        ' Any database name other than BUS_DB is reached through the DAT connection string.
        If DBase = BUS_DB Then DBConnection = BusDBConnection Else DBConnection = DatDBConnection
        Dim SQL_Connect = New SqlConnection(DBConnection)
        Dim DBServer As New ss.Server(New ServerConnection(SQL_Connect))
        DBCatalogue = DBServer.Databases.Item(DBase)
        Dim qualName As String = GetType(AdministrationWay).AssemblyQualifiedName
        ' Swapping the class name into AdministrationWay's assembly-qualified name finds the class
        ' in the same namespace and assembly without needing a reference to it.
        qualName = Replace(qualName, "AdministrationWay", TnClass)
        ColType = Nothing
        ' An instance is created only so its properties and their attributes can be read by
        ' reflection.
        Dim t As Object = Activator.CreateInstance(Type.GetType(qualName))
        Dim prec_f As Integer = 0
        If add_an_s = True Then TName &= "s"
        ' The existence test uses the suffixed name, while create_table below receives TbName, the
        ' unsuffixed name, together with the suffix flag.
        Dim tbExists As Boolean = DBCatalogue.Tables.Contains(TName)
        If tbExists Then
            'table has been created previously - migth need to updateit
            Dim tb As Table = DBCatalogue.Tables.Item(TName)
            Dim cols As ColumnCollection = tb.Columns

            ' The table's first index is dropped and replaced by a primary key named "PK_" plus
            ' the table name, built from the properties flagged as keys.
            PK_Index = tb.Indexes.Item(0)
            PK_Index.Drop()
            PK_Index = New Microsoft.SqlServer.Management.Smo.Index(tb, "PK_" & TName)
            PK_Index.IndexKeyType = IndexKeyType.DriPrimaryKey
            Dim iPKX As Integer = 0
            Dim PK_Flds As Integer = iPKX
            For Each pr As System.Reflection.PropertyInfo In t.GetType().GetProperties()
                prop = pr.Name
                iPKX += 1
                ' Only the first attribute on each property is read, so the mapping attribute that
                ' carries DbType and IsPrimaryKey has to come first.
                Dim att As System.Reflection.CustomAttributeData = pr.GetCustomAttributesData().Item(0)
                Dim at As String = att.ToString()

                ' The attribute text looks like Column(Storage = "_Qty", DbType = "Decimal(18,2)
                ' NOT NULL", IsPrimaryKey = True); only the text between the first "(" and the
                ' last ")" is kept.
                at = Mid(at, InStr(at, "(") + 1)
                at = Left(at, InStrRev(at, ")") - 1)
                Dim attArgs() As String = Split(at, ",")
                iX = 0
                ' Splitting on commas also cuts "Decimal(18,2)" in two. Any piece without "=" is
                ' glued back onto the piece before it, which restores DbType = "Decimal(18,2) NOT
                ' NULL". The leftover "2) NOT NULL" piece matches no case in the next loop.
                For Each s As String In attArgs
                    If (InStr(s, "=") = 0) And (iX > 0) Then
                        attArgs(iX - 1) &= "," & s
                    End If
                    iX += 1
                Next
                ' temp and the scale are reset for each property so a primary-key flag or a scale
                ' does not carry over to the next property.
                TbType = ""
                temp = TbType
                prec_f = 0
                For Each s As String In attArgs
                    Dim n() As String = Split(s, "=")
                    Select Case Trim(n(0))
                        Case "DbType"
                            TbType = Replace(Trim(n(1)), Chr(34), "")
                        Case "IsPrimaryKey"
                            temp = n(1)
                    End Select
                Next

                ' Anything after the first space is dropped, so "Decimal(18,2) NOT NULL" becomes
                ' "Decimal(18,2)".
                iX = InStr(TbType, " ")
                If iX > 1 Then TbType = Left(TbType, iX - 1)

                ' Worked example: "Decimal(18,2)" gives TbType "Decimal", cSize 18 and prec_f 2.
                ' "NVarChar(MAX)" becomes "NVarCharMax". A type with no brackets, such as "Int",
                ' passes through unchanged.
                iX = InStr(TbType, "(")
                If iX > 1 Then
                    Dim TbSize = Mid(TbType, iX + 1)
                    TbType = Left(TbType, iX - 1)
                    iX = InStr(TbSize, ")")
                    If iX > 0 Then
                        TbSize = Left(TbSize, iX - 1)
                        'Next check for any precison
                        iX = InStr(TbSize, ",")
                        If iX > 0 Then
                            Dim strPrecision As String = Mid(TbSize, iX + 1)
                            If IsNumeric(strPrecision) = True Then prec_f = CInt(strPrecision)
                            TbSize = Left(TbSize, iX - 1)
                        End If
                    End If
                    ' An NVarChar(MAX) column leaves cSize untouched, because only a numeric size
                    ' is stored.
                    If IsNumeric(TbSize) Then cSize = CInt(TbSize) Else If TbSize = "MAX" Then TbType &= "Max"
                End If
                ' The default value is given to each new NOT NULL column so that rows already in
                ' the table get a value: "0" for numeric and bit columns, an empty string for
                ' character columns, and 1901-01-01 for dates.
                DefaultStr = "0"
                Select Case TbType
                    Case "Bit"
                        ColType = DataType.Bit
                    Case "Char"
                        ColType = DataType.Char(cSize)
                        DefaultStr = "''"
                    Case "Date"
                        ColType = DataType.Date
                        DefaultStr = "'1901-01-01'"
                    Case "DateTime"
                        ColType = DataType.DateTime
                        DefaultStr = "'1901-01-01'"
                    Case "Decimal"
                        ' SMO takes scale before precision, so Decimal(18,2) is passed as (2, 18).
                        ColType = DataType.Decimal(prec_f, cSize)
                    Case "Int"
                        ColType = DataType.Int
                    Case "Money"
                        ColType = DataType.Money
                    Case "NChar"
                        ColType = DataType.NChar(cSize)
                        DefaultStr = "''"
                    Case "Numeric"
                        ColType = DataType.Numeric(prec_f, cSize)
                    Case "NVarChar"
                        ColType = DataType.NVarChar(cSize)
                        DefaultStr = "''"
                    Case "NVarCharMax"
                        ColType = DataType.NVarCharMax
                        DefaultStr = "''"
                    Case Else
                        MessageBox.Show("UnHandled datatype", "Fatal Stop", MessageBoxButtons.OK)
                        Stop
                End Select
                ' Only the length of an existing column is changed; its type is left as it is.
                If cols.Contains(prop) Then
                    Colx = tb.Columns.Item(prop)
                    'work through each property with the Settings matching
                    If (TbType = "NChar" Or TbType = "NVarChar") Then
                        Dim Dtx As ss.DataType = Colx.DataType
                        If Dtx.MaximumLength <> cSize Then
                            tb.Columns.Item(prop).DataType.MaximumLength = cSize
                        End If
                    End If
                Else
                    ' A new column is created NOT NULL, and the default constraint is what lets
                    ' the later Alter succeed on a table that already holds rows.
                    Colx = New Column(tb, pr.Name, ColType)
                    Colx.Nullable = False
                    Colx.AddDefaultConstraint()
                    Colx.DefaultConstraint.Text = DefaultStr
                    tb.Columns.Add(Colx)
                End If
                ' IsPrimaryKey's text is tested for "True", and every flagged property becomes one
                ' more key column of the rebuilt index.
                If temp.Contains("True") Then
                    PK_Index.IndexedColumns.Add(New IndexedColumn(PK_Index, pr.Name))
                    PK_Flds += 1
                End If
            Next
            tb.Indexes.Add(PK_Index)
            ' None of the column and index changes reach the server until Alter runs.
            tb.Alter()
        End If
        SQL_Connect.Close()
        If Not tbExists Then
            create_table(DBase, TbName, add_an_s, TnClass)
        End If
    End Sub

    ''' <summary>
    ''' Only the existence check uses the suffixed name. create_table gets the bare name and the
    ''' flag, with an empty class name.
    ''' </summary>
    Public Sub check_master(ByVal TName As String, Optional add_s As Boolean = True)
        Dim xName = TName
        If add_s = True Then xName &= "s"
        If Not TableExists(DAT_DB, xName) Then
            create_table(DAT_DB, TName, add_s, "")
        End If
    End Sub
    ''' <summary>
    ''' Opens an SMO server on the BUS or DAT connection and reports whether the named table is in
    ''' that database's catalogue.
    ''' </summary>
    Public Function TableExists(ByVal dataBase As String, ByVal TableName As String) As Boolean
        Dim DBConnection As String
        If dataBase = BUS_DB Then DBConnection = BusDBConnection Else DBConnection = DatDBConnection
        Dim SQL_Connect = New SqlConnection(DBConnection)
        Dim DBServer As New ss.Server(New ServerConnection(SQL_Connect))
        Dim DBCatalogue As Database = DBServer.Databases.Item(dataBase)
        TableExists = DBCatalogue.Tables.Contains(TableName)
        SQL_Connect.Close()
    End Function

    ''' <summary>
    ''' Loads ServerConfig from the .udl file. Any key missing from the file keeps the default set
    ''' by Init_ServerSettings.
    ''' </summary>
    Public Sub Get_SQLServerSettings()
        Dim i As Short, xi, ti As Short, Temp As String = "", RetVal As String

        Dim conline As Short = FreeFile(), cargs() As String = {"Provider", "Integrated Security", "User ID", "Password", "Persist Security Info", "Initial Catalog", "Data Source"}

        Init_ServerSettings()
        FileOpen(conline, Working_Dir & udl_FName, OpenMode.Input)
        While Not EOF(conline)
            Input(conline, Temp)
            ' Only the line that contains "Provider" is parsed; every other line in the file is
            ' read and skipped.
            If InStr(1, Temp, "Provider") Then
                'this is the first line need to process it as loop
                Add_Separator(Temp, ";")
                ' The keys are handled in array order. Integrated Security is decided before User
                ' ID and Password, which is why those two build Security only when it is off.
                For i = 0 To UBound(cargs)
                    xi = InStr(1, Temp, cargs(i))
                    RetVal = ""
                    With ServerConfig
                        If xi > 0 Then
                            ti = InStr(xi + 1, Temp, ";")
                            If ti > xi Then
                                ' The value runs from just past "key=" up to the next ";". For
                                ' "Provider=SQLOLEDB.1;…", xi is 1 and ti is 20, so Mid(Temp, 10,
                                ' 10) gives "SQLOLEDB.1".
                                RetVal = Mid(Temp, xi + Len(cargs(i)) + 1, ti - xi - Len(cargs(i)) - 1)
                            End If
                            Select Case i
                                Case 0
                                    .Provider = RetVal
                                Case 1
                                    'only availible if set to SSPI
                                    .IntegratedSecurity = (RetVal = "SSPI")
                                    If .IntegratedSecurity = True Then .Security = cargs(i) & "=" & "SSPI"

                                Case 2
                                    .UserID = RetVal
                                    ' With SQL logins, Security builds up to "User=app;Pwd=pw"
                                    ' across cases 2 and 3; that is the text Set_DBConnection
                                    ' appends.
                                    If .IntegratedSecurity = False Then .Security = "User=" & RetVal
                                Case 3
                                    .Password = RetVal
                                    If .IntegratedSecurity = False Then .Security &= ";Pwd=" & RetVal
                                Case 4
                                    .PersistSecurityInfo = RetVal
                                Case 5
                                    .InitialCatalog = RetVal
                                Case 6
                                    .DataSource = RetVal
                            End Select
                        End If
                    End With
                Next i
            End If
        End While
        FileClose(conline)
    End Sub

    ''' <summary>
    ''' Gives ServerConfig its fallback values, used for any key the .udl leaves out.
    ''' </summary>
    Public Sub Init_ServerSettings()
        With ServerConfig
            .Provider = "SQLOLEDB.1"
            .IntegratedSecurity = False
            .UserID = ""
            .Password = ""
            .PersistSecurityInfo = False
            .InitialCatalog = "ACCOUNTS"
            .DataSource = "localhost\sqlexpress"
            .Security = ""
        End With
    End Sub

    Public Function Set_DBConnection(ByVal dbName As String) As String
        ' For example, DataSource localhost\sqlexpress with Integrated Security gives
        ' "Server=localhost\sqlexpress;Database=X;Integrated Security=SSPI".
        Set_DBConnection = "Server=" & ServerConfig.DataSource & ";Database=" & dbName & ";" & ServerConfig.Security
        ' With SQL Server Compact named as the .udl's Provider, Data Source is the folder that holds one file for each
        ' database, e.g. "C:\Data\" and "CattleDAT" give "Data Source=C:\Data\CattleDAT.sdf".
        If InStr(ServerConfig.Provider, "SQLSERVER.CE", CompareMethod.Text) > 0 Then Set_DBConnection = "Data Source=" & ServerConfig.DataSource & dbName & ".sdf"
    End Function

    Public Sub CheckServicesRunning()
        ' The search for "\" starts one character before the end, so a trailing backslash is
        ' skipped and the parent folder is returned: "C:\App\bin\" gives "C:\App\".
        Dim appPath As String = Left(Prog_Dir, InStrRev(Prog_Dir, "\", Len(Prog_Dir) - 1))
        Dim servicePath As String = appPath & "\BrisatraSync\"

        Dim serviceExecPath As String = servicePath & "BrisatraSyncService.exe"
        Dim i As Short = 0, s2 As Short
        Dim need_service As Boolean = True, s As String, isAdmin As Boolean = IsAdministrator()
        ' Each row holds a service control name and a display name. Row 0's control name is filled
        ' in at run time, and row 1's name is also used as the firewall rule name.
        Dim serviceName(,) As String = {{"", "SQL Server"}, {"Brisatra Sync", "Brisatra Sync"}, {"mpssvc", "Windows Firewall"}}
        Dim maxService As Integer
        ' When the sync service executable is absent, only SQL Server (index 0) is checked. The
        ' sync and firewall entries are skipped.
        If My.Computer.FileSystem.FileExists(serviceExecPath) Then maxService = 2 Else maxService = 0
        While (i <= maxService) And (need_service = True)
            If i = 0 Then
                'check the db name to see we have the correct format for the service control name
                'handle the missing entries situation
                s = UCase(ServerConfig.DataSource)
                ' SQL Server is checked only for a local data source with a named instance:
                ' "localhost\sqlexpress" gives "MSSQL$sqlexpress". Otherwise the name stays empty
                ' and index 0 is skipped.
                If (InStr(1, s, "LOCALHOST") > 0) OrElse InStr(1, s, Uhost) > 0 Then
                    s2 = InStr(1, ServerConfig.DataSource, "\")
                    If s2 > 0 Then
                        serviceName(i, 0) = "MSSQL$" & Mid(ServerConfig.DataSource, s2 + 1, Len(ServerConfig.DataSource))
                    End If
                End If
            End If
            If Not serviceName(i, 0) = "" Then
                Dim serviceStatus As String = ""
                Dim MyService As New ServiceProcess.ServiceController(serviceName(i, 0))
                ' Reading Status on a service that is not installed throws. serviceStatus then
                ' stays empty, so nothing further is done for that service.
                Try
                    serviceStatus = MyService.Status.ToString
                Catch ex As Exception
                    MessageBox.Show("The service (" & serviceName(i, 1) & ") was not found - it may not be installed.", APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                If serviceStatus <> "" Then
                    Select Case i
                        Case 0, 1
                            ' A stopped service is started only by an administrator. Any other
                            ' user has the program relaunched with the "runas" verb and the
                            ' current process ended.
                            If MyService.Status.Equals(ServiceProcess.ServiceControllerStatus.Stopped) Or MyService.Status.Equals(ServiceProcess.ServiceControllerStatus.StopPending) Then
                                'start service try to run as administrator as there may be no login time

                                Try
                                    If isAdmin = True Then
                                        MyService.Start()
                                        ' Waits up to 30 seconds for the service to report Running;
                                        ' after that the timeout goes to the Catch below.
                                        MyService.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
                                        System.Threading.Thread.Sleep(1000)
                                    Else
                                        ' Restart program and run as admin
                                        Dim attr As New ProcessStartInfo() With {.UseShellExecute = True, .FileName = System.Windows.Forms.Application.ExecutablePath, .Verb = "runas"}
                                        Process.Start(attr)
                                        End
                                    End If

                                Catch ex As Exception
                                    ' A failed start or a timeout ends the program in either case.
                                    ' Only an administrator sees the error message first.
                                    If isAdmin = True Then
                                        MessageBox.Show("Error in starting the service (" & serviceName(i, 1) & ") : " & ex.Message, APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                    End
                                End Try


                            End If
                        Case 2
                            'firewall
                            If MyService.Status.Equals(ServiceProcess.ServiceControllerStatus.Running) Then
                                ' create the inbound firewall rule if not already done
                                If Get_RegistryKey("Firewall Port", "") = "" Then
                                    Try
                                        If isAdmin = True Then

                                            Dim fwPolicy2 As INetFwPolicy2 = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FwPolicy2")), INetFwPolicy2)

                                            ' An existing rule with the same name is reused, so
                                            ' repeated runs do not add duplicate rules.
                                            Dim existingRule As INetFwRule2 = fwPolicy2.Rules.OfType(Of INetFwRule2)().Where(Function(rule) rule.Name = serviceName(1, 0)).FirstOrDefault()
                                            If existingRule Is Nothing Then
                                                ' Let's create a new rule 
                                                Dim inboundRule As INetFwRule2 = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FWRule")), INetFwRule2)
                                                inboundRule.Action = NET_FW_ACTION_.NET_FW_ACTION_ALLOW
                                                inboundRule.Name = serviceName(1, 0)
                                                inboundRule.Profiles = Integer.MaxValue
                                                inboundRule.Protocol = 6
                                                inboundRule.LocalPorts = CStr(8585)

                                                inboundRule.Enabled = True
                                                inboundRule.InterfaceTypes = "All"
                                                ' Now add the rule 
                                                fwPolicy2.Rules.Add(inboundRule)
                                            End If
                                            ' The port is recorded whether the rule was just
                                            ' created or already existed.
                                            Set_RegistryKey("Firewall Port", CStr(8585), "")

                                        Else
                                            ' Restart program and run as admin
                                            Dim attr As New ProcessStartInfo() With {.UseShellExecute = True, .FileName = System.Windows.Forms.Application.ExecutablePath, .Verb = "runas"}
                                            Process.Start(attr)
                                            End
                                        End If
                                    Catch ex As Exception
                                        If isAdmin = True Then

                                            MessageBox.Show("Error in creating firewall rule (" & serviceName(1, 0) & ") : " & ex.Message, APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If
                                    End Try
                                End If


                            End If
                    End Select
                End If
            End If
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Tests the current Windows identity for membership in the built-in Administrators role. With
    ''' no identity, the answer is False.
    ''' </summary>
    Public Function IsAdministrator() As Boolean
        Dim id As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
        If Not id Is Nothing Then
            Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(id)
            IsAdministrator = principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Else
            IsAdministrator = False
        End If
    End Function

    ''' <summary>
    ''' Rounds midpoints away from zero: 2.345 to 2 places gives 2.35 and -2.345 gives -2.35, where
    ''' banker's rounding would give 2.34.
    ''' </summary>
    Public Function uxRound(number As Decimal, ndp As Integer) As Decimal
        Dim ret_val As Decimal
        ret_val = Math.Round(number, ndp, MidpointRounding.AwayFromZero)
        Return ret_val
    End Function

    ''' <summary>
    ''' Normalises a tag for comparison: trimmed and upper-cased. For a "UK" tag that does not start
    ''' "UK9" and is longer than 8 characters, the 9th character is also dropped, so "UK1234567890"
    ''' becomes "UK12345690".
    ''' </summary>
    Public Function tagCompTxt(ByVal tTxt As String) As String
        Dim ResultTxt As String
        ResultTxt = UCase(Trim(tTxt))
        If Left(ResultTxt, 2) = "UK" Then
            'have a UK tag as first 2 characters
            If Left(ResultTxt, 3) <> "UK9" Then
                'repeated additional tag with different database
                If Len(ResultTxt) > 8 Then
                    ResultTxt = Left(ResultTxt, 8) & Mid(ResultTxt, 10)
                End If
            End If
        End If
        tagCompTxt = ResultTxt

    End Function
    ''' <summary>
    ''' Makes sure the DAT database exists, then keeps its herd list matching the business
    ''' databases, one for each herd number, found on disk.
    ''' </summary>
    Public Sub checkSQL()
        Dim sCn As New ADODB.Connection
        Dim busDB As String
        Dim XS As New ADODB.Recordset
        Dim ThDb As Boolean
        Dim ThDbList As tpoHerdList = Nothing

        Dim datDB As New dbmlCattleDATDataContext(DatDBConnection)

        If Not datDB.DatabaseExists Then
            datDB.CreateDatabase()
        End If
        Dim qrytpList = From hl In datDB.tpoHerdLists Order By hl.cdHerdNo Select hl
        'first check for removed Business Databases
        For Each ThDbList In qrytpList
            ' For example, herd 3 resolves to DATA_PATH & "BUS3\" & PRODUCT & ".MDB".
            busDB = DATA_PATH & "BUS" & ThDbList.cdHerdNo & "\" & PRODUCT & ".MDB"
            If Not My.Computer.FileSystem.FileExists(busDB) Then
                'busDb does not exist
                datDB.tpoHerdLists.DeleteOnSubmit(ThDbList)
            End If
        Next
        datDB.SubmitChanges()

        ' Second pass over herd numbers 1 to mxBusNo: a herd with a file gets a row, created if
        ' needed, and a herd without one loses its row.
        For ndx = 1 To mxBusNo
            Dim qryHlist = From hl In datDB.tpoHerdLists Where hl.cdHerdNo = ndx Select hl
            ThDb = (qryHlist.Count = 0)
            If Not ThDb Then
                ThDbList = qryHlist.First
            End If

            busDB = DATA_PATH & "BUS" & ToStr(ndx) & "\" & PRODUCT & ".MDB"
            If My.Computer.FileSystem.FileExists(busDB) Then
                ' The one ADODB connection and recordset are reused for every herd, so both are
                ' closed before the next iteration opens them again.
                sCn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & busDB)
                XS.Open("SELECT * FROM [Business Parameters]", sCn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If ThDb Then
                    ThDbList = New tpoHerdList With {.Id = Guid.NewGuid, .Radical = "PR", .DBVersion = "4.00", .DomainName = ndx, .Species = 1, .Organism = False, .cdHerdNo = ndx}
                    datDB.tpoHerdLists.InsertOnSubmit(ThDbList)
                End If
                ' The fields are read from the first row of Business Parameters, straight after
                ' the forward-only open.
                Dim Na As String = XS.Fields("Business Name").Value
                With ThDbList
                    .Name = Na
                    .ExploitationName = Na
                    .BreedingNumber = XS.Fields("Holding Number").Value
                End With
                XS.Close()
                sCn.Close()
            Else
                'busDB does not exist
                If Not ThDb Then
                    ' This branch reaches rows that exist for a herd number whose file is missing.
                    datDB.tpoHerdLists.DeleteOnSubmit(ThDbList)
                End If
            End If
            ' Changes are saved once per herd number, so rows already handled are kept if a later
            ' herd throws.
            datDB.SubmitChanges()
        Next
        datDB.Connection.Close()
    End Sub

End Module
