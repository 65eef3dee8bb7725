Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.Concepts: the kinds of data a synchronisation report counts.
''' </summary>
<Table(Name:="dbo.Concepts")>
Public Class Concept
    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Integer
    <Column(DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Label As String
End Class
