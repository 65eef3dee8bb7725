' Defines the request bodies for the ScotEID web API as plain classes that XmlSerializer turns
' into XML, each holding one request's parameters as properties written as child elements in a
' fixed order. Every class inherits AbstractRequest_Structure, and every setter stores its value
' in a private backing field before calling the inherited RaisePropertyChanged with the property's
' own name. Callers fill in the properties and the serializer reads them back through the getters,
' so the backing fields of each instance are the only state. Optional integer parameters are
' paired with an ignored Specified flag that decides whether their element is written at all.
' Option Strict forbids implicit narrowing, so putting a Long into one of the Integer properties
' needs an explicit conversion.
Option Strict On
Option Explicit On


Namespace ScotEID
    
    ''' <summary>
    ''' XmlType places this type in the API's XML namespace, while Form Unqualified on each property
    ''' writes the child elements without that namespace. DebuggerStepThrough makes the debugger
    ''' step over these one-line accessors. Serializable lets the private backing fields also take
    ''' part in runtime serialization, separately from the XML form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetAnimalBVDCategoryRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        ''' <summary>
        ''' Starts as Nothing; with XmlElement and no IsNullable setting, a Nothing string is left
        ''' out of the XML entirely rather than written as an empty element.
        ''' </summary>
        Private animalIDField As String
        
        Private cPHField As String
        
        ''' <summary>
        ''' Order 0 and 1 put AnimalID before CPH in the output. Once any member of a type uses
        ''' Order, XmlSerializer requires it on every serialized member, so a new property here
        ''' needs its own Order value or building the serializer fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                ' The field is stored before the notification, so anything that reacts to
                ' RaisePropertyChanged by reading AnimalID already sees the new value.
                Me.animalIDField = value
                ' The name is a literal string, so renaming the property without changing this
                ' text would report a name that no longer exists. No comparison with the old value
                ' is made, so the call happens on every assignment, even when the value is the
                ' same.
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property CPH() As String
            Get
                Return Me.cPHField
            End Get
            Set
                ' There is no check on the text's format or length here; any string, including an
                ' empty one, is written exactly as given.
                Me.cPHField = value
                Me.RaisePropertyChanged("CPH")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as the animal request but with CPH as its only parameter, so the XML body has
    ''' at most one child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetCPHBVDCategoryRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private cPHField As String
        
        ''' <summary>
        ''' If CPH is still Nothing when serialized, the request carries no child elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property CPH() As String
            Get
                Return Me.cPHField
            End Get
            Set
                Me.cPHField = value
                Me.RaisePropertyChanged("CPH")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries two location strings, a date and a day count. Only the two strings can be omitted;
    ''' the date and the integer are value types and are always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetSummaryByMovementRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private departureLocationField As String
        
        Private destinationLocationField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset LotDate holds Date.MinValue and goes out as 0001-01-01
        ''' instead of being omitted. Callers must set it for the request to carry a real date.
        ''' </summary>
        Private lotDateField As Date
        
        Private withinDaysField As Integer
        
        ''' <summary>
        ''' Order 0 to 3 fix the element sequence as DepartureLocation, DestinationLocation,
        ''' LotDate, WithinDays, whatever order the caller assigns them in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property DepartureLocation() As String
            Get
                Return Me.departureLocationField
            End Get
            Set
                Me.departureLocationField = value
                Me.RaisePropertyChanged("DepartureLocation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
        ''' DataType date writes only the year-month-day part, so a LotDate holding 14:30 on some
        ''' day is sent as that day alone and the time is dropped. On reading, the time comes back
        ''' as midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
        
        ''' <summary>
        ''' WithinDays has no Specified companion, so it is always written; left unset it goes out
        ''' as 0. Nothing here rejects negative values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property WithinDays() As Integer
            Get
                Return Me.withinDaysField
            End Get
            Set
                Me.withinDaysField = value
                ' Same notify-after-store step as the other setters; the integer is not clamped or
                ' validated before the call.
                Me.RaisePropertyChanged("WithinDays")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a lot by date, read location and lot number. LotDate comes first here (Order 0),
    ''' whereas GetCompleteLotRequest_Structure puts LotNumber first; each class keeps its own
    ''' sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetSummaryByLotRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotDateField As Date
        
        Private readLocationField As String
        
        Private lotNumberField As String
        
        ''' <summary>
        ''' Written as a date-only value like every LotDate in this file except where noted, so any
        ''' time part of the assigned Date is discarded.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property ReadLocation() As String
            Get
                Return Me.readLocationField
            End Get
            Set
                Me.readLocationField = value
                Me.RaisePropertyChanged("ReadLocation")
            End Set
        End Property
        
        ''' <summary>
        ''' Lot numbers are strings, so leading zeros or letters survive as given; a Nothing value
        ''' drops the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property LotNumber() As String
            Get
                Return Me.lotNumberField
            End Get
            Set
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Selects lots by departure location within a date range, with an optional species filter
    ''' carried by the Species and SpeciesSpecified pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetLotsByDepartureLocationRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private departureLocationField As String
        
        Private fromDateField As Date
        
        Private toDateField As Date
        
        ''' <summary>
        ''' Holds the species value; it reaches the XML only while speciesFieldSpecified is True.
        ''' </summary>
        Private speciesField As Integer
        
        ''' <summary>
        ''' Defaults to False, so a new request sends no Species element until a caller sets
        ''' SpeciesSpecified.
        ''' </summary>
        Private speciesFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property DepartureLocation() As String
            Get
                Return Me.departureLocationField
            End Get
            Set
                Me.departureLocationField = value
                Me.RaisePropertyChanged("DepartureLocation")
            End Set
        End Property
        
        ''' <summary>
        ''' FromDate and ToDate are both always written as date-only values; nothing here checks
        ''' that FromDate is not later than ToDate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property FromDate() As Date
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
                Me.RaisePropertyChanged("FromDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property ToDate() As Date
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
                Me.RaisePropertyChanged("ToDate")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs this property with SpeciesSpecified by name. With Species = 2 and
        ''' SpeciesSpecified left False, no Species element is sent; with Species = 0 and the flag
        ''' True, an explicit 0 is sent. On reading, the serializer sets the flag to True when the
        ''' element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property Species() As Integer
            Get
                Return Me.speciesField
            End Get
            Set
                ' Setting Species does not touch SpeciesSpecified, so callers must set both before
                ' serializing; the two notifications are raised separately.
                Me.speciesField = value
                Me.RaisePropertyChanged("Species")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; its only effect on output is deciding
        ''' whether Species is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SpeciesSpecified() As Boolean
            Get
                Return Me.speciesFieldSpecified
            End Get
            Set
                Me.speciesFieldSpecified = value
                Me.RaisePropertyChanged("SpeciesSpecified")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same members, types and Order values as GetLotsByDepartureLocationRequest_Structure, so both
    ''' produce the same child elements; only the XML type name, taken from the class name, differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class FindLotsByDepartureLocationRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private departureLocationField As String
        
        Private fromDateField As Date
        
        Private toDateField As Date
        
        ''' <summary>
        ''' Holds the species value, written only when speciesFieldSpecified is True; 0 is therefore
        ''' distinguishable from "no filter" only through the flag.
        ''' </summary>
        Private speciesField As Integer
        
        Private speciesFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property DepartureLocation() As String
            Get
                Return Me.departureLocationField
            End Get
            Set
                Me.departureLocationField = value
                Me.RaisePropertyChanged("DepartureLocation")
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only like the other range bounds; a FromDate holding 23:59 is sent as the start of
        ''' that same day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property FromDate() As Date
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
                Me.RaisePropertyChanged("FromDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property ToDate() As Date
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
                Me.RaisePropertyChanged("ToDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property Species() As Integer
            Get
                Return Me.speciesField
            End Get
            Set
                Me.speciesField = value
                Me.RaisePropertyChanged("Species")
            End Set
        End Property
        
        ''' <summary>
        ''' The companion flag for Species; clearing it after Species was set removes the element
        ''' from the next serialization without changing the stored species value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SpeciesSpecified() As Boolean
            Get
                Return Me.speciesFieldSpecified
            End Get
            Set
                Me.speciesFieldSpecified = value
                Me.RaisePropertyChanged("SpeciesSpecified")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Mirror of the departure-location lot request with DestinationLocation as the first element,
    ''' followed by the same date range and optional species.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetLotsByDestinationLocationRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private destinationLocationField As String
        
        Private fromDateField As Date
        
        Private toDateField As Date
        
        Private speciesField As Integer
        
        Private speciesFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Nothing location drops this element, leaving a body of only the two dates and, if
        ''' flagged, the species.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property DestinationLocation() As String
            Get
                Return Me.destinationLocationField
            End Get
            Set
                Me.destinationLocationField = value
                Me.RaisePropertyChanged("DestinationLocation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property FromDate() As Date
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
                Me.RaisePropertyChanged("FromDate")
            End Set
        End Property
        
        ''' <summary>
        ''' ToDate is written even when the caller sets only FromDate, in which case it goes out as
        ''' 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property ToDate() As Date
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
                Me.RaisePropertyChanged("ToDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property Species() As Integer
            Get
                Return Me.speciesField
            End Get
            Set
                Me.speciesField = value
                Me.RaisePropertyChanged("Species")
            End Set
        End Property
        
        ''' <summary>
        ''' Controls only whether Species is written; the default False means the species filter is
        ''' off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SpeciesSpecified() As Boolean
            Get
                Return Me.speciesFieldSpecified
            End Get
            Set
                Me.speciesFieldSpecified = value
                Me.RaisePropertyChanged("SpeciesSpecified")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identical in shape to GetLotsByDestinationLocationRequest_Structure; copying values between
    ''' the two needs each property assigned in turn, as they share no common type beyond the base
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class FindLotsByDestinationLocationRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private destinationLocationField As String
        
        Private fromDateField As Date
        
        Private toDateField As Date
        
        Private speciesField As Integer
        
        Private speciesFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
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
        ''' Date-only range start; the time of day is lost on output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property FromDate() As Date
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
                Me.RaisePropertyChanged("FromDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property ToDate() As Date
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
                Me.RaisePropertyChanged("ToDate")
            End Set
        End Property
        
        ''' <summary>
        ''' Species is written at position 3 only when SpeciesSpecified is True; otherwise the body
        ''' ends after ToDate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property Species() As Integer
            Get
                Return Me.speciesField
            End Get
            Set
                Me.speciesField = value
                Me.RaisePropertyChanged("Species")
            End Set
        End Property
        
        ''' <summary>
        ''' As in the other species filters, the flag is ignored by the serializer and must be set
        ''' by the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SpeciesSpecified() As Boolean
            Get
                Return Me.speciesFieldSpecified
            End Get
            Set
                Me.speciesFieldSpecified = value
                Me.RaisePropertyChanged("SpeciesSpecified")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Takes a required date range followed by three optional strings. StartDate and StopDate are
    ''' value types and always written, while AnimalID, BirthCPH and CurrentCPH are left out
    ''' whenever they are Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetCattleRequiringBVDTestingRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private startDateField As Date
        
        Private stopDateField As Date
        
        Private animalIDField As String
        
        Private birthCPHField As String
        
        Private currentCPHField As String
        
        ''' <summary>
        ''' Order 0 puts StartDate first; unset, it is sent as 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
                Me.RaisePropertyChanged("StartDate")
            End Set
        End Property
        
        ''' <summary>
        ''' No check ties StopDate to StartDate, so a range that ends before it starts is sent
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property StopDate() As Date
            Get
                Return Me.stopDateField
            End Get
            Set
                Me.stopDateField = value
                Me.RaisePropertyChanged("StopDate")
            End Set
        End Property
        
        ''' <summary>
        ''' Each of the three strings can be left Nothing on its own; a request with only AnimalID
        ''' set writes StartDate, StopDate and AnimalID and nothing else.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property BirthCPH() As String
            Get
                Return Me.birthCPHField
            End Get
            Set
                Me.birthCPHField = value
                Me.RaisePropertyChanged("BirthCPH")
            End Set
        End Property
        
        ''' <summary>
        ''' CurrentCPH closes the sequence at Order 4, after BirthCPH.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property CurrentCPH() As String
            Get
                Return Me.currentCPHField
            End Get
            Set
                Me.currentCPHField = value
                Me.RaisePropertyChanged("CurrentCPH")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Queries by holding number and a date range; the holding number may be omitted, the two dates
    ''' cannot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetTagsIssuedToHoldingRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private holdingNumberField As String
        
        Private startDateField As Date
        
        Private stopDateField As Date
        
        ''' <summary>
        ''' HoldingNumber is free text here with no format check, written first in the body.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property HoldingNumber() As String
            Get
                Return Me.holdingNumberField
            End Get
            Set
                Me.holdingNumberField = value
                Me.RaisePropertyChanged("HoldingNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
                Me.RaisePropertyChanged("StartDate")
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only like StartDate; both bounds lose any time part.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property StopDate() As Date
            Get
                Return Me.stopDateField
            End Get
            Set
                Me.stopDateField = value
                Me.RaisePropertyChanged("StopDate")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has a single optional string, so an unset HoldingNumber produces a request with no child
    ''' elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetAnimalsOnHoldingRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private holdingNumberField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property HoldingNumber() As String
            Get
                Return Me.holdingNumberField
            End Get
            Set
                Me.holdingNumberField = value
                Me.RaisePropertyChanged("HoldingNumber")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has one required LotDate, so the body always contains exactly one element; an unset value
    ''' becomes 0001-01-01.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetCompleteLotsRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotDateField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a lot by its reference string alone; left Nothing, the body is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CancelCompleteLotByReferenceRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotReferenceField As String
        
        ''' <summary>
        ''' The reference is written as given, with no trimming or case change.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotReference() As String
            Get
                Return Me.lotReferenceField
            End Get
            Set
                Me.lotReferenceField = value
                Me.RaisePropertyChanged("LotReference")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same single LotReference element as the cancel request; only the class and XML type name
    ''' tell the two apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetCompleteLotByReferenceRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotReferenceField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotReference() As String
            Get
                Return Me.lotReferenceField
            End Get
            Set
                Me.lotReferenceField = value
                Me.RaisePropertyChanged("LotReference")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a lot by number and date, with LotNumber first (Order 0) and LotDate second, the
    ''' reverse of GetSummaryByLotRequest_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetCompleteLotRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotNumberField As String
        
        Private lotDateField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotNumber() As String
            Get
                Return Me.lotNumberField
            End Get
            Set
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only; a lot number paired with the default date goes out with 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same single required LotDate as GetCompleteLotsRequest_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class FindCompleteLotsRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotDateField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one date and a list of lot numbers, written as repeated elements rather than a
    ''' single field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class MergeIncompleteLotsRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotDateField As Date
        
        ''' <summary>
        ''' The setter stores the caller's array reference, so later changes to its elements show up
        ''' here without any notification being raised.
        ''' </summary>
        Private lotNumberField() As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element LotNumber on an array makes XmlSerializer write one LotNumber element
        ''' per entry with no wrapping element. Three lot numbers give three sibling LotNumber
        ''' elements after LotDate; an array that is Nothing or empty gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("LotNumber", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property LotNumber() As String()
            Get
                Return Me.lotNumberField
            End Get
            Set
                ' Replacing the whole array raises one notification; changing a single entry in
                ' place raises none.
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names a lot by number and date and adds the point at which to split it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class SplitIncompleteLotAtRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotNumberField As String
        
        Private lotDateField As Date
        
        Private splitAtField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotNumber() As String
            Get
                Return Me.lotNumberField
            End Get
            Set
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' LotDate is date-only, unlike SplitAt below.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
        
        ''' <summary>
        ''' SplitAt has no DataType date, so it is written as a full dateTime with its time of day;
        ''' a value holding 09:15 keeps that time in the output, while LotDate in the same request
        ''' does not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property SplitAt() As Date
            Get
                Return Me.splitAtField
            End Get
            Set
                Me.splitAtField = value
                Me.RaisePropertyChanged("SplitAt")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a lot reference with a full Lot_Structure, which XmlSerializer writes as a nested
    ''' element using that type's own mapping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class UpdateCompleteLotByReferenceRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotReferenceField As String
        
        ''' <summary>
        ''' Holds the nested lot object by reference; Nothing drops the Lot element and leaves only
        ''' LotReference.
        ''' </summary>
        Private lotField As Lot_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotReference() As String
            Get
                Return Me.lotReferenceField
            End Get
            Set
                Me.lotReferenceField = value
                Me.RaisePropertyChanged("LotReference")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set
                ' Only assigning a different object raises "Lot"; changing properties of the
                ' stored object afterwards does not notify through this class.
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same two elements and order as UpdateCompleteLotByReferenceRequest_Structure, reference
    ''' first and lot second.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class UpdateIncompleteLotByReferenceRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotReferenceField As String
        
        Private lotField As Lot_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotReference() As String
            Get
                Return Me.lotReferenceField
            End Get
            Set
                Me.lotReferenceField = value
                Me.RaisePropertyChanged("LotReference")
            End Set
        End Property
        
        ''' <summary>
        ''' Lot follows LotReference at Order 1 and is omitted while Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies the lot by number and date and carries the replacement Lot as the third element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class UpdateIncompleteLotRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotNumberField As String
        
        Private lotDateField As Date
        
        Private lotField As Lot_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotNumber() As String
            Get
                Return Me.lotNumberField
            End Get
            Set
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
        
        ''' <summary>
        ''' The nested Lot is stored by reference, as in the other update requests, so the same
        ''' object can be shared with the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries only the Lot to create; with Lot left Nothing the body is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class CreateIncompleteLotRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotField As Lot_Structure
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Lot() As Lot_Structure
            Get
                Return Me.lotField
            End Get
            Set
                Me.lotField = value
                Me.RaisePropertyChanged("Lot")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has one required LotDate, always written as a date-only value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class GetIncompleteLotsRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotDateField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=0)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies the lot to delete by the same number-then-date sequence used by
    ''' GetCompleteLotRequest_Structure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Public Class DeleteIncompleteLotRequest_Structure
        Inherits BrisaTra.ScotEID.AbstractRequest_Structure
        
        Private lotNumberField As String
        
        Private lotDateField As Date
        
        ''' <summary>
        ''' A Nothing LotNumber is omitted, leaving only the date in the body.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property LotNumber() As String
            Get
                Return Me.lotNumberField
            End Get
            Set
                Me.lotNumberField = value
                Me.RaisePropertyChanged("LotNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only at Order 1; an unset value is sent as 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=1)>  _
        Public Property LotDate() As Date
            Get
                Return Me.lotDateField
            End Get
            Set
                Me.lotDateField = value
                Me.RaisePropertyChanged("LotDate")
            End Set
        End Property
    End Class
    
End Namespace
