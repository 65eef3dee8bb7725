Option Strict Off
Option Explicit On

Partial Public Class DataSetAnimals
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CalvingsRow
        Inherits Global.System.Data.DataRow
        
        Private tableCalvings As CalvingsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_2_Sex() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_2_SexColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 2 Sex' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_2_SexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_2_Colour() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_2_ColourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 2 Colour' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_2_ColourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_2_Vigour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_2_VigourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 2 Vigour' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_2_VigourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_2_Size() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_2_SizeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 2 Size' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_2_SizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_2_Status() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_2_StatusColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 2 Status' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_2_StatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_ID() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_IDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 ID' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Tag() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_TagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Tag' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_TagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Sex() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_SexColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Sex' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_SexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Colour() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_ColourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Colour' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_ColourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Vigour() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_VigourColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Vigour' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_VigourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Size() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_SizeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Size' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_SizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Calf_3_Status() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Calf_3_StatusColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calf 3 Status' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Calf_3_StatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Peak_Yield() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Peak_YieldColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Peak Yield' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Peak_YieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Total_Yield() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Total_YieldColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total Yield' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Total_YieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property _305_Day_Yield() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings._305_Day_YieldColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '305 Day Yield' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings._305_Day_YieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Butterfat() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.ButterfatColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Butterfat' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.ButterfatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Protein() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.ProteinColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Protein' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.ProteinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Lactose() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.LactoseColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Lactose' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.LactoseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Cell_Count() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Cell_CountColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cell Count' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Cell_CountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Times_Milked() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Times_MilkedColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Times Milked' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Times_MilkedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Production_Index() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Production_IndexColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Production Index' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Production_IndexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Dried_Off() As Date
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Dried_OffColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dried Off' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Dried_OffColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Comment() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.CommentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.CommentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Desc() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.DescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Desc' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.DescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Ear_Number() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Ear_NumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ear Number' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Ear_NumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr1() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr1' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr2() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr2' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr3() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr3' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr4() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr4' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr5() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr5' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr6() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr6' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr7() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr7' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr8() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr8' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr9() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr9' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr10() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr10' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr11() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr11' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr12() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr12' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr13() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr13' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Expr14() As String
            Get
                Try 
                    Return CType(Me(Me.tableCalvings.Expr14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr14' in table 'Calvings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCalvings.Expr14Column) = value
            End Set
        End Property
        
    End Class
    
End Class
