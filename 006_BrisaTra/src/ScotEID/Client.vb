' Defines the XML data contracts used to talk to the ScotEID web API: an animal record, a pig
' identity, and a family of response classes that each carry one lot, a list of lots, animals,
' cattle or dates on top of whatever they inherit from AbstractResponse_Structure. XmlSerializer
' maps each public property to an element or attribute in the service's API namespace. The Order
' values fix the element sequence, and the paired ...Specified flags decide whether optional
' value-type elements are written, or record that they were read. Every setter stores its value
' and then raises PropertyChanged with its own property name, so listeners see each assignment,
' including those made while XmlSerializer fills an instance.
Option Explicit On
Option Infer Off

Imports System.Xml.Serialization
Imports System.ServiceModel
Imports System.Net.Security


Namespace ScotEID

    ''' <summary>
    ''' Holds one animal's record, the item type of the Animals arrays in the holding and tag-issue
    ''' responses below. The four value-type members that may be absent from the XML are
    ''' ETASVerified, LastMovementType, LastMovementDate and IssueDate. Each has a companion
    ''' Specified flag. String members need no flag because Nothing already means the element is
    ''' absent. The XmlType attribute places the type in the service's API namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class Animal_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

#Region "Private Fields"
        ''' <summary>
        ''' Defaults to False, so a False read from here cannot be told apart from a missing element
        ''' unless eTASVerifiedFieldSpecified is checked too.
        ''' </summary>
        Private eTASVerifiedField As Boolean

        ''' <summary>
        ''' True when the ETASVerified element was present on read, or should be written on
        ''' serialize. While it is False the element is skipped entirely, whatever eTASVerifiedField
        ''' holds.
        ''' </summary>
        Private eTASVerifiedFieldSpecified As Boolean

        ''' <summary>
        ''' Backing field for AnimalNumber; Nothing leaves the element out of the XML.
        ''' </summary>
        Private animalNumberField As String

        ''' <summary>
        ''' Backing field for LastReadLocation, stored exactly as received with no validation.
        ''' </summary>
        Private lastReadLocationField As String

        Private lastDestinationLocationField As String

        ''' <summary>
        ''' Zero is both the Integer default and a possible real value, so
        ''' lastMovementTypeFieldSpecified is the only way to tell a sent zero from no element at
        ''' all.
        ''' </summary>
        Private lastMovementTypeField As Integer

        Private lastMovementTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Starts at Date's default (year 1) until set or read. Only the calendar date survives
        ''' serialization because the property carries DataType date.
        ''' </summary>
        Private lastMovementDateField As Date

        Private lastMovementDateFieldSpecified As Boolean

        ''' <summary>
        ''' Backing field for LastDepartureLocation; Nothing means absent.
        ''' </summary>
        Private lastDepartureLocationField As String

        Private defraTagCodeField As String

        ''' <summary>
        ''' Same date-only treatment as lastMovementDateField, guarded by issueDateFieldSpecified.
        ''' </summary>
        Private issueDateField As Date

        Private issueDateFieldSpecified As Boolean

        ''' <summary>
        ''' Backing field for IssueHolding, a plain string with no format check here.
        ''' </summary>
        Private issueHoldingField As String

        ''' <summary>
        ''' Backing field for Hex. It is written as an XML attribute on the animal element rather
        ''' than as a child element.
        ''' </summary>
        Private hexField As String
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' Order 0 makes this the first child element. Once any element member of a class carries
        ''' Order, XmlSerializer requires it on every element member, so a new property added here
        ''' needs an Order value that fits the sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property ETASVerified() As Boolean
            Get
                Return Me.eTASVerifiedField
            End Get
            Set(ByVal value As Boolean)
                Me.eTASVerifiedField = value
                ' Raised after the field is assigned, so a handler that reads ETASVerified sees
                ' the new value. It also fires when the value is unchanged, because no comparison
                ' is made.
                Me.RaisePropertyChanged("ETASVerified")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML itself. XmlSerializer still finds it by its
        ''' name, ETASVerified plus Specified: it writes ETASVerified only while this is True, and
        ''' sets it to True when the element is read. Code that assigns ETASVerified must also set
        ''' this, or the value is never sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ETASVerifiedSpecified() As Boolean
            Get
                Return Me.eTASVerifiedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.eTASVerifiedFieldSpecified = value
                Me.RaisePropertyChanged("ETASVerifiedSpecified")
            End Set
        End Property

        ''' <summary>
        ''' The Unqualified form writes this child element without a namespace, even though the
        ''' enclosing type is in the API namespace. A reader that expects qualified children would
        ''' not match.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property AnimalNumber() As String
            Get
                Return Me.animalNumberField
            End Get
            Set(ByVal value As String)
                Me.animalNumberField = value
                Me.RaisePropertyChanged("AnimalNumber")
            End Set
        End Property

        ''' <summary>
        ''' Order 2 places this after AnimalNumber. Reading follows the same sequence, so reordering
        ''' these values changes the expected XML layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property LastReadLocation() As String
            Get
                Return Me.lastReadLocationField
            End Get
            Set(ByVal value As String)
                Me.lastReadLocationField = value
                Me.RaisePropertyChanged("LastReadLocation")
            End Set
        End Property

        ''' <summary>
        ''' Plain string element; a Nothing value omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property LastDestinationLocation() As String
            Get
                Return Me.lastDestinationLocationField
            End Get
            Set(ByVal value As String)
                Me.lastDestinationLocationField = value
                Me.RaisePropertyChanged("LastDestinationLocation")
            End Set
        End Property

        ''' <summary>
        ''' No range check is made here. Any Integer assigned is serialized as long as
        ''' LastMovementTypeSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property LastMovementType() As Integer
            Get
                Return Me.lastMovementTypeField
            End Get
            Set(ByVal value As Integer)
                Me.lastMovementTypeField = value
                Me.RaisePropertyChanged("LastMovementType")
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for LastMovementType, with the same write-only-when-True and set-on-read
        ''' behaviour as ETASVerifiedSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LastMovementTypeSpecified() As Boolean
            Get
                Return Me.lastMovementTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lastMovementTypeFieldSpecified = value
                Me.RaisePropertyChanged("LastMovementTypeSpecified")
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes XmlSerializer emit only the year-month-day part. A value carrying an
        ''' afternoon time is written as the bare date and reads back at midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=5)>
        Public Property LastMovementDate() As Date
            Get
                Return Me.lastMovementDateField
            End Get
            Set(ByVal value As Date)
                Me.lastMovementDateField = value
                Me.RaisePropertyChanged("LastMovementDate")
            End Set
        End Property

        ''' <summary>
        ''' Must be True for LastMovementDate to be written. Otherwise the default year-1 value
        ''' stays local and no element is produced.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LastMovementDateSpecified() As Boolean
            Get
                Return Me.lastMovementDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lastMovementDateFieldSpecified = value
                Me.RaisePropertyChanged("LastMovementDateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Order 6 sits between LastMovementDate and DefraTagCode in the element sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property LastDepartureLocation() As String
            Get
                Return Me.lastDepartureLocationField
            End Get
            Set(ByVal value As String)
                Me.lastDepartureLocationField = value
                Me.RaisePropertyChanged("LastDepartureLocation")
            End Set
        End Property

        ''' <summary>
        ''' Plain string element; no format is enforced by this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property DefraTagCode() As String
            Get
                Return Me.defraTagCodeField
            End Get
            Set(ByVal value As String)
                Me.defraTagCodeField = value
                Me.RaisePropertyChanged("DefraTagCode")
            End Set
        End Property

        ''' <summary>
        ''' Date-only like LastMovementDate; written only while IssueDateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=8)>
        Public Property IssueDate() As Date
            Get
                Return Me.issueDateField
            End Get
            Set(ByVal value As Date)
                Me.issueDateField = value
                Me.RaisePropertyChanged("IssueDate")
            End Set
        End Property

        ''' <summary>
        ''' Set to True by the serializer when an IssueDate element is read, so callers can check it
        ''' before trusting IssueDate.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IssueDateSpecified() As Boolean
            Get
                Return Me.issueDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.issueDateFieldSpecified = value
                Me.RaisePropertyChanged("IssueDateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Last ordered element, Order 9; Hex is an attribute and takes no part in the element
        ''' sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
        Public Property IssueHolding() As String
            Get
                Return Me.issueHoldingField
            End Get
            Set(ByVal value As String)
                Me.issueHoldingField = value
                Me.RaisePropertyChanged("IssueHolding")
            End Set
        End Property

        ''' <summary>
        ''' XmlAttribute puts this value on the Animal element itself, next to its child elements. A
        ''' Nothing value drops the attribute instead of writing an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property Hex() As String
            Get
                Return Me.hexField
            End Get
            Set(ByVal value As String)
                Me.hexField = value
                Me.RaisePropertyChanged("Hex")
            End Set
        End Property

#End Region



#Region "Events"
        ''' <summary>
        ''' Event required by INotifyPropertyChanged. VB backs it with the hidden field
        ''' PropertyChangedEvent, which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged


        ''' <summary>
        ''' Called by every setter with the literal property name as a string. Renaming a property
        ''' without changing that string leaves listeners told about a name that no longer exists.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local first. If the last handler unsubscribes on another
            ' thread between the test and the call, the invocation still uses the copy instead of
            ' throwing NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the backing field is Nothing and no event is raised, as when
            ' XmlSerializer fills a freshly constructed instance.
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes Me as the sender and builds a new event args object on each call.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If

        End Sub

#End Region


    End Class


    ''' <summary>
    ''' Carries a single Tag value written as an XML attribute, with no child elements. It derives
    ''' directly from Object, so it declares its own change-notification event and raiser, like
    ''' Animal_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class PigIdentity_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

#Region "Private Fields"

        ''' <summary>
        ''' Backing field for Tag; Nothing means the attribute is omitted.
        ''' </summary>
        Private tagField As String

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Being an attribute rather than an element, Tag has no Order and no Specified companion.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property Tag() As String
            Get
                Return Me.tagField
            End Get
            Set(ByVal value As String)
                Me.tagField = value
                Me.RaisePropertyChanged("Tag")
            End Set
        End Property

#End Region



#Region "Events"
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged


        ''' <summary>
        ''' Same copy-then-invoke pattern as Animal_Structure.RaisePropertyChanged, so an
        ''' unsubscribe racing with the call cannot make it throw.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If

        End Sub

#End Region


    End Class


    ''' <summary>
    ''' Response whose only own payload is the matching lots. Its other members, and the
    ''' RaisePropertyChanged used by its setter, come from AbstractResponse_Structure because this
    ''' class declares neither.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class FindLotsByDepartureLocationResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when the Lots wrapper element was absent. It is an empty array when the wrapper
        ''' was present but held no Lot items.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' XmlArray plus XmlArrayItem nests entries as a Lots container holding repeated Lot
        ''' elements. IsNullable False means a Nothing entry in the array is skipped on write
        ''' instead of being emitted as a nil Lot.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                ' RaisePropertyChanged is not declared in this class, so this call resolves to the
                ' inherited member.
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Same shape as FindLotsByDepartureLocationResponse_Structure: one Lots array read from a Lots
    ''' wrapper element of Lot items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetLotsByDestinationLocationResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Follows the same Nothing-versus-empty rule as the other wrapped Lots arrays.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Wrapper element named after the property, items named Lot, null items skipped on write.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Another lots-only response with the same wrapped layout; only the XML type name differs,
    ''' taken from the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class FindLotsByDestinationLocationResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing if the wrapper element was missing from the response.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Unlike the lot responses, the cattle arrive as a flat run of Animal elements with no
    ''' wrapper. The array property uses XmlElement, not XmlArray.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetCattleRequiringBVDTestingResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Reads as Nothing, not an empty array, when the response contains no Animal elements, so
        ''' test for Nothing before iterating.
        ''' </summary>
        Private animalField() As Imported_Cattle_Structure

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' The explicit element name Animal means each repeated Animal element directly under the
        ''' response becomes one array entry, in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Animal() As Imported_Cattle_Structure()
            Get
                Return Me.animalField
            End Get
            Set(ByVal value() As Imported_Cattle_Structure)
                Me.animalField = value
                Me.RaisePropertyChanged("Animal")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Returns Animal_Structure records inside an Animals container whose items are named Animal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetTagsIssuedToHoldingResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Each entry is a full Animal_Structure, so optional dates and codes inside it still need
        ''' their Specified flags checked.
        ''' </summary>
        Private animalsField() As Animal_Structure

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Wrapped layout: an Animals element containing Animal items; Nothing entries are not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Animals() As Animal_Structure()
            Get
                Return Me.animalsField
            End Get
            Set(ByVal value() As Animal_Structure)
                Me.animalsField = value
                Me.RaisePropertyChanged("Animals")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Same wrapped Animals layout as GetTagsIssuedToHoldingResponse_Structure, bound to its own
    ''' XML type name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetAnimalsOnHoldingResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when the Animals wrapper is absent, empty when it is present with no items.
        ''' </summary>
        Private animalsField() As Animal_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Animals() As Animal_Structure()
            Get
                Return Me.animalsField
            End Get
            Set(ByVal value() As Animal_Structure)
                Me.animalsField = value
                Me.RaisePropertyChanged("Animals")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Lots-only response using the wrapped Lots layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetCompleteLotsResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Backing array for Lots; no copy is made on get or set, so the caller shares the same
        ''' array instance.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Declares no members of its own. Everything the response carries is inherited from
    ''' AbstractResponse_Structure, and the class gives the serializer a distinct XML type name to
    ''' bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class CancelCompleteLotByReferenceResponse_Structure
        Inherits AbstractResponse_Structure


    End Class

    ''' <summary>
    ''' Single-lot response: one Lot child element rather than an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetCompleteLotByReferenceResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when the response carried no Lot element.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region


#Region "Public Properties"

        ''' <summary>
        ''' Order 0 is the only element this class adds; any inherited members are serialized by the
        ''' base type's own mapping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Same single-Lot shape as GetCompleteLotByReferenceResponse_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetCompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Holds the one returned lot, or Nothing if none was present.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Lots-only response in the wrapped Lots layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class FindCompleteLotsResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing versus empty follows whether the Lots wrapper element was present.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Returns one Lot element, distinct from the array-shaped responses around it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class MergeIncompleteLotsResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when no Lot element was returned.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region


#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Returns a wrapped array of lots rather than a single Lot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class SplitIncompleteLotAtResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Any number of lots may be present; the class places no count on the array.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Single-Lot response with the same layout as CompleteLotResponse_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class UpdateCompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Backing field for Lot; assignment stores the reference without copying.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' No members of its own; only the inherited response members are carried.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class UpdateIncompleteLotResponse_Structure
        Inherits AbstractResponse_Structure


    End Class

    ''' <summary>
    ''' Single-Lot response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class CreateIncompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing if the response had no Lot element.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Wrapped Lots array response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetIncompleteLotsResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Same Nothing-versus-empty rule as the other Lots arrays.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region


    End Class

    ''' <summary>
    ''' Empty body; the XML type name and inherited members are all it contributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class DeleteIncompleteLotResponse_Structure
        Inherits AbstractResponse_Structure


    End Class

    ''' <summary>
    ''' Single-Lot response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class GetIncompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Holds the one lot returned, or Nothing.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Single-Lot response with the usual Order 0 Lot element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class CompleteLotWithReferenceResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Backing field for Lot; Nothing when absent from the XML.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Single-Lot response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class CompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Stores the deserialized lot reference as given.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Single-Lot response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class CreateCompleteLotResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when the response lacks a Lot element.
        ''' </summary>
        Private lotField As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set(ByVal value As Lot_Structure)
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Returns bare dates, each as its own LotDate element directly under the response, with no
    ''' wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class FindIncompleteLotDatesResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Values read here carry no time of day because of DataType date. The field is Nothing
        ''' when no LotDate elements came back.
        ''' </summary>
        Private lotDateField() As Date

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Two LotDate elements in the XML give a two-entry array in the same order. A time part
        ''' set on an outgoing value is dropped when written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("LotDate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>
        Public Property LotDate() As Date()
            Get
                Return Me.lotDateField
            End Get
            Set(ByVal value() As Date)
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Lots-only response in the wrapped Lots layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class FindIncompleteLotsResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing if the Lots wrapper element was absent.
        ''' </summary>
        Private lotsField() As Lot_Structure

#End Region

#Region "Public Properties"

        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),
         System.Xml.Serialization.XmlArrayItemAttribute("Lot", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Lots() As Lot_Structure()
            Get
                Return Me.lotsField
            End Get
            Set(ByVal value() As Lot_Structure)
                Me.lotsField = value
                Me.RaisePropertyChanged("Lots")
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Combines one holding record with a flat list of cattle. Order places HoldingDetails before
    ''' the Cattle elements, and reading expects that sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>
    Public Class RPIDGetInspectionPackResponse_Structure
        Inherits AbstractResponse_Structure

#Region "Private Fields"

        ''' <summary>
        ''' Nothing when no HoldingDetails element was present.
        ''' </summary>
        Private holdingDetailsField As HoldingDetails_Structure

        ''' <summary>
        ''' Flat array of cattle records; Nothing rather than empty when no Cattle elements appear.
        ''' </summary>
        Private cattleField() As InspectionPackCattle_Structure

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' Order 0, so this single element must come before any Cattle elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property HoldingDetails() As HoldingDetails_Structure
            Get
                Return Me.holdingDetailsField
            End Get
            Set(ByVal value As HoldingDetails_Structure)
                Me.holdingDetailsField = value
                Me.RaisePropertyChanged("HoldingDetails")
            End Set
        End Property

        ''' <summary>
        ''' XmlElement with the name Cattle means the entries repeat directly under the response
        ''' with no wrapper, each becoming one array entry in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cattle", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property Cattle() As InspectionPackCattle_Structure()
            Get
                Return Me.cattleField
            End Get
            Set(ByVal value() As InspectionPackCattle_Structure)
                Me.cattleField = value
                Me.RaisePropertyChanged("Cattle")
            End Set
        End Property

#End Region


    End Class

End Namespace
