Imports ADODB

''' <summary>
''' The tables that came in with version 13 and are laid out the same in version 14: the feed
''' plan details, groups and prices, the age bands and the disposal reasons. Older files have none
''' of them, so each is copied only when the old file holds it.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    Private Sub Update_AgeBands()
        Copy_Table("Age Bands", True)
    End Sub

    Private Sub Update_DisposalReasons()
        Copy_Table("Disposal Reasons", True)
    End Sub

    Private Sub Update_FeedPlanDetails()
        Copy_Table("Feed Plan Details", False)
    End Sub

    Private Sub Update_FeedPlanGroups()
        Copy_Table("Feed Plan Groups", False)
    End Sub

    Private Sub Update_FeedPrices()
        Copy_Table("Feed Prices", False)
    End Sub

    ''' <summary>
    ''' Copies every row of TableX, column for column, from the old database into the new one, the
    ''' values going in as parameters (text through Check_String, as the other routines store it).
    ''' Replace first empties the table Create_BusDb seeded. Nothing is done when the old file has
    ''' no such table.
    ''' </summary>
    Private Sub Copy_Table(ByVal TableX As String, ByVal Replace As Boolean)

        If Not IsTable_Present(TableX, TEMP_FILE) Then Exit Sub
        If Replace Then cn.Execute("DELETE * FROM [" & TableX & "]")

        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar(TableX)
        Do While Not Table1.EOF
            Dim Cmd As New ADODB.Command
            Dim Names As String = ""
            Dim Marks As String = ""
            Cmd.ActiveConnection = cn
            For Each F As ADODB.Field In Table1.Fields
                Dim Value As Object = F.Value
                Dim Type As DataTypeEnum
                Select Case True
                    Case TypeOf Value Is String
                        Value = Check_String(Value)
                        Type = DataTypeEnum.adVarWChar
                    Case TypeOf Value Is Date
                        Type = DataTypeEnum.adDate
                    Case TypeOf Value Is Single
                        Type = DataTypeEnum.adSingle
                    Case TypeOf Value Is Double
                        Type = DataTypeEnum.adDouble
                    Case TypeOf Value Is Short
                        Type = DataTypeEnum.adSmallInt
                    Case Else
                        Type = DataTypeEnum.adInteger
                End Select
                Names &= ",[" & F.Name & "]"
                Marks &= ",?"
                Cmd.Parameters.Append(Cmd.CreateParameter(F.Name, Type, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Value & "")), Value))
            Next
            Cmd.CommandText = "INSERT INTO [" & TableX & "] (" & Mid(Names, 2) & ") VALUES (" & Mid(Marks, 2) & ")"
            Cmd.Execute()
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

End Class
