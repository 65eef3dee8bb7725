' Defines data classes that XmlSerializer maps onto XML types of one API namespace: fault payloads
' and a holding record. AbstractFault_Structure carries the error description shared by the
' faults, and the two validation faults extend it with an array of error items, each pairing a
' property name with a message. Every setter stores its value and then raises PropertyChanged with
' the property's name, so listeners bound to these objects see each assignment. The Order values
' on the element attributes fix the sequence in which elements are written and expected when read.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace ScotEID
	
	''' <summary>
	''' XmlSerializer only handles a derived object, where this base type is declared, if that
	''' derived type is listed in an XmlInclude here; a new fault subclass must be added to this
	''' list or serializing it through the base type fails.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(UnmergeableLotsFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(LotAlreadyExistsFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(LotNotFoundFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(LotValidationFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(InvalidAnimalIDFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(InvalidCPHFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(SecurityFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(UnsupportedSchemaVersionFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(MalformedRequestFault_Structure)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationFault_Structure)),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class AbstractFault_Structure
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Backing store for ErrorDescription; writing it directly instead of through the property
		''' skips the change notification.
		''' </summary>
		Private errorDescriptionField As String
		
		''' <summary>
		''' Order 0 puts this element first within the fault; when a derived fault is written, these
		''' base elements come before the subclass's own elements.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property ErrorDescription() As String
			Get
				Return Me.errorDescriptionField
			End Get
			Set
				Me.errorDescriptionField = value
				' Raised after the assignment so handlers read the new value; there is no equality
				' check, so assigning the same value still raises the event.
				Me.RaisePropertyChanged("ErrorDescription")
			End Set
		End Property
		
		''' <summary>
		''' Stays Nothing until a handler subscribes; RaiseEvent does nothing in that case, so
		''' setters work without listeners.
		''' </summary>
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		''' <summary>
		''' Protected so derived faults raise through this single event; the name passed must match
		''' the property name exactly for bindings to refresh.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
	''' <summary>
	''' Adds field-level errors to the base description; its setter notifies through the inherited
	''' RaisePropertyChanged and the base class's event.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class ValidationFault_Structure
		Inherits AbstractFault_Structure
		
		Private errorsField() As ValidationError_Structure
		
		''' <summary>
		''' XmlArray writes a wrapping Errors element with one Error child per item; IsNullable
		''' false means Nothing entries are left out rather than written as nil elements.
		''' </summary>
		<System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
		 System.Xml.Serialization.XmlArrayItemAttribute("Error", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
		Public Property Errors() As ValidationError_Structure()
			Get
				Return Me.errorsField
			End Get
			Set
				Me.errorsField = value
				' Only replacing the whole array raises the event; changing items inside the
				' existing array does not.
				Me.RaisePropertyChanged("Errors")
			End Set
		End Property
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class ValidationError_Structure
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private propertyField As String
		
		Private messageField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property [Property]() As String
			Get
				Return Me.propertyField
			End Get
			Set
				Me.propertyField = value
				Me.RaisePropertyChanged("Property")
			End Set
		End Property
		
		''' <summary>
		''' Order 1 makes Message follow Property inside each error element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property Message() As String
			Get
				Return Me.messageField
			End Get
			Set
				Me.messageField = value
				Me.RaisePropertyChanged("Message")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class LotValidationFault_Structure
		Inherits AbstractFault_Structure
		
		''' <summary>
		''' Same shape as ValidationFault's errors but typed to LotValidationError_Structure, so the
		''' two fault kinds stay distinct types in the XML.
		''' </summary>
		Private errorsField() As LotValidationError_Structure
		
		<System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
		 System.Xml.Serialization.XmlArrayItemAttribute("Error", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
		Public Property Errors() As LotValidationError_Structure()
			Get
				Return Me.errorsField
			End Get
			Set
				Me.errorsField = value
				Me.RaisePropertyChanged("Errors")
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Pairs a Holding string with a species array; it raises changes like the fault classes but
	''' does not derive from AbstractFault_Structure.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class Holding_Structure
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private holdingField As String
		
		Private speciesField() As Species_Structure
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property Holding() As String
			Get
				Return Me.holdingField
			End Get
			Set
				Me.holdingField = value
				Me.RaisePropertyChanged("Holding")
			End Set
		End Property
		
		''' <summary>
		''' Unlike Errors, XmlElement on an array writes each item as a repeated Species element
		''' directly inside the holding, with no wrapping element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("Species", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property Species() As Species_Structure()
			Get
				Return Me.speciesField
			End Get
			Set
				Me.speciesField = value
				Me.RaisePropertyChanged("Species")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
	''' <summary>
	''' Repeats ValidationError_Structure's two fields and element order rather than sharing a base
	''' class with it.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
	Public Class LotValidationError_Structure
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private propertyField As String
		
		Private messageField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property [Property]() As String
			Get
				Return Me.propertyField
			End Get
			Set
				Me.propertyField = value
				Me.RaisePropertyChanged("Property")
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property Message() As String
			Get
				Return Me.messageField
			End Get
			Set
				Me.messageField = value
				Me.RaisePropertyChanged("Message")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
End Namespace
