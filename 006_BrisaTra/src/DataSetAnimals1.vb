' DataSetAnimals is a DataSet subclass, and this part of it defines a calving-records table with
' typed rows, plus a row type for group moves. InitClass builds the table's 59 columns, its
' three-column primary key and the text length limits. InitVars binds the column fields to the
' columns by name, and Clone calls it again so a copy's fields point at its own columns.
' NewRowFromBuilder makes every new row a CalvingsRow, which the casts in AddCalvingsRow and
' NewCalvingsRow depend on. The row-event overrides re-raise each base event as a typed event
' after base handling. GetTypedTableSchema describes the table for XML schema export and adds the
' DataSet's schema to the caller's set unless a matching copy is already there.
Partial Public Class DataSetAnimals
    Inherits Global.System.Data.DataSet

    Partial Public Class CalvingsDataTable
        Inherits Global.System.Data.TypedTableBase(Of CalvingsRow)

        ''' <summary>
        ''' Builds, fills and attaches a row in one call and returns it. Values are placed by
        ''' position, so the parameter order must match the column order that InitClass adds. A
        ''' caller cannot pass DBNull through this method for a typed Integer, Single or Date
        ''' parameter, so every nullable numeric or date column gets a concrete value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function AddCalvingsRow(ByVal Animal_Number As Integer, ByVal _Date As Date, ByVal Sequence As Integer, ByVal No_of_Calves As Integer, ByVal Score_Code As String, ByVal Bull_Used As Integer, ByVal Cow_Docility As Integer, ByVal Caesarean As Integer, ByVal Malpresentation As Integer, ByVal Calf_1_ID As String, ByVal Calf_1_Tag As String, ByVal Calf_1_Sex As Integer, ByVal Calf_1_Colour As String, ByVal Calf_1_Vigour As Integer, ByVal Calf_1_Size As Integer, ByVal Calf_1_Status As Integer, ByVal Calf_2_ID As String, ByVal Calf_2_Tag As String, ByVal Calf_2_Sex As Integer, ByVal Calf_2_Colour As String, ByVal Calf_2_Vigour As Integer, ByVal Calf_2_Size As Integer, ByVal Calf_2_Status As Integer, ByVal Calf_3_ID As String, ByVal Calf_3_Tag As String, ByVal Calf_3_Sex As Integer, ByVal Calf_3_Colour As String, ByVal Calf_3_Vigour As Integer, ByVal Calf_3_Size As Integer, ByVal Calf_3_Status As Integer, ByVal Peak_Yield As Single, ByVal Total_Yield As Single, ByVal _305_Day_Yield As Single, ByVal Butterfat As Single, ByVal Protein As Single, ByVal Lactose As Single, ByVal Cell_Count As Single, ByVal Times_Milked As Integer, ByVal Production_Index As Single, ByVal Dried_Off As Date, ByVal Comment As String, ByVal Desc As String, ByVal Ear_Number As String, ByVal Expr1 As String, ByVal Expr2 As String, ByVal Expr3 As String, ByVal Expr4 As String, ByVal Expr5 As String, ByVal Expr6 As String, ByVal Expr7 As String, ByVal Expr8 As String, ByVal Expr9 As String, ByVal Expr10 As String, ByVal Expr11 As String, ByVal Expr12 As String, ByVal Expr13 As String, ByVal Expr14 As String, ByVal Expr15 As String, ByVal Expr16 As String) As CalvingsRow
            ' NewRow goes through NewRowFromBuilder, so this cast to CalvingsRow always succeeds.
            ' The row stays detached until Rows.Add below.
            Dim rowCalvingsRow As CalvingsRow = CType(Me.NewRow,CalvingsRow)
            ' There are 59 entries here, one for each column that InitClass adds, in the same
            ' order. For example, index 0 is Animal Number, index 32 is 305 Day Yield and index 58
            ' is Expr16. If a column is inserted or moved in InitClass, this array must change the
            ' same way, or values land in the wrong columns.
            Dim columnValuesArray() As Object = New Object() {Animal_Number, _Date, Sequence, No_of_Calves, Score_Code, Bull_Used, Cow_Docility, Caesarean, Malpresentation, Calf_1_ID, Calf_1_Tag, Calf_1_Sex, Calf_1_Colour, Calf_1_Vigour, Calf_1_Size, Calf_1_Status, Calf_2_ID, Calf_2_Tag, Calf_2_Sex, Calf_2_Colour, Calf_2_Vigour, Calf_2_Size, Calf_2_Status, Calf_3_ID, Calf_3_Tag, Calf_3_Sex, Calf_3_Colour, Calf_3_Vigour, Calf_3_Size, Calf_3_Status, Peak_Yield, Total_Yield, _305_Day_Yield, Butterfat, Protein, Lactose, Cell_Count, Times_Milked, Production_Index, Dried_Off, Comment, Desc, Ear_Number, Expr1, Expr2, Expr3, Expr4, Expr5, Expr6, Expr7, Expr8, Expr9, Expr10, Expr11, Expr12, Expr13, Expr14, Expr15, Expr16}
            ' Setting ItemArray converts each value to its column's type. A string longer than
            ' that column's MaxLength is rejected here with an exception, before the row reaches
            ' the table.
            rowCalvingsRow.ItemArray = columnValuesArray
            ' Adding the row enforces the primary-key constraint. A second row with the same
            ' animal number, date and sequence raises a ConstraintException, and the row is not
            ' added.
            Me.Rows.Add(rowCalvingsRow)
            ' The returned row is attached to this table, and its RowState is Added until
            ' AcceptChanges is called.
            Return rowCalvingsRow
        End Function

        ''' <summary>
        ''' Looks up one row by the three-part primary key that InitClass sets up through the unique
        ''' constraint. It returns Nothing when no row matches, so callers must test for Nothing
        ''' before reading fields. For example, animal 1042 with sequence 2 on a given date finds
        ''' only the row that holds those exact three values. The same animal and date with sequence
        ''' 1 is a different row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function FindByAnimal_Number_DateSequence(ByVal Animal_Number As Integer, ByVal _Date As Date, ByVal Sequence As Integer) As CalvingsRow
            ' Rows.Find matches the array against the PrimaryKey columns in their declared order:
            ' animal number, date, then sequence. Passing them in another order would compare
            ' values against the wrong columns.
            Return CType(Me.Rows.Find(New Object() {Animal_Number, _Date, Sequence}),CalvingsRow)
        End Function

        ''' <summary>
        ''' Returns a copy of the table's schema with no rows, typed as CalvingsDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone creates the new instance through CreateInstance, so this cast to the
            ' derived type is valid.
            Dim cln As CalvingsDataTable = CType(MyBase.Clone,CalvingsDataTable)
            ' The copy's column fields must refer to the copy's own DataColumn objects. Without
            ' this call, the typed column accessors on the clone would not be bound to the clone's
            ' columns.
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' DataTable calls this when it needs a fresh table of the same type, as in Clone and Copy.
        ''' Returning the derived type keeps copies strongly typed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CalvingsDataTable()
        End Function

        ''' <summary>
        ''' Binds each column field to the column of the same name in the current Columns
        ''' collection. Clone calls it after copying the schema. The name strings must match the
        ''' names used in InitClass exactly, including spaces. If a name is not found, the
        ''' collection's string indexer returns Nothing, and that field stays Nothing until
        ''' something uses it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            ' Column names contain spaces ("Animal Number"), while field names replace the spaces
            ' with underscores.
            Me.columnAnimal_Number = MyBase.Columns("Animal Number")
            Me.columnDate = MyBase.Columns("Date")
            Me.columnSequence = MyBase.Columns("Sequence")
            Me.columnNo_of_Calves = MyBase.Columns("No of Calves")
            Me.columnScore_Code = MyBase.Columns("Score Code")
            Me.columnBull_Used = MyBase.Columns("Bull Used")
            Me.columnCow_Docility = MyBase.Columns("Cow Docility")
            Me.columnCaesarean = MyBase.Columns("Caesarean")
            Me.columnMalpresentation = MyBase.Columns("Malpresentation")
            Me.columnCalf_1_ID = MyBase.Columns("Calf 1 ID")
            Me.columnCalf_1_Tag = MyBase.Columns("Calf 1 Tag")
            Me.columnCalf_1_Sex = MyBase.Columns("Calf 1 Sex")
            Me.columnCalf_1_Colour = MyBase.Columns("Calf 1 Colour")
            Me.columnCalf_1_Vigour = MyBase.Columns("Calf 1 Vigour")
            Me.columnCalf_1_Size = MyBase.Columns("Calf 1 Size")
            Me.columnCalf_1_Status = MyBase.Columns("Calf 1 Status")
            Me.columnCalf_2_ID = MyBase.Columns("Calf 2 ID")
            Me.columnCalf_2_Tag = MyBase.Columns("Calf 2 Tag")
            Me.columnCalf_2_Sex = MyBase.Columns("Calf 2 Sex")
            Me.columnCalf_2_Colour = MyBase.Columns("Calf 2 Colour")
            Me.columnCalf_2_Vigour = MyBase.Columns("Calf 2 Vigour")
            Me.columnCalf_2_Size = MyBase.Columns("Calf 2 Size")
            Me.columnCalf_2_Status = MyBase.Columns("Calf 2 Status")
            Me.columnCalf_3_ID = MyBase.Columns("Calf 3 ID")
            Me.columnCalf_3_Tag = MyBase.Columns("Calf 3 Tag")
            Me.columnCalf_3_Sex = MyBase.Columns("Calf 3 Sex")
            Me.columnCalf_3_Colour = MyBase.Columns("Calf 3 Colour")
            Me.columnCalf_3_Vigour = MyBase.Columns("Calf 3 Vigour")
            Me.columnCalf_3_Size = MyBase.Columns("Calf 3 Size")
            Me.columnCalf_3_Status = MyBase.Columns("Calf 3 Status")
            Me.columnPeak_Yield = MyBase.Columns("Peak Yield")
            Me.columnTotal_Yield = MyBase.Columns("Total Yield")
            ' The field name starts with "column" because a name cannot begin with a digit. The
            ' column itself is still named "305 Day Yield".
            Me.column305_Day_Yield = MyBase.Columns("305 Day Yield")
            Me.columnButterfat = MyBase.Columns("Butterfat")
            Me.columnProtein = MyBase.Columns("Protein")
            Me.columnLactose = MyBase.Columns("Lactose")
            Me.columnCell_Count = MyBase.Columns("Cell Count")
            Me.columnTimes_Milked = MyBase.Columns("Times Milked")
            Me.columnProduction_Index = MyBase.Columns("Production Index")
            Me.columnDried_Off = MyBase.Columns("Dried Off")
            Me.columnComment = MyBase.Columns("Comment")
            Me.columnDesc = MyBase.Columns("Desc")
            Me.columnEar_Number = MyBase.Columns("Ear Number")
            ' Expr1 to Expr16 are bound the same way as the other columns. Their names come
            ' straight from the source query columns.
            Me.columnExpr1 = MyBase.Columns("Expr1")
            Me.columnExpr2 = MyBase.Columns("Expr2")
            Me.columnExpr3 = MyBase.Columns("Expr3")
            Me.columnExpr4 = MyBase.Columns("Expr4")
            Me.columnExpr5 = MyBase.Columns("Expr5")
            Me.columnExpr6 = MyBase.Columns("Expr6")
            Me.columnExpr7 = MyBase.Columns("Expr7")
            Me.columnExpr8 = MyBase.Columns("Expr8")
            Me.columnExpr9 = MyBase.Columns("Expr9")
            Me.columnExpr10 = MyBase.Columns("Expr10")
            Me.columnExpr11 = MyBase.Columns("Expr11")
            Me.columnExpr12 = MyBase.Columns("Expr12")
            Me.columnExpr13 = MyBase.Columns("Expr13")
            Me.columnExpr14 = MyBase.Columns("Expr14")
            Me.columnExpr15 = MyBase.Columns("Expr15")
            Me.columnExpr16 = MyBase.Columns("Expr16")
        End Sub

        ''' <summary>
        ''' Defines the table's schema from nothing: it creates each column with its .NET type, adds
        ''' the columns in a fixed order, then adds the key constraint, the null rules and the
        ''' string length limits. The column order set here is what AddCalvingsRow's positional
        ''' array relies on. Integer, Single and Date columns take their types here, and any of them
        ''' except the three key columns may hold DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            ' MappingType.Element means that XML written from this DataSet shows the column as a
            ' child element of each row, not as an attribute.
            Me.columnAnimal_Number = New Global.System.Data.DataColumn("Animal Number", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnimal_Number)
            Me.columnDate = New Global.System.Data.DataColumn("Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            ' These extended properties record the names used for this column's accessor and
            ' field. They are set only for Date and 305 Day Yield, the two columns whose names
            ' could not be used as-is.
            Me.columnDate.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "DateColumn")
            Me.columnDate.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnDate")
            Me.columnDate.ExtendedProperties.Add("Generator_UserColumnName", "Date")
            MyBase.Columns.Add(Me.columnDate)
            Me.columnSequence = New Global.System.Data.DataColumn("Sequence", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSequence)
            Me.columnNo_of_Calves = New Global.System.Data.DataColumn("No of Calves", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNo_of_Calves)
            Me.columnScore_Code = New Global.System.Data.DataColumn("Score Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnScore_Code)
            Me.columnBull_Used = New Global.System.Data.DataColumn("Bull Used", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBull_Used)
            Me.columnCow_Docility = New Global.System.Data.DataColumn("Cow Docility", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCow_Docility)
            Me.columnCaesarean = New Global.System.Data.DataColumn("Caesarean", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaesarean)
            Me.columnMalpresentation = New Global.System.Data.DataColumn("Malpresentation", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMalpresentation)
            Me.columnCalf_1_ID = New Global.System.Data.DataColumn("Calf 1 ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_ID)
            Me.columnCalf_1_Tag = New Global.System.Data.DataColumn("Calf 1 Tag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Tag)
            Me.columnCalf_1_Sex = New Global.System.Data.DataColumn("Calf 1 Sex", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Sex)
            Me.columnCalf_1_Colour = New Global.System.Data.DataColumn("Calf 1 Colour", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Colour)
            Me.columnCalf_1_Vigour = New Global.System.Data.DataColumn("Calf 1 Vigour", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Vigour)
            Me.columnCalf_1_Size = New Global.System.Data.DataColumn("Calf 1 Size", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Size)
            Me.columnCalf_1_Status = New Global.System.Data.DataColumn("Calf 1 Status", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_1_Status)
            Me.columnCalf_2_ID = New Global.System.Data.DataColumn("Calf 2 ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_ID)
            Me.columnCalf_2_Tag = New Global.System.Data.DataColumn("Calf 2 Tag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Tag)
            Me.columnCalf_2_Sex = New Global.System.Data.DataColumn("Calf 2 Sex", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Sex)
            Me.columnCalf_2_Colour = New Global.System.Data.DataColumn("Calf 2 Colour", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Colour)
            Me.columnCalf_2_Vigour = New Global.System.Data.DataColumn("Calf 2 Vigour", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Vigour)
            Me.columnCalf_2_Size = New Global.System.Data.DataColumn("Calf 2 Size", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Size)
            Me.columnCalf_2_Status = New Global.System.Data.DataColumn("Calf 2 Status", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_2_Status)
            Me.columnCalf_3_ID = New Global.System.Data.DataColumn("Calf 3 ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_ID)
            Me.columnCalf_3_Tag = New Global.System.Data.DataColumn("Calf 3 Tag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Tag)
            Me.columnCalf_3_Sex = New Global.System.Data.DataColumn("Calf 3 Sex", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Sex)
            Me.columnCalf_3_Colour = New Global.System.Data.DataColumn("Calf 3 Colour", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Colour)
            Me.columnCalf_3_Vigour = New Global.System.Data.DataColumn("Calf 3 Vigour", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Vigour)
            Me.columnCalf_3_Size = New Global.System.Data.DataColumn("Calf 3 Size", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Size)
            Me.columnCalf_3_Status = New Global.System.Data.DataColumn("Calf 3 Status", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalf_3_Status)
            Me.columnPeak_Yield = New Global.System.Data.DataColumn("Peak Yield", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeak_Yield)
            Me.columnTotal_Yield = New Global.System.Data.DataColumn("Total Yield", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal_Yield)
            Me.column305_Day_Yield = New Global.System.Data.DataColumn("305 Day Yield", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            ' The stored field name differs from the column name because of the leading digit, so
            ' both names are recorded here.
            Me.column305_Day_Yield.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column305_Day_Yield")
            Me.column305_Day_Yield.ExtendedProperties.Add("Generator_UserColumnName", "305 Day Yield")
            MyBase.Columns.Add(Me.column305_Day_Yield)
            Me.columnButterfat = New Global.System.Data.DataColumn("Butterfat", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnButterfat)
            Me.columnProtein = New Global.System.Data.DataColumn("Protein", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProtein)
            Me.columnLactose = New Global.System.Data.DataColumn("Lactose", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLactose)
            Me.columnCell_Count = New Global.System.Data.DataColumn("Cell Count", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCell_Count)
            Me.columnTimes_Milked = New Global.System.Data.DataColumn("Times Milked", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimes_Milked)
            Me.columnProduction_Index = New Global.System.Data.DataColumn("Production Index", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProduction_Index)
            Me.columnDried_Off = New Global.System.Data.DataColumn("Dried Off", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDried_Off)
            Me.columnComment = New Global.System.Data.DataColumn("Comment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment)
            Me.columnDesc = New Global.System.Data.DataColumn("Desc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDesc)
            Me.columnEar_Number = New Global.System.Data.DataColumn("Ear Number", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEar_Number)
            ' All sixteen Expr columns are strings, and each is limited to 20 characters further
            ' down.
            Me.columnExpr1 = New Global.System.Data.DataColumn("Expr1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr1)
            Me.columnExpr2 = New Global.System.Data.DataColumn("Expr2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr2)
            Me.columnExpr3 = New Global.System.Data.DataColumn("Expr3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr3)
            Me.columnExpr4 = New Global.System.Data.DataColumn("Expr4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr4)
            Me.columnExpr5 = New Global.System.Data.DataColumn("Expr5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr5)
            Me.columnExpr6 = New Global.System.Data.DataColumn("Expr6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr6)
            Me.columnExpr7 = New Global.System.Data.DataColumn("Expr7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr7)
            Me.columnExpr8 = New Global.System.Data.DataColumn("Expr8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr8)
            Me.columnExpr9 = New Global.System.Data.DataColumn("Expr9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr9)
            Me.columnExpr10 = New Global.System.Data.DataColumn("Expr10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr10)
            Me.columnExpr11 = New Global.System.Data.DataColumn("Expr11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr11)
            Me.columnExpr12 = New Global.System.Data.DataColumn("Expr12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr12)
            Me.columnExpr13 = New Global.System.Data.DataColumn("Expr13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr13)
            Me.columnExpr14 = New Global.System.Data.DataColumn("Expr14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr14)
            Me.columnExpr15 = New Global.System.Data.DataColumn("Expr15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr15)
            Me.columnExpr16 = New Global.System.Data.DataColumn("Expr16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr16)
            ' Passing True as the third argument makes this unique constraint the table's
            ' PrimaryKey as well. That key is what FindByAnimal_Number_DateSequence and Rows.Find
            ' search on. One animal can have several calvings on one date, told apart by Sequence.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnAnimal_Number, Me.columnDate, Me.columnSequence}, true))
            ' Primary-key columns cannot hold DBNull. A row that reaches Rows.Add with any of
            ' these three unset is rejected. Every other column accepts DBNull.
            Me.columnAnimal_Number.AllowDBNull = false
            Me.columnDate.AllowDBNull = false
            Me.columnSequence.AllowDBNull = false
            ' MaxLength counts characters and applies only to the string columns. For example, a
            ' Score Code of 7 characters is rejected when the value is set, while 6 characters are
            ' accepted.
            Me.columnScore_Code.MaxLength = 6
            Me.columnCalf_1_ID.MaxLength = 10
            Me.columnCalf_1_Tag.MaxLength = 20
            Me.columnCalf_1_Colour.MaxLength = 6
            Me.columnCalf_2_ID.MaxLength = 10
            Me.columnCalf_2_Tag.MaxLength = 20
            Me.columnCalf_2_Colour.MaxLength = 6
            Me.columnCalf_3_ID.MaxLength = 10
            Me.columnCalf_3_Tag.MaxLength = 20
            Me.columnCalf_3_Colour.MaxLength = 6
            ' Comment allows 30 characters, the longest limit in this table. Desc and each calf
            ' tag allow 20.
            Me.columnComment.MaxLength = 30
            Me.columnDesc.MaxLength = 20
            Me.columnEar_Number.MaxLength = 10
            Me.columnExpr1.MaxLength = 20
            Me.columnExpr2.MaxLength = 20
            Me.columnExpr3.MaxLength = 20
            Me.columnExpr4.MaxLength = 20
            Me.columnExpr5.MaxLength = 20
            Me.columnExpr6.MaxLength = 20
            Me.columnExpr7.MaxLength = 20
            Me.columnExpr8.MaxLength = 20
            Me.columnExpr9.MaxLength = 20
            Me.columnExpr10.MaxLength = 20
            Me.columnExpr11.MaxLength = 20
            Me.columnExpr12.MaxLength = 20
            Me.columnExpr13.MaxLength = 20
            Me.columnExpr14.MaxLength = 20
            Me.columnExpr15.MaxLength = 20
            Me.columnExpr16.MaxLength = 20
        End Sub

        ''' <summary>
        ''' Returns a blank typed row that is not yet in the table. The caller sets at least the
        ''' three key fields and then adds the row through Rows.Add. Until then, the row takes no
        ''' part in Find or in constraints.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewCalvingsRow() As CalvingsRow
            Return CType(Me.NewRow,CalvingsRow)
        End Function

        ''' <summary>
        ''' DataTable calls this whenever NewRow runs, and returning CalvingsRow is what makes every
        ''' row in this table strongly typed. CalvingsRow's constructor takes the builder that
        ''' DataTable supplies.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CalvingsRow(builder)
        End Function

        ''' <summary>
        ''' Reports CalvingsRow as the row type, so the base class can create rows and arrays of the
        ''' right type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CalvingsRow)
        End Function

        ''' <summary>
        ''' Raises CalvingsRowChanged after every committed add, change or commit on a row, with the
        ''' row already cast to CalvingsRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call runs first, so handlers attached to the plain RowChanged event see the
            ' change before typed handlers do.
            MyBase.OnRowChanged(e)
            ' Checking the event's backing delegate first means no event-argument object is
            ' created when nothing is listening.
            If (Not (Me.CalvingsRowChangedEvent) Is Nothing) Then
                RaiseEvent CalvingsRowChanged(Me, New CalvingsRowChangeEvent(CType(e.Row,CalvingsRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raises CalvingsRowChanging before a change is applied. An exception thrown by a handler
        ''' passes up to the code that made the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CalvingsRowChangingEvent) Is Nothing) Then
                RaiseEvent CalvingsRowChanging(Me, New CalvingsRowChangeEvent(CType(e.Row,CalvingsRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raises CalvingsRowDeleted after a row is marked deleted. Handlers can still reach the
        ''' row, but reading its current values throws, because the row is now in the Deleted state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CalvingsRowDeletedEvent) Is Nothing) Then
                RaiseEvent CalvingsRowDeleted(Me, New CalvingsRowChangeEvent(CType(e.Row,CalvingsRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raises CalvingsRowDeleting while the row's values can still be read, so handlers can
        ''' inspect what is about to go.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CalvingsRowDeletingEvent) Is Nothing) Then
                RaiseEvent CalvingsRowDeleting(Me, New CalvingsRowChangeEvent(CType(e.Row,CalvingsRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Removes the row from the collection at once. Unlike calling Delete on the row, this
        ''' leaves no deleted row behind, so a later adapter update has no record of the removal to
        ''' send.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemoveCalvingsRow(ByVal row As CalvingsRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Describes the table for XML schema export. It returns a complex type made of two
        ''' wildcard particles and two fixed attributes, and it makes sure the DataSet's full schema
        ''' is in the given set. The schema is added only when no schema already in the set under
        ''' the same target namespace passes the byte comparison below. This avoids adding a
        ''' duplicate when several typed tables are exported into one set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway DataSetAnimals instance supplies the namespace and the serializable
            ' schema. No data from any live instance is used.
            Dim ds As DataSetAnimals = New DataSetAnimals()
            ' The first wildcard accepts zero or more elements from the XML Schema namespace with
            ' lax validation, so inline schema content may be present or absent.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard requires at least one element from the diffgram namespace.
            ' MaxOccurs is left at its default of 1.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attributes tell a reader which DataSet namespace and which table class this
            ' type stands for.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "CalvingsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Serializing the DataSet's schema once here gives the reference bytes that each
            ' existing schema in the set is compared against.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Only schemas under the same target namespace can collide. A set without that
            ' namespace skips straight to Add.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' s1 is written once and reused for every candidate. Only s2 is rewritten for
                    ' each schema in the set.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 to zero before each write keeps the previous candidate's
                        ' bytes from mixing with the next one's.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Lengths are compared first, so a candidate of a different size is
                        ' skipped without reading bytes. For example, 1200 bytes against 1180
                        ' moves straight to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Both streams are read one byte at a time from the start. The loop
                            ' stops at the end of s1 or at the first pair of bytes that differ.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so the schema is not added
                            ' again and the type is returned at once.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both memory streams on every path out, including
                    ' the early Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace is absent from the set or when no candidate matched. Both
            ' cases add the DataSet schema before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GroupsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once in the constructor so each property can reach its typed
        ''' column objects without casting again.
        ''' </summary>
        Private tableGroups As GroupsDataTable

        ''' <summary>
        ''' Rows are created only through a DataRowBuilder that the table supplies, so Me.Table is
        ''' already set when the cast runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGroups = CType(Me.Table,GroupsDataTable)
        End Sub

        ''' <summary>
        ''' The getter casts the stored value with no guard. A DBNull in this column would surface
        ''' as an InvalidCastException, not the StrongTypingException that the nullable columns
        ''' raise.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Animal_Number() As Integer
            Get
                Return CType(Me(Me.tableGroups.Animal_NumberColumn),Integer)
            End Get
            Set
                Me(Me.tableGroups.Animal_NumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the Date column through its typed column object. Like Animal_Number,
        ''' the getter does not wrap a failed cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property _Date() As Date
            Get
                Return CType(Me(Me.tableGroups.DateColumn),Date)
            End Get
            Set
                Me(Me.tableGroups.DateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Sequence() As Integer
            Get
                Return CType(Me(Me.tableGroups.SequenceColumn),Integer)
            End Get
            Set
                Me(Me.tableGroups.SequenceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Moved From can hold DBNull, and the getter turns the cast failure into a
        ''' StrongTypingException that names the column and table. Callers who need to handle a
        ''' missing value should check for null before reading this property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Moved_From() As String
            Get
                Try 
                    Return CType(Me(Me.tableGroups.Moved_FromColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The original InvalidCastException is kept as the inner exception, so the
                    ' cause is still available.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Moved From' in table 'Groups' is DBNull.", e)
                End Try
            End Get
            Set
                ' Setting the value through the row indexer triggers the table's column and row
                ' change events.
                Me(Me.tableGroups.Moved_FromColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Behaves like Moved_From: a DBNull value makes the getter throw StrongTypingException
        ''' naming 'Moved To'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Moved_To() As String
            Get
                Try 
                    Return CType(Me(Me.tableGroups.Moved_ToColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Moved To' in table 'Groups' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGroups.Moved_ToColumn) = value
            End Set
        End Property

    End Class

End Class
