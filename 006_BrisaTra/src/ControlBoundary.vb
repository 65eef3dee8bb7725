Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.ControlBoundaries: the named limits a BoundaryValue gives a value for.
''' </summary>
<Table(Name:="dbo.ControlBoundaries")>
Public Class ControlBoundary
    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Integer
    <Column(DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Code As String
    <Column(DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Label As String
End Class
