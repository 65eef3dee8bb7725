Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace ScotEID
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://api.scoteid.com/api/")>  _
    Public Enum Sex_Type
        
        '''<remarks/>
        M
        
        '''<remarks/>
        F
    End Enum
End Namespace
