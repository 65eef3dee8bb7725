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
    Public Enum BESDisposalCode_Type
        
        '''<remarks/>
        AB
        
        '''<remarks/>
        AG
        
        '''<remarks/>
        AX
        
        '''<remarks/>
        BD
        
        '''<remarks/>
        BE
        
        '''<remarks/>
        CD
        
        '''<remarks/>
        FL
        
        '''<remarks/>
        GT
        
        '''<remarks/>
        HP
        
        '''<remarks/>
        [IF]
        
        '''<remarks/>
        IJ
        
        '''<remarks/>
        JL
        
        '''<remarks/>
        KE
        
        '''<remarks/>
        LA
        
        '''<remarks/>
        LD
        
        '''<remarks/>
        LP
        
        '''<remarks/>
        MA
        
        '''<remarks/>
        [ME]
        
        '''<remarks/>
        MF
        
        '''<remarks/>
        NE
        
        '''<remarks/>
        PC
        
        '''<remarks/>
        PN
        
        '''<remarks/>
        RD
        
        '''<remarks/>
        RP
        
        '''<remarks/>
        SC
        
        '''<remarks/>
        TR
        
        '''<remarks/>
        TY
        
        '''<remarks/>
        UK
        
        '''<remarks/>
        UR
    End Enum
End Namespace
