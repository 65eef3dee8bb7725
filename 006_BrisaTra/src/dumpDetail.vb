' Adds three string properties, which start as Nothing, a BreedingSpecies value and a pre-created
' Concepts list.
Partial Public Class dumpDetail
    Public Property ApplicationLabel As String
    Public Property ServiceVersion As String
    Public Property ClientCulture As String
    Public Property BreedingSpecies As BreedingSpecies
    Public Property Concepts As New List(Of Concept)
End Class
