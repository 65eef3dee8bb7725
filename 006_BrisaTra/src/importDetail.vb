''' <summary>
''' Holds one imported synchronization payload: the breeding identifier, when and with which version
''' it was synchronized, and one list for each kind of record, from abortions and animals to
''' weighings and animals to reform.
''' </summary>
Public Class importDetail
    Public Property BreedingId As System.Guid
    Public Property SynchronizationDateTime As DateTime
    Public Property SynchroVersion As String

    ''' <summary>
    ''' Every list starts empty rather than Nothing, so a payload that lacks a section can still be
    ''' iterated or added to without a null check.
    ''' </summary>
    Public Property Abortion As New List(Of ImpAbortion)
    Public Property Animal As New List(Of impAnimal)
    Public Property Birth As New List(Of impBirth)
    Public Property Diagnosis As New List(Of impDiagnose)
    Public Property EarringLoss As New List(Of impEarringLoss)
    Public Property Insemination As New List(Of impInsemination)
    Public Property Invoice As New List(Of impInvoice)
    Public Property Loss As New List(Of impLoss)
    Public Property Medicines As New List(Of impMedicine)
    Public Property NaturalService As New List(Of impNaturalService)
    Public Property Observation As New List(Of impObservation)
    Public Property Oestrus As New List(Of impOestruse)
    Public Property Parturition As New List(Of impParturition)
    Public Property PlacesHistory As New List(Of impPlacesHistory)
    Public Property Prophylaxis As New List(Of impProphylaxi)
    Public Property Sale As New List(Of impSale)
    Public Property Treatment As New List(Of impTreatment)
    Public Property Weighing As New List(Of impWeighing)
    Public Property AnimalToReform As New List(Of impAnimalsToReform)

End Class
