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
    Public Enum BSENRStatus_Type
        
        '''<remarks/>
        NR
        
        '''<remarks/>
        CR
        
        '''<remarks/>
        IR
    End Enum
End Namespace
