' Three enums whose member names XmlSerializer writes as the element or attribute text for types
' in the f73 namespace. Serialization depends on the exact member spelling, so renaming a member
' changes the XML it produces.
Option Strict On
Option Explicit On



''' <summary>
''' The XmlType namespace, not the VB namespace, decides which XML schema type each enum maps to.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.apis-it.hr/fin/2012/types/f73")>  _
Public Enum NacinPlacanjaType
    
    '''<remarks/>
    G
    
    '''<remarks/>
    K
    
    '''<remarks/>
    C
    
    '''<remarks/>
    T
    
    '''<remarks/>
    O
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.apis-it.hr/fin/2012/types/f73")>  _
Public Enum OznakaZatvaranjaType
    
    '''<remarks/>
    Z
End Enum

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.apis-it.hr/fin/2012/types/f73")>  _
Public Enum OznakaSlijednostiType
    
    '''<remarks/>
    N
    
    '''<remarks/>
    P
End Enum
