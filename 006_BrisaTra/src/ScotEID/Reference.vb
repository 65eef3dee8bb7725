' Defines the classes that XmlSerializer fills from, and writes back to, the XML payloads of a
' cattle-tracking web service. Each response class inherits AbstractResponse_Structure and adds
' only its own payload as arrays or nested structures. CattleMovement_Structure stands alone and
' keeps its values as XML attributes on one element. Every property setter follows the same two
' steps: it stores the value in a private field, then raises PropertyChanged under the property's
' name. Element names and Order values in the attributes fix the XML shape, so changing them
' changes what the serializer expects to read. Option Strict Off allows implicit narrowing
' conversions and late binding anywhere in the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ScotEID
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class CreateRPIDInspectionCattleFeedbackResponse_Structure
        Inherits AbstractResponse_Structure
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class GetMultipleCattleMovementHistoryResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Holds the repeated CattleMovementHistory elements. The property uses XmlElement rather
        ''' than XmlArray, so the entries sit directly inside the response element with no wrapper
        ''' element around them. For example, three CattleMovementHistory siblings read back as a
        ''' three-entry array.
        ''' </summary>
        Private cattleMovementHistoryField() As CattleMovementHistory_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CattleMovementHistory", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property CattleMovementHistory() As CattleMovementHistory_Structure()
            Get
                ' Returns the stored array reference itself, not a copy. A caller who changes an
                ' entry changes this response, and no PropertyChanged event is raised for it.
                Return Me.cattleMovementHistoryField
            End Get
            Set
                Me.cattleMovementHistoryField = value
                ' The field is assigned before the notification, so any handler that reads the
                ' property back already sees the new array. There is no equality check, so
                ' assigning the same array again still raises the event.
                Me.RaisePropertyChanged("CattleMovementHistory")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class GetCattleMovementHistoryResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' BasicBrisaTra is a single element, not an array. If it is absent from the response, it
        ''' stays Nothing.
        ''' </summary>
        Private basicBrisaTraField As BasicBrisaTra_Structure
        
        ''' <summary>
        ''' Maps to a CattleEvents wrapper element holding one Events child per entry. When the
        ''' wrapper is missing, the field stays Nothing. An empty wrapper produces a zero-length
        ''' array. Callers therefore have to tell Nothing apart from empty before they iterate.
        ''' </summary>
        Private cattleEventsField() As CattleEvent_Structure
        
        ''' <summary>
        ''' Maps to a VectorMoves wrapper whose children are named Move. Order 2 places it after
        ''' CattleEvents and before Calvings in the expected element sequence.
        ''' </summary>
        Private vectorMovesField() As VectorMove_Structure
        
        ''' <summary>
        ''' Maps to a Calvings wrapper with one Calving child per entry. It is the last element,
        ''' Order 3, of this response's payload.
        ''' </summary>
        Private calvingsField() As Calving_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property BasicBrisaTra() As BasicBrisaTra_Structure
            Get
                Return Me.basicBrisaTraField
            End Get
            Set
                Me.basicBrisaTraField = value
                ' The string passed here must match the property name exactly. A listener bound to
                ' "BasicBrisaTra" would not refresh if the text differed.
                Me.RaisePropertyChanged("BasicBrisaTra")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Events", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property CattleEvents() As CattleEvent_Structure()
            Get
                ' May return Nothing when the response carried no CattleEvents wrapper.
                Return Me.cattleEventsField
            End Get
            Set
                Me.cattleEventsField = value
                ' With IsNullable false on the item attribute, a Nothing entry placed in this
                ' array is left out when the response is written. It is not emitted as a nil
                ' element.
                Me.RaisePropertyChanged("CattleEvents")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Move", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property VectorMoves() As VectorMove_Structure()
            Get
                Return Me.vectorMovesField
            End Get
            Set
                Me.vectorMovesField = value
                Me.RaisePropertyChanged("VectorMoves")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Calving", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Calvings() As Calving_Structure()
            Get
                Return Me.calvingsField
            End Get
            Set
                Me.calvingsField = value
                Me.RaisePropertyChanged("Calvings")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMRPIDGetCattleTagsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Maps to a TagGroupings wrapper with TagGrouping children. It comes first, Order 0, ahead
        ''' of the single BCMSKeeper element.
        ''' </summary>
        Private tagGroupingsField() As SMRPIDCattleTagGrouping_Structure
        
        ''' <summary>
        ''' A single nested element, not a list. It stays Nothing when the response omits it,
        ''' independently of whether TagGroupings is present.
        ''' </summary>
        Private bCMSKeeperField As BCMSKeeper_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("TagGrouping", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property TagGroupings() As SMRPIDCattleTagGrouping_Structure()
            Get
                Return Me.tagGroupingsField
            End Get
            Set
                Me.tagGroupingsField = value
                Me.RaisePropertyChanged("TagGroupings")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property BCMSKeeper() As BCMSKeeper_Structure
            Get
                Return Me.bCMSKeeperField
            End Get
            Set
                Me.bCMSKeeperField = value
                ' Reassigning the whole keeper object raises the event. Changing a property on the
                ' existing BCMSKeeper_Structure does not raise this class's event.
                Me.RaisePropertyChanged("BCMSKeeper")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMRPIDGetCattleMovementsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' The XML item name is Animal, not Movement, so the property name and the element name
        ''' differ. Renaming the property leaves the XML unchanged, but editing the item name in the
        ''' attribute would stop existing responses from filling this array.
        ''' </summary>
        Private movementsField() As SMRPIDCattleMovement_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Movements() As SMRPIDCattleMovement_Structure()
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
    Partial Public Class SMRPIDGetCattleOnHoldingResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Maps to an Animals wrapper holding Animal children, each read as an
        ''' SMRPIDAnimal_Structure. Entries come in the order they appear in the XML.
        ''' </summary>
        Private animalsField() As SMRPIDAnimal_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Animals() As SMRPIDAnimal_Structure()
            Get
                Return Me.animalsField
            End Get
            Set
                Me.animalsField = value
                Me.RaisePropertyChanged("Animals")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMRPIDGetKeeperResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' MainCPH starts a five-member payload whose Order values 0 through 4 fix the sequence:
        ''' MainCPH, Name, ApplicationDate, Holdings, Exemptions.
        ''' </summary>
        Private mainCPHField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' The "date" data type below means only the calendar part is read and written. A value
        ''' carrying a time of 14:30 is written with the time dropped.
        ''' </summary>
        Private applicationDateField As Date
        
        ''' <summary>
        ''' Tracks whether ApplicationDate was present. A Date cannot be Nothing, so this flag is
        ''' the only way to tell an absent date from the default Date value.
        ''' </summary>
        Private applicationDateFieldSpecified As Boolean
        
        Private holdingsField() As SMRPIDHolding_Structure
        
        Private exemptionsField() As SMRPIDExemption_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property MainCPH() As String
            Get
                Return Me.mainCPHField
            End Get
            Set
                Me.mainCPHField = value
                Me.RaisePropertyChanged("MainCPH")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("Name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date", Order:=2)>  _
        Public Property ApplicationDate() As Date
            Get
                ' Returns the default Date when the element was absent. Check
                ' ApplicationDateSpecified before trusting this value.
                Return Me.applicationDateField
            End Get
            Set
                Me.applicationDateField = value
                Me.RaisePropertyChanged("ApplicationDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ApplicationDateSpecified() As Boolean
            Get
                ' Marked XmlIgnore, so the flag never appears in the XML itself. The serializer
                ' sets it to True when it reads an ApplicationDate element. When writing, it skips
                ' ApplicationDate while the flag is False, so code that assigns a date must also
                ' set this to True or the date is lost.
                Return Me.applicationDateFieldSpecified
            End Get
            Set
                Me.applicationDateFieldSpecified = value
                Me.RaisePropertyChanged("ApplicationDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Holding", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Holdings() As SMRPIDHolding_Structure()
            Get
                ' Maps to a Holdings wrapper with Holding children. Nothing means the wrapper was
                ' absent, as with the other arrays.
                Return Me.holdingsField
            End Get
            Set
                Me.holdingsField = value
                Me.RaisePropertyChanged("Holdings")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Exemptions", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Exemptions() As SMRPIDExemption_Structure()
            Get
                ' Each item element is named Exemptions, plural, the same as its wrapper. So the
                ' XML nests Exemptions elements inside an Exemptions element.
                Return Me.exemptionsField
            End Get
            Set
                Me.exemptionsField = value
                Me.RaisePropertyChanged("Exemptions")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMGetCattleOnHoldingsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Shares its shape, an Animals wrapper of Animal items typed SMAnimal_Structure, with the
        ''' next class. The two remain separate XML types, so an instance of one cannot be
        ''' serialized as the other.
        ''' </summary>
        Private animalsField() As SMAnimal_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Animals() As SMAnimal_Structure()
            Get
                Return Me.animalsField
            End Get
            Set
                Me.animalsField = value
                Me.RaisePropertyChanged("Animals")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMGetCattleOnHoldingResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Same layout as the plural-named class above: one array at Order 0 holding
        ''' SMAnimal_Structure entries.
        ''' </summary>
        Private animalsField() As SMAnimal_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Animal", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Animals() As SMAnimal_Structure()
            Get
                Return Me.animalsField
            End Get
            Set
                Me.animalsField = value
                Me.RaisePropertyChanged("Animals")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMGetCattleHoldingsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' The only payload is a Holdings wrapper with Holding children typed SMHolding_Structure.
        ''' These are not the SMRPIDHolding_Structure entries used by the keeper response.
        ''' </summary>
        Private holdingsField() As SMHolding_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Holding", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Holdings() As SMHolding_Structure()
            Get
                Return Me.holdingsField
            End Get
            Set
                Me.holdingsField = value
                Me.RaisePropertyChanged("Holdings")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMCancelCattleMovementResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' A single Result element rather than the Results array used by the create and allocate
        ''' responses. A cancel request therefore yields at most one CattleRequestResult_Structure.
        ''' </summary>
        Private resultField As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Result() As CattleRequestResult_Structure
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
                Me.RaisePropertyChanged("Result")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMCreateCattleMovementsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Maps to a Results wrapper with one Result child per entry. Entries stay in XML order, so
        ''' the position of each result follows the position in the response.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMAllocateCattleResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Uses the same Results and Result layout as the create-movements response. Code that
        ''' reads one can read the other through the shared CattleRequestResult_Structure type.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMEGetIssuedCattleTagsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Reuses the TagGrouping item type from SMRPIDGetCattleTagsResponse_Structure, but this
        ''' response carries only the groupings and no BCMSKeeper element.
        ''' </summary>
        Private tagGroupingsField() As SMRPIDCattleTagGrouping_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("TagGrouping", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property TagGroupings() As SMRPIDCattleTagGrouping_Structure()
            Get
                Return Me.tagGroupingsField
            End Get
            Set
                Me.tagGroupingsField = value
                Me.RaisePropertyChanged("TagGroupings")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMEGetCattleDetailsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' BasicBrisaTra is the first of five payload members, Order 0 through 4. It is followed by
        ''' the CTSMoves, KeeperMoves, ScotMovesMoves and Calvings wrappers in that order.
        ''' </summary>
        Private basicBrisaTraField As BasicBrisaTra_Structure
        
        ''' <summary>
        ''' Maps to a CTSMoves wrapper whose children are named CTSMove and typed
        ''' CTSMovement_Structure.
        ''' </summary>
        Private cTSMovesField() As CTSMovement_Structure
        
        ''' <summary>
        ''' The wrapper element is KeeperMoves, but each child is named ScotKeeperMove and read as
        ''' an SMEMovement_Structure.
        ''' </summary>
        Private keeperMovesField() As SMEMovement_Structure
        
        ''' <summary>
        ''' Children named ScotMovesMove are read as CattleMovement_Structure. That type keeps all
        ''' of its data in XML attributes rather than child elements.
        ''' </summary>
        Private scotMovesMovesField() As CattleMovement_Structure
        
        ''' <summary>
        ''' Calvings appears last, at Order 4, using the same Calving item name and type as
        ''' GetCattleMovementHistoryResponse_Structure.
        ''' </summary>
        Private calvingsField() As Calving_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property BasicBrisaTra() As BasicBrisaTra_Structure
            Get
                Return Me.basicBrisaTraField
            End Get
            Set
                Me.basicBrisaTraField = value
                Me.RaisePropertyChanged("BasicBrisaTra")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CTSMove", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property CTSMoves() As CTSMovement_Structure()
            Get
                Return Me.cTSMovesField
            End Get
            Set
                Me.cTSMovesField = value
                Me.RaisePropertyChanged("CTSMoves")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ScotKeeperMove", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property KeeperMoves() As SMEMovement_Structure()
            Get
                Return Me.keeperMovesField
            End Get
            Set
                Me.keeperMovesField = value
                Me.RaisePropertyChanged("KeeperMoves")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ScotMovesMove", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property ScotMovesMoves() As CattleMovement_Structure()
            Get
                Return Me.scotMovesMovesField
            End Get
            Set
                Me.scotMovesMovesField = value
                Me.RaisePropertyChanged("ScotMovesMoves")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Calving", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Calvings() As Calving_Structure()
            Get
                Return Me.calvingsField
            End Get
            Set
                Me.calvingsField = value
                Me.RaisePropertyChanged("Calvings")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class CattleMovement_Structure
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Inherits Object directly rather than AbstractResponse_Structure, so it declares its own
        ''' PropertyChanged event and RaisePropertyChanged at the end of the class. Every property
        ''' here is an XML attribute, so one movement is a single element whose values all sit in
        ''' its opening tag.
        ''' </summary>
        Private rowField As String
        
        Private animalIDField As String
        
        Private departureLocationField As String
        
        Private destinationLocationField As String
        
        ''' <summary>
        ''' There is no Specified companion, so MoveDate is always written. An instance whose date
        ''' was never set emits the default Date value. As with the other "date" values, any time
        ''' part is dropped.
        ''' </summary>
        Private moveDateField As Date
        
        Private userReferenceField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property Row() As String
            Get
                ' Row is mapped to the XML integer type but held as text, so this class does no
                ' numeric conversion or range check on it.
                Return Me.rowField
            End Get
            Set
                Me.rowField = value
                Me.RaisePropertyChanged("Row")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AnimalID() As String
            Get
                Return Me.animalIDField
            End Get
            Set
                Me.animalIDField = value
                ' All string attributes left as Nothing are omitted when written. They read back
                ' as Nothing when the attribute is missing.
                Me.RaisePropertyChanged("AnimalID")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UserReference() As String
            Get
                Return Me.userReferenceField
            End Get
            Set
                Me.userReferenceField = value
                Me.RaisePropertyChanged("UserReference")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every setter in this class after the backing field is assigned. It raises the
        ''' event with the property name as the argument.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the handler list into a local first. A handler removed on another thread
            ' between the check and the call then cannot turn the call into a null reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes Me as the sender, so one handler attached to several movements can tell
                ' which instance changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMECreateCattleMovementsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Results wrapper with Result children, the same layout as the other create responses.
        ''' Each entry is a CattleRequestResult_Structure, in XML order.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMECreateUnregisteredCalfDeathsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' The payload is only the Results list. When the Results wrapper is absent this stays
        ''' Nothing, and an empty wrapper yields a zero-length array.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMECreateCattleDeathsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Same Results and Result layout as the calf-deaths response above. The only difference
        ''' between the two classes is their XML type name.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.scoteid.com/api/")>  _
    Partial Public Class SMECreateCattleBirthRegistrationsResponse_Structure
        Inherits AbstractResponse_Structure
        
        ''' <summary>
        ''' Results for birth registrations use the same CattleRequestResult_Structure entries. Code
        ''' that reads result lists can treat all of the create, allocate and death responses alike.
        ''' </summary>
        Private resultsField() As CattleRequestResult_Structure
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Results() As CattleRequestResult_Structure()
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
                Me.RaisePropertyChanged("Results")
            End Set
        End Property
    End Class
    
End Namespace
