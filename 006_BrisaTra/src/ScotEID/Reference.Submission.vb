Option Strict Off
Option Explicit On

Namespace ScotEID
    
    ''' <summary>
    ''' Base of every request. basScotEIDSubmission.SetBasicRequestDetails fills these five members
    ''' before each call. Its elements come first in a request, ahead of the derived type's own, and
    ''' derived requests raise their change events through the Protected RaisePropertyChanged here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class AbstractRequest_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the five header members. The strings stay Nothing until assigned, and
        ''' a Nothing string writes no element at all rather than an empty one, because these
        ''' elements are not marked nullable.
        ''' </summary>
        Private applicationNameField As String
        
        Private applicationVersionField As String
        
        Private applicationKeyField As String
        
        Private schemaVersionField As String
        
        ''' <summary>
        ''' Timestamp is a value type, so its element is written even if the field was never set; an
        ''' unset one goes out as Date.MinValue.
        ''' </summary>
        Private timestampField As Date
        
        ''' <summary>
        ''' Order 0 to 4 fixes the sequence of the header elements. Once one element of a type
        ''' carries Order, XmlSerializer requires it on every element of that type, so a new header
        ''' member needs the next number, 5, or serialization throws. Unqualified form writes each
        ''' child element without a namespace of its own.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property ApplicationName() As String
            Get
                Return Me.applicationNameField
            End Get
            Set
                Me.applicationNameField = value
                ' Raised after the field is stored, so a handler that reads ApplicationName sees
                ' the new value. It fires on every assignment, even when the new value equals the
                ' old one.
                Me.RaisePropertyChanged("ApplicationName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property ApplicationVersion() As String
            Get
                Return Me.applicationVersionField
            End Get
            Set
                Me.applicationVersionField = value
                Me.RaisePropertyChanged("ApplicationVersion")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property ApplicationKey() As String
            Get
                Return Me.applicationKeyField
            End Get
            Set
                Me.applicationKeyField = value
                Me.RaisePropertyChanged("ApplicationKey")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property SchemaVersion() As String
            Get
                Return Me.schemaVersionField
            End Get
            Set
                Me.schemaVersionField = value
                Me.RaisePropertyChanged("SchemaVersion")
            End Set
        End Property
        
        ''' <summary>
        ''' No DataType is given here, so the Date is written as an xsd:dateTime with its time of
        ''' day. The Date's Kind decides what follows: Utc adds Z, Local adds the machine's offset,
        ''' and Unspecified adds nothing. A Local value and a Utc value for the same instant
        ''' therefore produce different text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property Timestamp() As Date
            Get
                Return Me.timestampField
            End Get
            Set
                Me.timestampField = value
                Me.RaisePropertyChanged("Timestamp")
            End Set
        End Property
        
        ''' <summary>
        ''' In Visual Basic only the declaring class can use RaiseEvent on an event, so derived
        ''' requests cannot raise PropertyChanged themselves and need the helper below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached. The sender is Me, so a handler
            ' attached to a derived request receives the derived instance as the sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Base of every response. It carries nothing of its own; derived responses raise their change
    ''' events through the Protected RaisePropertyChanged here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class AbstractResponse_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This class holds no fields, so this event is raised only by derived responses. Reading a
        ''' response from XML fills it through the public setters, so each property read raises
        ''' PropertyChanged once.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Outcome of one item of a ScotMoves request: Row repeats the Row the item was sent with, Status
    ''' is "success" when it was accepted, and MovementReference is the service's reference for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CattleRequestResult_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All three values are read from attributes of the result element. Any attribute the
        ''' response leaves out stays Nothing, and that Nothing is what a caller reading Status or
        ''' MovementReference gets.
        ''' </summary>
        Private rowField As String
        
        Private statusField As String
        
        Private movementReferenceField As String
        
        ''' <summary>
        ''' Row is typed xsd:integer but held as text. Any comparison against a Row that was sent is
        ''' therefore a string comparison, in which "7" and "07" differ.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        ''' <summary>
        ''' Status is plain text with no enum behind it, so any value the service sends is accepted
        ''' as is. A comparison against "success" is exact and case-sensitive unless the caller
        ''' chooses otherwise.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        ''' <summary>
        ''' MovementReference stays Nothing when the result element has no such attribute, for
        ''' example when the item was not accepted and the service sent no reference.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MovementReference() As String
            Get
                Return Me.movementReferenceField
            End Get
            Set
                Me.movementReferenceField = value
                Me.RaisePropertyChanged("MovementReference")
            End Set
        End Property
        
        ''' <summary>
        ''' This class inherits only Object, not either abstract base, so it declares its own event
        ''' and helper. The same holds for every standalone structure below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESCalvingRequest_Structure
        Inherits AbstractRequest_Structure
        
        ''' <summary>
        ''' Order restarts at 0 here because XmlSerializer counts Order within each class, not
        ''' across the inheritance chain.
        ''' </summary>
        Private bESCalvingField As BESCalving_Structure
        
        ''' <summary>
        ''' When left as Nothing, no BESCalving element is written, and the request carries only the
        ''' header elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property BESCalving() As BESCalving_Structure
            Get
                Return Me.bESCalvingField
            End Get
            Set
                Me.bESCalvingField = value
                Me.RaisePropertyChanged("BESCalving")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESDisposalRequest_Structure
        Inherits AbstractRequest_Structure
        
        ''' <summary>
        ''' This has the same layout as the calving request: one BESDisposal element after the
        ''' header, left out when Nothing.
        ''' </summary>
        Private bESDisposalField As BESDisposal_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property BESDisposal() As BESDisposal_Structure
            Get
                Return Me.bESDisposalField
            End Get
            Set
                ' The whole disposal object is replaced here. Later changes to the disposal's own
                ' properties raise events on that object, not on this request.
                Me.bESDisposalField = value
                Me.RaisePropertyChanged("BESDisposal")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESWeightRequest_Structure
        Inherits AbstractRequest_Structure
        
        ''' <summary>
        ''' One BESWeight element follows the header, numbered from 0 within this class. A Nothing
        ''' weight writes no element.
        ''' </summary>
        Private bESWeightField As BESWeight_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property BESWeight() As BESWeight_Structure
            Get
                Return Me.bESWeightField
            End Get
            Set
                Me.bESWeightField = value
                Me.RaisePropertyChanged("BESWeight")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' RecordID is an xsd:integer held as String; callers convert it with CInt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESCalvingResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' The record number arrives as text. CInt of Nothing gives 0, and CInt of a value beyond
        ''' Integer range, such as "3000000000", throws OverflowException.
        ''' </summary>
        Private recordIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESDisposalResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' This has the same shape as the calving response: one RecordID element, read as text and
        ''' left Nothing if the response omits it.
        ''' </summary>
        Private recordIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateBESWeightResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' This has the same shape as the other two record responses: one RecordID element read as
        ''' text.
        ''' </summary>
        Private recordIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One calving: the dam, and one repeated BESCalvingCalf element per calf (none is allowed).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class BESCalving_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Nothing RecordID or a Nothing dam writes no element for that member, so the first
        ''' element present can be the dam or even the first calf.
        ''' </summary>
        Private recordIDField As String
        
        Private bESCalvingDamField As BESCalvingDam_Structure
        
        Private bESCalvingCalfField() As BESCalvingCalf_Structure
        
        ''' <summary>
        ''' xsd:integer has no upper bound, and a String can carry any value the schema allows where
        ''' an Integer could not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property BESCalvingDam() As BESCalvingDam_Structure
            Get
                Return Me.bESCalvingDamField
            End Get
            Set
                Me.bESCalvingDamField = value
                Me.RaisePropertyChanged("BESCalvingDam")
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is given and no XmlArray wrapper is used, so each array entry becomes
        ''' its own BESCalvingCalf element directly inside BESCalving. A Nothing array and an empty
        ''' array both write no calf elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BESCalvingCalf", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property BESCalvingCalf() As BESCalvingCalf_Structure()
            Get
                Return Me.bESCalvingCalfField
            End Get
            Set
                ' Assigning a new calf array raises one BESCalvingCalf change. Replacing or
                ' editing entries inside the existing array raises nothing, because the setter is
                ' not called.
                Me.bESCalvingCalfField = value
                Me.RaisePropertyChanged("BESCalvingCalf")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class BESCalvingDam_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Seven of the eight members are value types: one Date, two Integers and four Booleans.
        ''' Each of these is always written, so an unset DamAggression goes out as 0 and an unset
        ''' DamCaesarean as false. Nothing here lets them be left out.
        ''' </summary>
        Private damIDField As String
        
        Private damCalvingDateField As Date
        
        Private damAggressionField As Integer
        
        Private damCalvingDifficultyField As Integer
        
        Private damCaesareanField As Boolean
        
        Private damMalpresentationField As Boolean
        
        Private damSelfCalvedField As Boolean
        
        Private damVetAssistedField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property DamID() As String
            Get
                Return Me.damIDField
            End Get
            Set
                Me.damIDField = value
                Me.RaisePropertyChanged("DamID")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date writes only the calendar day, in year-month-day form. A value carrying a
        ''' time, such as 18:45 on the calving day, loses the time when written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property DamCalvingDate() As Date
            Get
                Return Me.damCalvingDateField
            End Get
            Set
                Me.damCalvingDateField = value
                Me.RaisePropertyChanged("DamCalvingDate")
            End Set
        End Property
        
        ''' <summary>
        ''' No range is checked here. Whatever Integer is assigned is sent as given, including 0
        ''' when the field was never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property DamAggression() As Integer
            Get
                Return Me.damAggressionField
            End Get
            Set
                Me.damAggressionField = value
                Me.RaisePropertyChanged("DamAggression")
            End Set
        End Property
        
        ''' <summary>
        ''' This is an Integer like DamAggression, with no range check in this class. It is written
        ''' at position 3, after the aggression score.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property DamCalvingDifficulty() As Integer
            Get
                Return Me.damCalvingDifficultyField
            End Get
            Set
                Me.damCalvingDifficultyField = value
                Me.RaisePropertyChanged("DamCalvingDifficulty")
            End Set
        End Property
        
        ''' <summary>
        ''' The four Boolean flags are written as true or false at Order 4 to 7. They are
        ''' independent fields, so nothing here stops DamSelfCalved and DamVetAssisted from both
        ''' being true.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property DamCaesarean() As Boolean
            Get
                Return Me.damCaesareanField
            End Get
            Set
                Me.damCaesareanField = value
                Me.RaisePropertyChanged("DamCaesarean")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property DamMalpresentation() As Boolean
            Get
                Return Me.damMalpresentationField
            End Get
            Set
                Me.damMalpresentationField = value
                Me.RaisePropertyChanged("DamMalpresentation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property DamSelfCalved() As Boolean
            Get
                Return Me.damSelfCalvedField
            End Get
            Set
                Me.damSelfCalvedField = value
                Me.RaisePropertyChanged("DamSelfCalved")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property DamVetAssisted() As Boolean
            Get
                Return Me.damVetAssistedField
            End Get
            Set
                Me.damVetAssistedField = value
                Me.RaisePropertyChanged("DamVetAssisted")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class BESCalvingCalf_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' CalfID and CalfSireID are strings that are left out when Nothing. CalfSize and
        ''' CalfVigour are Integers that are always written, as 0 when unset.
        ''' </summary>
        Private calfIDField As String
        
        Private calfSireIDField As String
        
        Private calfSizeField As Integer
        
        Private calfVigourField As Integer
        
        ''' <summary>
        ''' Inside each calf element the four children follow Order 0 to 3. This numbering is
        ''' separate from the dam's because Order is counted per type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property CalfID() As String
            Get
                Return Me.calfIDField
            End Get
            Set
                Me.calfIDField = value
                Me.RaisePropertyChanged("CalfID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property CalfSireID() As String
            Get
                Return Me.calfSireIDField
            End Get
            Set
                Me.calfSireIDField = value
                Me.RaisePropertyChanged("CalfSireID")
            End Set
        End Property
        
        ''' <summary>
        ''' There is no range check here. Whatever Integer is assigned is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property CalfSize() As Integer
            Get
                Return Me.calfSizeField
            End Get
            Set
                Me.calfSizeField = value
                Me.RaisePropertyChanged("CalfSize")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property CalfVigour() As Integer
            Get
                Return Me.calfVigourField
            End Get
            Set
                Me.calfVigourField = value
                Me.RaisePropertyChanged("CalfVigour")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class BESDisposal_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' RecordID comes last in this type's element order, unlike BESCalving, where it comes
        ''' first. The position of RecordID therefore differs between the two types and must follow
        ''' each type's own Order values.
        ''' </summary>
        Private animalIDField As String
        
        Private disposalCodeField() As BESDisposalCode_Type
        
        Private disposalDateField As Date
        
        Private recordIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        ''' <summary>
        ''' There is no XmlArray wrapper, so each entry of the array is written as its own
        ''' DisposalCode element directly inside BESDisposal. A Nothing array and an empty array
        ''' both write none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("DisposalCode", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property DisposalCode() As BESDisposalCode_Type()
            Get
                Return Me.disposalCodeField
            End Get
            Set
                ' Only assigning a new array raises DisposalCode. Changing an entry in place
                ' raises no event.
                Me.disposalCodeField = value
                Me.RaisePropertyChanged("DisposalCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Only the day is written. DisposalDate is always sent because it is a value type, so an
        ''' unset one goes out as the day of Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property DisposalDate() As Date
            Get
                Return Me.disposalDateField
            End Get
            Set
                Me.disposalDateField = value
                Me.RaisePropertyChanged("DisposalDate")
            End Set
        End Property
        
        ''' <summary>
        ''' As text typed xsd:integer, RecordID has no Integer range limit here. A Nothing value
        ''' omits this last element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class BESWeight_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Weight is a Decimal, so a reading such as 412.5 keeps its exact decimal digits.
        ''' CreepFed, WeighDate and Weight are value types and always written, while AnimalID,
        ''' RecordID and WeightType drop out when Nothing.
        ''' </summary>
        Private animalIDField As String
        
        Private creepFedField As Boolean
        
        Private recordIDField As String
        
        Private weighDateField As Date
        
        Private weightField As Decimal
        
        Private weightTypeField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property CreepFed() As Boolean
            Get
                Return Me.creepFedField
            End Get
            Set
                Me.creepFedField = value
                Me.RaisePropertyChanged("CreepFed")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
                Me.RaisePropertyChanged("RecordID")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date drops any time of day from WeighDate. A weighing stored with a time of
        ''' 07:30 is sent as that day alone.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property WeighDate() As Date
            Get
                Return Me.weighDateField
            End Get
            Set
                Me.weighDateField = value
                Me.RaisePropertyChanged("WeighDate")
            End Set
        End Property
        
        ''' <summary>
        ''' The Decimal is written with a point as the separator whatever the machine's culture, so
        ''' 412.5 goes out as 412.5, never 412,5. A scale held in the value is kept, so 412.50 is
        ''' written as 412.50.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property Weight() As Decimal
            Get
                Return Me.weightField
            End Get
            Set
                Me.weightField = value
                Me.RaisePropertyChanged("Weight")
            End Set
        End Property
        
        ''' <summary>
        ''' WeightType is free text. This class enforces no set of allowed values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property WeightType() As String
            Get
                Return Me.weightTypeField
            End Get
            Set
                Me.weightTypeField = value
                Me.RaisePropertyChanged("WeightType")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMAllocateCattleRequest_Structure
        Inherits AbstractRequest_Structure
        
        ''' <summary>
        ''' The array is written inside one Allocations wrapper, named after the property because
        ''' XmlArray gives no name, with one Allocation element per entry.
        ''' </summary>
        Private allocationsField() As SMAllocation_Structure
        
        ''' <summary>
        ''' IsNullable false on the items means a Nothing entry is skipped rather than written as a
        ''' nil element. An array of 3 with its middle entry Nothing writes 2 Allocation elements,
        ''' so Row values, not positions, tie each item to its result. A Nothing array omits the
        ''' wrapper, while an empty array writes an empty Allocations element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Allocation", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Allocations() As SMAllocation_Structure()
            Get
                Return Me.allocationsField
            End Get
            Set
                Me.allocationsField = value
                Me.RaisePropertyChanged("Allocations")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMCreateCattleMovementsRequest_Structure
        Inherits AbstractRequest_Structure
        
        ''' <summary>
        ''' This request carries CattleMovement_Structure items, not SMECattleMovement_Structure.
        ''' The wrapper takes the property name, Movements, and each item is written as a Movement
        ''' element.
        ''' </summary>
        Private movementsField() As CattleMovement_Structure
        
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Movement", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Movements() As CattleMovement_Structure()
            Get
                Return Me.movementsField
            End Get
            Set
                Me.movementsField = value
                Me.RaisePropertyChanged("Movements")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMECreateCattleDeathsRequest_Structure
        Inherits AbstractRequest_Structure
        
        Private cattleDeathsField() As CattleDeath_Structure
        
        ''' <summary>
        ''' Deaths go inside a CattleDeaths wrapper with one CattleDeath element each. Nothing
        ''' entries are skipped in the same way as allocations.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CattleDeath", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property CattleDeaths() As CattleDeath_Structure()
            Get
                Return Me.cattleDeathsField
            End Get
            Set
                Me.cattleDeathsField = value
                Me.RaisePropertyChanged("CattleDeaths")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The movements go in a Movements wrapper, one CattleMovement element each, as in the
    ''' SMECreateCattleMovementsRequest submission files.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMECreateCattleMovementsRequest_Structure
        Inherits AbstractRequest_Structure
        
        Private cattleMovementsField() As SMECattleMovement_Structure
        
        ''' <summary>
        ''' Renaming the CattleMovements property would not change the XML, because the wrapper name
        ''' comes from the string in XmlArray. Changing that string would change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute("Movements", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CattleMovement", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property CattleMovements() As SMECattleMovement_Structure()
            Get
                Return Me.cattleMovementsField
            End Get
            Set
                Me.cattleMovementsField = value
                Me.RaisePropertyChanged("CattleMovements")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMECreateCattleBirthRegistrationsRequest_Structure
        Inherits AbstractRequest_Structure
        
        Private cattleBirthRegistrationsField() As CattleBirthRegistration_Structure
        
        ''' <summary>
        ''' The wrapper is named CattleBirthRegistrations after the property, with one
        ''' CattleBirthRegistration element per non-Nothing entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CattleBirthRegistration", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property CattleBirthRegistrations() As CattleBirthRegistration_Structure()
            Get
                Return Me.cattleBirthRegistrationsField
            End Get
            Set
                Me.cattleBirthRegistrationsField = value
                Me.RaisePropertyChanged("CattleBirthRegistrations")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMAllocation_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All three members are XML attributes on the Allocation element, so they take no Order.
        ''' Attribute order carries no meaning in XML, and a Nothing value leaves that attribute
        ''' off.
        ''' </summary>
        Private rowField As String
        
        Private animalIDField As String
        
        Private initialCPHField As String
        
        ''' <summary>
        ''' Row is text typed xsd:integer. Two items sharing a Row would produce results that cannot
        ''' be told apart by Row alone.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        ''' <summary>
        ''' The CPH is sent exactly as assigned. No format is checked here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property InitialCPH() As String
            Get
                Return Me.initialCPHField
            End Get
            Set
                Me.initialCPHField = value
                Me.RaisePropertyChanged("InitialCPH")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CattleDeath_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' There are four attributes. DateOfDeath is a value type and always written, even when
        ''' unset, while the three strings drop out when Nothing.
        ''' </summary>
        Private rowField As String
        
        Private animalIDField As String
        
        Private mainCPHField As String
        
        Private dateOfDeathField As Date
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MainCPH() As String
            Get
                Return Me.mainCPHField
            End Get
            Set
                Me.mainCPHField = value
                Me.RaisePropertyChanged("MainCPH")
            End Set
        End Property
        
        ''' <summary>
        ''' As an attribute with DataType date, DateOfDeath holds only the day, so a death recorded
        ''' at 06:10 is sent as that day alone.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property DateOfDeath() As Date
            Get
                Return Me.dateOfDeathField
            End Get
            Set
                Me.dateOfDeathField = value
                Me.RaisePropertyChanged("DateOfDeath")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SMECattleMovement_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Departure and destination each have a main CPH and a separate location string, all
        ''' optional attributes. MoveDate is the only value type here and is always written.
        ''' </summary>
        Private rowField As String
        
        Private animalIDField As String
        
        Private departureMainCPHField As String
        
        Private departureLocationField As String
        
        Private destinationMainCPHField As String
        
        Private destinationLocationField As String
        
        Private moveDateField As Date
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DepartureMainCPH() As String
            Get
                Return Me.departureMainCPHField
            End Get
            Set
                Me.departureMainCPHField = value
                Me.RaisePropertyChanged("DepartureMainCPH")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DepartureLocation() As String
            Get
                Return Me.departureLocationField
            End Get
            Set
                Me.departureLocationField = value
                Me.RaisePropertyChanged("DepartureLocation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DestinationMainCPH() As String
            Get
                Return Me.destinationMainCPHField
            End Get
            Set
                Me.destinationMainCPHField = value
                Me.RaisePropertyChanged("DestinationMainCPH")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DestinationLocation() As String
            Get
                Return Me.destinationLocationField
            End Get
            Set
                Me.destinationLocationField = value
                Me.RaisePropertyChanged("DestinationLocation")
            End Set
        End Property
        
        ''' <summary>
        ''' Only the day of MoveDate reaches the XML. Two moves of one animal on the same day at
        ''' different times therefore carry the same date.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property MoveDate() As Date
            Get
                Return Me.moveDateField
            End Get
            Set
                Me.moveDateField = value
                Me.RaisePropertyChanged("MoveDate")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CattleBirthRegistration_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' There are eleven attributes. Sex and DOB are value types and always written, and the
        ''' other nine are strings that are omitted when Nothing. DamID and GeneticDamID are
        ''' separate attributes, so either can be set without the other.
        ''' </summary>
        Private rowField As String
        
        Private animalIDField As String
        
        Private mainCPHField As String
        
        Private sexField As Sex_Type
        
        Private dOBField As Date
        
        Private animalAliasField As String
        
        Private birthCPHField As String
        
        Private breedCodeField As String
        
        Private damIDField As String
        
        Private geneticDamIDField As String
        
        Private sireIDField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MainCPH() As String
            Get
                Return Me.mainCPHField
            End Get
            Set
                Me.mainCPHField = value
                Me.RaisePropertyChanged("MainCPH")
            End Set
        End Property
        
        ''' <summary>
        ''' Sex is written as the XML name of its Sex_Type value. An unset Sex holds the type's
        ''' default value and is still written, since nothing here marks it optional.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Sex() As Sex_Type
            Get
                Return Me.sexField
            End Get
            Set
                Me.sexField = value
                Me.RaisePropertyChanged("Sex")
            End Set
        End Property
        
        ''' <summary>
        ''' DOB is written as a day only. Any time stored with it is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property DOB() As Date
            Get
                Return Me.dOBField
            End Get
            Set
                Me.dOBField = value
                Me.RaisePropertyChanged("DOB")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalAlias() As String
            Get
                Return Me.animalAliasField
            End Get
            Set
                Me.animalAliasField = value
                Me.RaisePropertyChanged("AnimalAlias")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BirthCPH() As String
            Get
                Return Me.birthCPHField
            End Get
            Set
                Me.birthCPHField = value
                Me.RaisePropertyChanged("BirthCPH")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BreedCode() As String
            Get
                Return Me.breedCodeField
            End Get
            Set
                Me.breedCodeField = value
                Me.RaisePropertyChanged("BreedCode")
            End Set
        End Property
        
        ''' <summary>
        ''' DamID is written independently of GeneticDamID. When both are Nothing, neither attribute
        ''' appears.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DamID() As String
            Get
                Return Me.damIDField
            End Get
            Set
                Me.damIDField = value
                Me.RaisePropertyChanged("DamID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GeneticDamID() As String
            Get
                Return Me.geneticDamIDField
            End Get
            Set
                Me.geneticDamIDField = value
                Me.RaisePropertyChanged("GeneticDamID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SireID() As String
            Get
                Return Me.sireIDField
            End Get
            Set
                Me.sireIDField = value
                Me.RaisePropertyChanged("SireID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' As in every class here, the event is raised on each assignment with Me as the
            ' sender, and it does nothing when no handler is attached.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
