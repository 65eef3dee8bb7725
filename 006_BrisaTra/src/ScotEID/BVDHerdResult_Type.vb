Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ScotEID
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://api.scoteid.com/api/")>  _
    Public Enum BVDHerdResult_Type
        
        '''<remarks/>
        negative
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("not-negative")>  _
        notnegative
        
        '''<remarks/>
        pending
    End Enum
End Namespace
