Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.Thirds: the herd itself (ThirdKind 4), hauliers (1) and inseminators (3).
''' </summary>
<Table(Name:="dbo.Thirds")>
Public Class Third
    <Column(DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Guid
    <Column(DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId As Guid
    <Column(DbType:="SmallInt NOT NULL")>
    Public Property ThirdKind As Short
    <Column(DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property Name As String
    <Column(DbType:="SmallInt NOT NULL")>
    Public Property Visible As Short
End Class
