''' <summary>
''' The rest of the typed DataSet frmAnimals binds: the DataSet itself with its nine tables, the
''' Calvings table's columns, constructor and events, the Groups table, and the TableAdapters.
''' The pieces in DataSetAnimals.Designer.vb and DataSetAnimals1.vb compile together with these.
''' </summary>
Partial Public Class DataSetAnimals
    Inherits Global.System.Data.DataSet

    ' Columns of the tables that have no typed class (names as the frmAnimals grids bind them).
    Private Shared ReadOnly PlainTables As String()() = {
        New String() {"ReTaggings", "Tags Lost", "Desc", "Date Replaced", "Previous Tag", "Comment"},
        New String() {"Premiums", "Year", "Claimed", "Desc", "Comment"},
        New String() {"Health", "Health Code", "Desc", "Drug Code", "Expr1", "Quantity", "Duration", "Total Quantity", "Cost", "Batch ID", "Batch Number", "Expiry", "Beef Withdrawal", "Milk Withdrawal", "Person", "Comment"},
        New String() {"Movements", "Moved From", "Desc", "Moved To", "Expr1", "Haulier", "Expr2", "Vehicle Number", "Registered", "Expr3", "Comment"},
        New String() {"Services", "Service Type", "Desc", "Bull Used", "Ear Number", "Inseminator Used", "Expr1", "Embryo Ref No", "Donor Cow", "Date Out", "PD Date", "PD Result", "Expr2", "Comment"},
        New String() {"PDs", "PD Result", "Desc", "Foetal Count", "Age of Foetus", "Gestation", "Calving Due", "Comment"},
        New String() {"Weighings", "Weight Type", "Desc", "Weight", "Creep Fed", "Comment"}}

    ' The history columns that hold numbers (as the business file's tables declare them); the others are dates or text.
    Private Shared ReadOnly Whole_Numbers As String() = {"Tags Lost", "Year", "Claimed", "Duration", "Batch ID", "Beef Withdrawal", "Milk Withdrawal", "Registered", "Service Type", "Bull Used", "PD Result", "Foetal Count", "Age of Foetus", "Gestation", "Weight Type", "Creep Fed"}
    Private Shared ReadOnly Fractions As String() = {"Quantity", "Total Quantity", "Cost", "Weight"}

    ''' <summary>
    ''' Checks run in order: any name containing "Date" is a date, as are "Expiry" and "Calving
    ''' Due". Names listed in Whole_Numbers are Integer, names in Fractions are Single, and
    ''' everything else is String. For example, "PD Date" is a Date, "PD Result" is an Integer,
    ''' "Weight" is a Single and "Comment" is a String. The match is on the exact name, so a column
    ''' spelt differently falls through to String.
    ''' </summary>
    Friend Shared Function Column_Type(ByVal Name As String) As Global.System.Type
        If Name Like "*Date*" OrElse Name = "Expiry" OrElse Name = "Calving Due" Then Return GetType(Date)
        If Whole_Numbers.Contains(Name) Then Return GetType(Integer)
        If Fractions.Contains(Name) Then Return GetType(Single)
        Return GetType(String)
    End Function

    ''' <summary>
    ''' Calvings and Groups are the only tables with typed classes; both are created once in the
    ''' constructor and never replaced.
    ''' </summary>
    Public ReadOnly Property Calvings As CalvingsDataTable
    Public ReadOnly Property Groups As GroupsDataTable

    ''' <summary>
    ''' Adds Calvings and Groups, then one untyped table per PlainTables entry. Each untyped table
    ''' starts with Animal Number, Date and Sequence, followed by its listed columns typed by
    ''' Column_Type. For example, Weighings gets Animal Number, Date, Sequence, Weight Type
    ''' (Integer), Desc (String), Weight (Single), Creep Fed (Integer) and Comment (String).
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "DataSetAnimals"
        Calvings = New CalvingsDataTable()
        Groups = New GroupsDataTable()
        Me.Tables.Add(Calvings)
        Me.Tables.Add(Groups)
        For Each t In PlainTables
            ' The first string of each entry is the table name; the rest are column names.
            Dim table As New Global.System.Data.DataTable(t(0))
            table.Columns.Add("Animal Number", GetType(Integer))
            table.Columns.Add("Date", GetType(Date))
            table.Columns.Add("Sequence", GetType(Integer))
            ' Starts at 1 so the table name is not also added as a column.
            For i = 1 To t.Length - 1
                table.Columns.Add(t(i), Column_Type(t(i)))
            Next
            ' The same three columns are the key TableAdapterBase.Update uses in its WHERE clause.
            ' Adding a second row with an equal key raises a constraint error.
            table.PrimaryKey = New Global.System.Data.DataColumn() {table.Columns(0), table.Columns(1), table.Columns(2)}
            Me.Tables.Add(table)
        Next
    End Sub

    ''' <summary>
    ''' Handler signature for the four Calvings row events, carrying the typed row and the action
    ''' taken on it.
    ''' </summary>
    Public Delegate Sub CalvingsRowChangeEventHandler(ByVal sender As Object, ByVal e As CalvingsRowChangeEvent)

    ''' <summary>
    ''' Immutable event data: the row and action are fixed at construction.
    ''' </summary>
    Public Class CalvingsRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As CalvingsRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As CalvingsRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class CalvingsDataTable
        ''' <summary>
        ''' Column fields for the Calvings table, assigned by InitClass during the constructor; the
        ''' accessor properties below return them.
        ''' </summary>
        Private columnAnimal_Number, columnDate, columnSequence, columnNo_of_Calves, columnScore_Code, columnBull_Used As Global.System.Data.DataColumn
        Private columnCow_Docility, columnCaesarean, columnMalpresentation, columnCalf_1_ID, columnCalf_1_Tag, columnCalf_1_Sex As Global.System.Data.DataColumn
        Private columnCalf_1_Colour, columnCalf_1_Vigour, columnCalf_1_Size, columnCalf_1_Status, columnCalf_2_ID, columnCalf_2_Tag As Global.System.Data.DataColumn
        Private columnCalf_2_Sex, columnCalf_2_Colour, columnCalf_2_Vigour, columnCalf_2_Size, columnCalf_2_Status, columnCalf_3_ID As Global.System.Data.DataColumn
        Private columnCalf_3_Tag, columnCalf_3_Sex, columnCalf_3_Colour, columnCalf_3_Vigour, columnCalf_3_Size, columnCalf_3_Status As Global.System.Data.DataColumn
        Private columnPeak_Yield, columnTotal_Yield, column305_Day_Yield, columnButterfat, columnProtein, columnLactose As Global.System.Data.DataColumn
        Private columnCell_Count, columnTimes_Milked, columnProduction_Index, columnDried_Off, columnComment, columnDesc As Global.System.Data.DataColumn
        Private columnEar_Number, columnExpr1, columnExpr2, columnExpr3, columnExpr4, columnExpr5 As Global.System.Data.DataColumn
        Private columnExpr6, columnExpr7, columnExpr8, columnExpr9, columnExpr10, columnExpr11 As Global.System.Data.DataColumn
        Private columnExpr12, columnExpr13, columnExpr14, columnExpr15, columnExpr16 As Global.System.Data.DataColumn

        ''' <summary>
        ''' Public events using the typed handler, so subscribers receive a CalvingsRow rather than
        ''' a plain DataRow.
        ''' </summary>
        Public Event CalvingsRowChanging As CalvingsRowChangeEventHandler
        Public Event CalvingsRowChanged As CalvingsRowChangeEventHandler
        Public Event CalvingsRowDeleting As CalvingsRowChangeEventHandler
        Public Event CalvingsRowDeleted As CalvingsRowChangeEventHandler

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so the columns it defines are set up as
        ''' one initialisation step.
        ''' </summary>
        Public Sub New()
            Me.TableName = "Calvings"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Each accessor below returns the field InitClass assigned.
        ''' </summary>
        Friend ReadOnly Property Calf_2_SexColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_2_Sex
            End Get
        End Property

        Friend ReadOnly Property Calf_2_ColourColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_2_Colour
            End Get
        End Property

        Friend ReadOnly Property Calf_2_VigourColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_2_Vigour
            End Get
        End Property

        Friend ReadOnly Property Calf_2_SizeColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_2_Size
            End Get
        End Property

        Friend ReadOnly Property Calf_2_StatusColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_2_Status
            End Get
        End Property

        Friend ReadOnly Property Calf_3_IDColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_ID
            End Get
        End Property

        Friend ReadOnly Property Calf_3_TagColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Tag
            End Get
        End Property

        Friend ReadOnly Property Calf_3_SexColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Sex
            End Get
        End Property

        Friend ReadOnly Property Calf_3_ColourColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Colour
            End Get
        End Property

        Friend ReadOnly Property Calf_3_VigourColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Vigour
            End Get
        End Property

        Friend ReadOnly Property Calf_3_SizeColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Size
            End Get
        End Property

        Friend ReadOnly Property Calf_3_StatusColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCalf_3_Status
            End Get
        End Property

        Friend ReadOnly Property Peak_YieldColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnPeak_Yield
            End Get
        End Property

        Friend ReadOnly Property Total_YieldColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_Yield
            End Get
        End Property

        ''' <summary>
        ''' The leading underscore is needed because a Visual Basic identifier cannot start with a
        ''' digit.
        ''' </summary>
        Friend ReadOnly Property _305_Day_YieldColumn As Global.System.Data.DataColumn
            Get
                Return Me.column305_Day_Yield
            End Get
        End Property

        Friend ReadOnly Property ButterfatColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnButterfat
            End Get
        End Property

        Friend ReadOnly Property ProteinColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnProtein
            End Get
        End Property

        Friend ReadOnly Property LactoseColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnLactose
            End Get
        End Property

        Friend ReadOnly Property Cell_CountColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnCell_Count
            End Get
        End Property

        Friend ReadOnly Property Times_MilkedColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnTimes_Milked
            End Get
        End Property

        Friend ReadOnly Property Production_IndexColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnProduction_Index
            End Get
        End Property

        Friend ReadOnly Property Dried_OffColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnDried_Off
            End Get
        End Property

        Friend ReadOnly Property CommentColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnComment
            End Get
        End Property

        Friend ReadOnly Property DescColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnDesc
            End Get
        End Property

        Friend ReadOnly Property Ear_NumberColumn As Global.System.Data.DataColumn
            Get
                Return Me.columnEar_Number
            End Get
        End Property

        ''' <summary>
        ''' Expr1 to Expr16 hold the descriptions CalvingsTableAdapter joins in from code tables.
        ''' Update leaves them out when writing.
        ''' </summary>
        Friend ReadOnly Property Expr1Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr1
            End Get
        End Property

        Friend ReadOnly Property Expr2Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr2
            End Get
        End Property

        Friend ReadOnly Property Expr3Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr3
            End Get
        End Property

        Friend ReadOnly Property Expr4Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr4
            End Get
        End Property

        Friend ReadOnly Property Expr5Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr5
            End Get
        End Property

        Friend ReadOnly Property Expr6Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr6
            End Get
        End Property

        Friend ReadOnly Property Expr7Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr7
            End Get
        End Property

        Friend ReadOnly Property Expr8Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr8
            End Get
        End Property

        Friend ReadOnly Property Expr9Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr9
            End Get
        End Property

        Friend ReadOnly Property Expr10Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr10
            End Get
        End Property

        Friend ReadOnly Property Expr11Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr11
            End Get
        End Property

        Friend ReadOnly Property Expr12Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr12
            End Get
        End Property

        Friend ReadOnly Property Expr13Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr13
            End Get
        End Property

        Friend ReadOnly Property Expr14Column As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr14
            End Get
        End Property
    End Class

    Partial Public Class CalvingsRow
        ''' <summary>
        ''' Caches the owning table as a CalvingsDataTable; the cast succeeds only when the row
        ''' belongs to that typed table.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCalvings = CType(Me.Table, CalvingsDataTable)
        End Sub
    End Class

    ''' <summary>
    ''' Groups has the same column list as the Movements entry in PlainTables, but is typed so the
    ''' named columns can be reached through properties.
    ''' </summary>
    Public Class GroupsDataTable
        Inherits Global.System.Data.TypedTableBase(Of GroupsRow)

        ''' <summary>
        ''' These properties are set only in the constructor, from the column objects Columns.Add
        ''' returns.
        ''' </summary>
        Friend ReadOnly Property Animal_NumberColumn As Global.System.Data.DataColumn
        Friend ReadOnly Property DateColumn As Global.System.Data.DataColumn
        Friend ReadOnly Property SequenceColumn As Global.System.Data.DataColumn
        Friend ReadOnly Property Moved_FromColumn As Global.System.Data.DataColumn
        Friend ReadOnly Property Moved_ToColumn As Global.System.Data.DataColumn

        ''' <summary>
        ''' The order matters: the three key columns come first, then Moved From, Desc, Moved To and
        ''' the rest. Of the loop columns, only Registered becomes an Integer; the others are
        ''' String.
        ''' </summary>
        Public Sub New()
            Me.TableName = "Groups"
            Animal_NumberColumn = Columns.Add("Animal Number", GetType(Integer))
            DateColumn = Columns.Add("Date", GetType(Date))
            SequenceColumn = Columns.Add("Sequence", GetType(Integer))
            Moved_FromColumn = Columns.Add("Moved From", GetType(String))
            ' Desc is added without a property.
            Columns.Add("Desc", GetType(String))
            Moved_ToColumn = Columns.Add("Moved To", GetType(String))
            For Each c In {"Expr1", "Haulier", "Expr2", "Vehicle Number", "Registered", "Expr3", "Comment"}
                Columns.Add(c, Column_Type(c))
            Next
            ' Uses the same composite key as the untyped history tables.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Animal_NumberColumn, DateColumn, SequenceColumn}
        End Sub

        ''' <summary>
        ''' Makes NewRow and Rows.Add produce GroupsRow instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GroupsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the typed base which row class the table holds.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GroupsRow)
        End Function
    End Class

End Class

Namespace DataSetAnimalsTableAdapters

    ''' <summary>
    ''' A history table of the business file, read and written through the program's connection (cn): Fill loads the rows of
    ''' one animal, in date order, with the description of each code joined in under the name its grid binds (Desc,
    ''' Ear Number, ExprN); Update writes back the rows added, changed or deleted since, keyed by Animal Number, Date and
    ''' Sequence, and leaves the descriptions out.
    ''' </summary>
    Public Class TableAdapterBase
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' When False, the default, Fill appends to rows already in the table. A reloaded row with
        ''' the same key then raises a constraint error.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean
        ''' <summary>
        ''' Name of the history table, used bracketed in every SQL statement, both as the FROM table
        ''' and as the prefix for its columns.
        ''' </summary>
        Public ReadOnly Property History_Table As String
        ' Each lookup is three names: the column it fills, the code column it reads and the code table.
        Private ReadOnly Lookups As String()

        ''' <summary>
        ''' Lookups must come in groups of three (filled column, code column, code table).
        ''' Lookup_Table and Fill step by three and read index I + 2.
        ''' </summary>
        Protected Sub New(ByVal History_Table As String, ByVal ParamArray Lookups As String())
            Me.History_Table = History_Table
            Me.Lookups = Lookups
        End Sub

        ''' <summary>The code table a description column is looked up in, or "" when the column is the history table's own.</summary>
        Friend Function Lookup_Table(ByVal Column As String) As String
            ' Only the first name of each triple is compared. For Health, "Expr1" returns "Drug
            ' Codes", while "Drug Code", a code column, returns "". If a name appears twice, the
            ' first match wins.
            For I = 0 To Lookups.Length - 1 Step 3
                If Lookups(I) = Column Then Return Lookups(I + 2)
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Builds one LEFT JOIN per lookup, so history rows are kept even when a code has no match;
        ''' the description is then null. For Health the query becomes: SELECT [Health].*, L0.[Desc]
        ''' AS [Desc], L1.[Desc] AS [Expr1] FROM ([Health] LEFT JOIN [Health Codes] AS L0 ON ...)
        ''' LEFT JOIN [Drug Codes] AS L1 ON [Health].[Drug Code] = L1.[Code].
        ''' </summary>
        Public Function Fill(ByVal Table As Global.System.Data.DataTable, ByVal Animal_Number As Integer) As Integer
            Dim Rs As New ADODB.Recordset
            Dim From As String = "[" & History_Table & "]"
            Dim Names As String = From & ".*"

            For I = 0 To Lookups.Length - 1 Step 3
                ' A bull is found by his Animal Number and named by his Ear Number; other codes by Code and Desc.
                Dim Bull As Boolean = Lookups(I + 2) = "Bull Records"
                ' Integer division gives each lookup its own alias (L0, L1, ...), so the same code
                ' table can be joined twice, as Moved From and Moved To both are.
                Dim Code As String = "L" & I \ 3
                ' Wraps the joins built so far in parentheses before the next one is appended, so
                ' they nest from the left.
                If I > 0 Then From = "(" & From & ")"
                From &= " LEFT JOIN [" & Lookups(I + 2) & "] AS " & Code & " ON [" & History_Table & "].[" & Lookups(I + 1) & "] = " & Code & If(Bull, ".[Animal Number]", ".[Code]")
                Names &= ", " & Code & If(Bull, ".[Ear Number]", ".[Desc]") & " AS [" & Lookups(I) & "]"
            Next
            ' The table is cleared before the query runs, so a failing query leaves it empty.
            If ClearBeforeFill Then Table.Clear()
            ' Animal_Number goes with the command for the single ? placeholder. Ordering by Date
            ' then Sequence gives the grids their rows in chronological order. A forward-only,
            ' read-only cursor is enough because the rows are read once.
            Rs.Open(New_Command(cn, "SELECT " & Names & " FROM " & From & " WHERE [" & History_Table & "].[Animal Number] = ? ORDER BY [" & History_Table & "].[Date], [" & History_Table & "].[Sequence]", Animal_Number),
                    , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do Until Rs.EOF
                Dim Row As Global.System.Data.DataRow = Table.NewRow()
                For Each Column As Global.System.Data.DataColumn In Table.Columns
                    ' Every column of the DataTable must have a same-named field in the result,
                    ' either from the history table's * or from a lookup alias. Extra fields in
                    ' the result are ignored.
                    Row(Column) = Rs.Fields(Column.ColumnName).Value
                Next
                ' Raises a constraint error if a row with the same key is already present, for
                ' example when ClearBeforeFill is False.
                Table.Rows.Add(Row)
                Rs.MoveNext()
            Loop
            Rs.Close()
            ' Marks the loaded rows Unchanged, so a following Update writes only the edits made
            ' after the load.
            Table.AcceptChanges()
            ' Counts every row in the table, including rows kept from before when it was not
            ' cleared.
            Return Table.Rows.Count
        End Function

        ''' <summary>
        ''' Writes each pending row with its own statement, in the order Select returns them. If a
        ''' statement fails, the ones already run stay applied, and the table keeps all its pending
        ''' changes because AcceptChanges is not reached.
        ''' </summary>
        Public Function Update(ByVal Table As Global.System.Data.DataTable) As Integer
            Const Key As String = " WHERE [Animal Number] = ? AND [Date] = ? AND [Sequence] = ?"
            ' The state filter picks new, edited and deleted rows; Unchanged rows are never
            ' written.
            Dim Changed As Global.System.Data.DataRow() = Table.Select("", "", Global.System.Data.DataViewRowState.Added Or Global.System.Data.DataViewRowState.ModifiedCurrent Or Global.System.Data.DataViewRowState.Deleted)

            For Each Row As Global.System.Data.DataRow In Changed
                Dim Names As New List(Of String)
                Dim Values As New List(Of Object)
                Dim SQL As String
                ' A deleted row's current values cannot be read, so names and values are gathered
                ' only for added and modified rows. A delete needs only the key.
                If Row.RowState <> Global.System.Data.DataRowState.Deleted Then
                    For Each Column As Global.System.Data.DataColumn In Table.Columns
                        ' Description columns filled from code tables are skipped; only the
                        ' history table's own columns are written, key columns included.
                        If Lookup_Table(Column.ColumnName) = "" Then
                            Names.Add("[" & Column.ColumnName & "]")
                            Values.Add(Row(Column))
                        End If
                    Next
                End If
                ' Only the three selected states reach this point, so Case Else is a deleted row.
                Select Case Row.RowState
                    Case Global.System.Data.DataRowState.Added
                        SQL = "INSERT INTO [" & History_Table & "] (" & String.Join(",", Names) & ") VALUES (" & String.Join(",", Names.Select(Function(N) "?")) & ")"
                    Case Global.System.Data.DataRowState.Modified
                        SQL = "UPDATE [" & History_Table & "] SET " & String.Join(",", Names.Select(Function(N) N & " = ?")) & Key
                    Case Else
                        SQL = "DELETE FROM [" & History_Table & "]" & Key
                End Select
                ' Updates and deletes take the original key values after any column values,
                ' matching the order of their ? marks. For example, an update of an eight-column
                ' table binds eight SET values, then the three original key values. Using the
                ' original version finds the stored row even when its key was edited.
                If Row.RowState <> Global.System.Data.DataRowState.Added Then
                    For Each Column In {"Animal Number", "Date", "Sequence"}
                        Values.Add(Row(Column, Global.System.Data.DataRowVersion.Original))
                    Next
                End If
                New_Command(cn, SQL, Values.ToArray()).Execute()
            Next
            ' Deleted rows are removed from the table and the rest become Unchanged, so a second
            ' Update writes nothing.
            Table.AcceptChanges()
            ' Returns the number of rows written, not the number of rows in the table.
            Return Changed.Length
        End Function

    End Class

    ''' <summary>
    ''' Arguments are the history table name, then triples: Desc is filled from the Tags Lost code
    ''' column, looked up in the Tags Lost code table.
    ''' </summary>
    Public Class ReTaggingsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            MyBase.New("ReTaggings", "Desc", "Tags Lost", "Tags Lost")
        End Sub
    End Class

    Public Class PremiumsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' Claimed is a code column here, described from Premium Status.
            MyBase.New("Premiums", "Desc", "Claimed", "Premium Status")
        End Sub
    End Class

    Public Class HealthTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' Two lookups: Desc from Health Codes, and Expr1 from Drug Codes by Drug Code.
            MyBase.New("Health", "Desc", "Health Code", "Health Codes", "Expr1", "Drug Code", "Drug Codes")
        End Sub
    End Class

    Public Class GroupsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' Moved From and Moved To both read Group Codes, getting separate aliases L0 and L1.
            ' Haulier and Registered add two more lookups.
            MyBase.New("Groups", "Desc", "Moved From", "Group Codes", "Expr1", "Moved To", "Group Codes", "Expr2", "Haulier", "Haulier Codes", "Expr3", "Registered", "Movement Status")
        End Sub
    End Class

    Public Class MovementsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' The same four lookups as Groups, except that locations are described from Location
            ' Codes.
            MyBase.New("Movements", "Desc", "Moved From", "Location Codes", "Expr1", "Moved To", "Location Codes", "Expr2", "Haulier", "Haulier Codes", "Expr3", "Registered", "Movement Status")
        End Sub
    End Class

    Public Class ServicesTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' Bull Used is matched on Bull Records' Animal Number and filled with the bull's Ear
            ' Number; all other lookups match on Code and return Desc.
            MyBase.New("Services", "Desc", "Service Type", "Service Type", "Ear Number", "Bull Used", "Bull Records", "Expr1", "Inseminator Used", "Inseminator Records", "Expr2", "PD Result", "PD Results")
        End Sub
    End Class

    Public Class CalvingsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' The lookups are built by a shared function, since there are eighteen triples.
            MyBase.New("Calvings", Calving_Lookups())
        End Sub

        ' The calving's own codes, then each calf's five (Expr2 to Expr16).
        Private Shared Function Calving_Lookups() As String()
            ' Three calving lookups come first, then five for each calf, numbered on from Expr2.
            ' Calf 1 Sex becomes Expr2 from the Sex table, and Calf 3 Status becomes Expr16. That
            ' makes 18 triples, aliased L0 to L17.
            Dim Lookups As New List(Of String) From {"Desc", "Score Code", "Calving Codes", "Ear Number", "Bull Used", "Bull Records", "Expr1", "Cow Docility", "Cow Docility"}
            Dim Expr As Integer = 2
            For Calf = 1 To 3
                For Each Code In {"Sex:Sex", "Colour:Colour Codes", "Vigour:Calf Vigour", "Size:Calf Size", "Status:Calf Status"}
                    ' Each entry before the colon is the column suffix and after it the code
                    ' table, so "Vigour:Calf Vigour" for calf 2 reads "Calf 2 Vigour" in Calf
                    ' Vigour.
                    Lookups.AddRange({"Expr" & Expr, "Calf " & Calf & " " & Split(Code, ":")(0), Split(Code, ":")(1)})
                    Expr += 1
                Next
            Next
            Return Lookups.ToArray()
        End Function
    End Class

    Public Class WeighingsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' Weight Type is both the code column and the code table that describes it.
            MyBase.New("Weighings", "Desc", "Weight Type", "Weight Type")
        End Sub
    End Class

    Public Class PDsTableAdapter : Inherits TableAdapterBase
        Public Sub New()
            ' PD Result is described from PD Results.
            MyBase.New("PDs", "Desc", "PD Result", "PD Results")
        End Sub
    End Class

End Namespace
