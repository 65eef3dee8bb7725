Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.AdministrationWays. create_table and validate_table also find the other
''' entity classes through this one's assembly-qualified name.
''' </summary>
<Table(Name:="dbo.AdministrationWays")>
Public Class AdministrationWay
    <Column(DbType:="SmallInt NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Short
    <Column(DbType:="VarChar(30) NOT NULL", CanBeNull:=False)>
    Public Property Label As String
End Class
