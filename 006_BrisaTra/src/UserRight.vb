Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.UserRights: the fixed rights of the mobile app.
''' </summary>
<Table(Name:="dbo.UserRights")>
Public Class UserRight
    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Integer
    <Column(DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Code As String
    <Column(DbType:="SmallInt NOT NULL")>
    Public Property Enabled As Short
End Class
