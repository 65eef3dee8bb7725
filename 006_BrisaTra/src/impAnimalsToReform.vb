' Maps the dbo.impAnimalsToReform table to a LINQ to SQL entity whose only column, a Guid primary
' key, raises a changing notification before and a changed notification after each real change of
' its value.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.impAnimalsToReform")> _
Public Class impAnimalsToReform
	Implements INotifyPropertyChanging, INotifyPropertyChanged

	''' <summary>
	''' One shared instance with an empty property name is reused for every changing notification.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Private _AnimalId As System.Guid

	#Region "Extensibility Method Definitions"
	#End Region

	Public Sub New()
		MyBase.New
	End Sub

	<Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)> _
	Public Property AnimalId() As System.Guid
		Get
			Return Me._AnimalId
		End Get
		Set
			' Assigning the same Guid raises no events.
			If ((Me._AnimalId = value)  _
						= false) Then
				' Fired before the write so listeners can still read the old value.
				Me.SendPropertyChanging
				Me._AnimalId = value
				Me.SendPropertyChanged("AnimalId")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the event's hidden backing field, Nothing while no handler is
		' attached.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
