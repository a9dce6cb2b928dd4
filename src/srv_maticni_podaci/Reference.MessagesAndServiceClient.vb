' Defines the SOAP message shapes and the client proxy for a remote service, ISmartServisWeb,
' whose operations each take a nazivBaze string plus operation-specific data. For each operation
' there is an outer message class whose single Body field becomes the whole SOAP body, and an
' inner body class whose data members become the child elements of that body, in Order sequence.
' SmartServisWebClient exposes every operation twice. The message-based overload passes the
' request object straight to the WCF channel. The flat-parameter overload builds the request
' message, calls the message-based overload through the interface, and unwraps the reply. The
' three Sinkroniziraj replies have bodies with no members, so their flat overloads are Subs.
Option Strict On
Option Explicit On


Namespace srv_maticni_podaci
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DodajZapisResponse
        
        ''' <summary>
        ''' With IsWrapped false this field is the only body part, written directly as the
        ''' DodajZapisResponse element in the service namespace. Its children come from
        ''' DodajZapisResponseBody, and Order 0 is its position among body parts, of which there is
        ''' just one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DodajZapisResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.DodajZapisResponseBody
        
        ''' <summary>
        ''' Leaves Body as Nothing; the message-based client calls return instances whose Body is
        ''' filled from the reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the reference without copying it, so later changes to the body object are visible
        ''' through this message.
        ''' </summary>
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.DodajZapisResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DodajZapisResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue false means a Nothing array is left out of the XML instead of being
        ''' written as a nil element, and an absent element reads back as Nothing. Callers therefore
        ''' have to handle Nothing as well as an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public DodajZapisResult() As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the caller's array reference rather than a copy; changing the array's items
        ''' afterwards changes what this body holds.
        ''' </summary>
        Public Sub New(ByVal DodajZapisResult() As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa)
            MyBase.New
            Me.DodajZapisResult = DodajZapisResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DodajZapisRequestBody
        
        ''' <summary>
        ''' nazivBaze is the first child element (Order 0) of each request body declared here, and a
        ''' Nothing value is omitted from the XML rather than sent as an empty string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        ''' <summary>
        ''' Order 1 places zapis after nazivBaze. The element sequence must match what the service's
        ''' schema expects, so renumbering these attributes changes the wire format.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public zapis As SmartPOS.srv_maticni_podaci.ZapisDodavanjaZapisa
        
        ''' <summary>
        ''' This array travels to the service inside the request. The flat DodajZapis overload
        ''' copies its rezultat argument here unchanged, and the reply carries a separate array in
        ''' DodajZapisResult.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public rezultat() As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa
        
        ''' <summary>
        ''' All three members stay Nothing, and each would then be omitted from the request XML.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the members in their Order sequence. The client's flat DodajZapis overload sets
        ''' the same three fields one by one on a parameterless instance instead of calling this
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal zapis As SmartPOS.srv_maticni_podaci.ZapisDodavanjaZapisa, ByVal rezultat() As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.zapis = zapis
            Me.rezultat = rezultat
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class IzvrsiSQLProceduruRequest
        
        ''' <summary>
        ''' For a request, the body element is named after the operation itself, IzvrsiSQLProceduru,
        ''' while the matching response appends "Response". The serializer reads and writes the body
        ''' only under this name, so it has to match the service's schema.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="IzvrsiSQLProceduru", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body by reference; the client's flat overload builds the body first and
        ''' then assigns it to Body.
        ''' </summary>
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class IzvrsiSQLProceduruRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        ''' <summary>
        ''' naziv is the second child element. Like nazivBaze it is a plain string, so Nothing omits
        ''' the element, whereas an empty string sends an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public naziv As String
        
        ''' <summary>
        ''' Serialised as a list of ParametarSQLProcedure elements in array order. For example, two
        ''' items give two child elements, an empty array gives an empty parametri element, and
        ''' Nothing gives no element at all.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public parametri() As SmartPOS.srv_maticni_podaci.ParametarSQLProcedure
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the three members in Order sequence, keeping references rather than copies.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal naziv As String, ByVal parametri() As SmartPOS.srv_maticni_podaci.ParametarSQLProcedure)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.naziv = naziv
            Me.parametri = parametri
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class IzvrsiSQLProceduruResponse
        
        ''' <summary>
        ''' The reply's body is read from the IzvrsiSQLProceduruResponse element; if the service
        ''' used another element name, Body would not be filled from it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="IzvrsiSQLProceduruResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class IzvrsiSQLProceduruResponseBody
        
        ''' <summary>
        ''' This string is the service's result, and the flat IzvrsiSQLProceduru overload returns it
        ''' unchanged. Because EmitDefaultValue is false, a Nothing result is sent as no element and
        ''' reaches the caller as Nothing, not as an empty string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public IzvrsiSQLProceduruResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the result directly, which lets a reply be built in memory without going through
        ''' serialisation.
        ''' </summary>
        Public Sub New(ByVal IzvrsiSQLProceduruResult As String)
            MyBase.New
            Me.IzvrsiSQLProceduruResult = IzvrsiSQLProceduruResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajPrijavaOdjavaDjelatnikaRequest
        
        ''' <summary>
        ''' The body element SinkronizirajPrijavaOdjavaDjelatnika wraps nazivBaze and the
        ''' prijavaOdjavaDjelatnika object from the body class below.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajPrijavaOdjavaDjelatnika", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class SinkronizirajPrijavaOdjavaDjelatnikaRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        ''' <summary>
        ''' A single complex object serialised through its own data contract as the second child
        ''' element; Nothing omits it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public prijavaOdjavaDjelatnika As SmartPOS.srv_maticni_podaci.PrijavaOdjavaDjelatnika
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes both members at once; the flat client overload sets them individually instead.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal prijavaOdjavaDjelatnika As SmartPOS.srv_maticni_podaci.PrijavaOdjavaDjelatnika)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.prijavaOdjavaDjelatnika = prijavaOdjavaDjelatnika
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajPrijavaOdjavaDjelatnikaResponse
        
        ''' <summary>
        ''' The reply still carries a body element of this name, even though its content type
        ''' declares no members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajPrijavaOdjavaDjelatnikaResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute()>  _
    Partial Public Class SinkronizirajPrijavaOdjavaDjelatnikaResponseBody
        
        ''' <summary>
        ''' This body declares no data members, and its DataContract gives no explicit namespace.
        ''' The reply therefore carries no values, and a normal return only tells the caller that
        ''' the service answered without a fault.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajMPRRequest
        
        ''' <summary>
        ''' Same pattern as the other requests: the element is named after the operation, and its
        ''' children are nazivBaze and mpr.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajMPR", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class SinkronizirajMPRRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        ''' <summary>
        ''' The MPRGlava object is sent as the second child element; when it is Nothing, only
        ''' nazivBaze is sent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public mpr As SmartPOS.srv_maticni_podaci.MPRGlava
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both references as given, with no copying and no validation of either value.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal mpr As SmartPOS.srv_maticni_podaci.MPRGlava)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.mpr = mpr
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajMPRResponse
        
        ''' <summary>
        ''' Holds the empty SinkronizirajMPRResponseBody, so nothing from this reply is ever read.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajMPRResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajMPRResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajMPRResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute()>  _
    Partial Public Class SinkronizirajMPRResponseBody
        
        ''' <summary>
        ''' As with the other Sinkroniziraj replies, no members exist here, so deserialisation has
        ''' nothing to fill.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajRacuniRequest
        
        ''' <summary>
        ''' The body element SinkronizirajRacuni carries nazivBaze and racuni.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajRacuni", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class SinkronizirajRacuniRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        ''' <summary>
        ''' The RacuniG object is serialised through its own data contract after nazivBaze; Nothing
        ''' omits the element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public racuni As SmartPOS.srv_maticni_podaci.RacuniG
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both references; the flat SinkronizirajRacuni overload fills the same fields
        ''' itself.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal racuni As SmartPOS.srv_maticni_podaci.RacuniG)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.racuni = racuni
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SinkronizirajRacuniResponse
        
        ''' <summary>
        ''' The reply body element is SinkronizirajRacuniResponse, whose content type is empty.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SinkronizirajRacuniResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute()>  _
    Partial Public Class SinkronizirajRacuniResponseBody
        
        ''' <summary>
        ''' No members, so the reply body carries no values back to the caller.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class SmartServisWebClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.srv_maticni_podaci.ISmartServisWeb)
        Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb
        
        ''' <summary>
        ''' Loads the single endpoint configured for ISmartServisWeb in the application
        ''' configuration. Construction fails if the configuration does not provide exactly one such
        ''' endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the named endpoint element from configuration and takes both its binding and its
        ''' address from it.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration for the binding but replaces its address with this string,
        ''' which must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Like the previous constructor, but the replacement address is passed as a ready-made
        ''' EndpointAddress, which can also carry identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no configuration at all. The caller supplies both binding and address, and the
        ''' binding has to be compatible with how the service is exposed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden from IntelliSense by default, which steers callers toward the flat overload
        ''' below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DohvatiXMLPodatkeTablice(ByVal request As SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequest) As SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.DohvatiXMLPodatkeTablice
            ' Sends the message object as is over ClientBase.Channel, which is created and opened
            ' on first use. Once the channel faults, further calls on this client instance fail as
            ' well, so a faulted client has to be replaced rather than reused.
            Return MyBase.Channel.DohvatiXMLPodatkeTablice(request)
        End Function
        
        ''' <summary>
        ''' Builds the request for the caller: a new message, a new body, and both strings copied
        ''' in. For example, DohvatiXMLPodatkeTablice("a", "b") sends nazivBaze "a" and nazivTablice
        ''' "b", then returns the reply's DohvatiXMLPodatkeTabliceResult string.
        ''' </summary>
        Public Function DohvatiXMLPodatkeTablice(ByVal nazivBaze As String, ByVal nazivTablice As String) As String
            Dim inValue As SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequest = New SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.nazivTablice = nazivTablice
            ' Casting Me to ISmartServisWeb sends the call through the interface member, which is
            ' the message-based overload above, so both overloads share the same channel path.
            Dim retVal As SmartPOS.srv_maticni_podaci.DohvatiXMLPodatkeTabliceResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).DohvatiXMLPodatkeTablice(inValue)
            ' The result is read straight off Body; a reply whose Body is Nothing would raise
            ' NullReferenceException here instead of returning.
            Return retVal.Body.DohvatiXMLPodatkeTabliceResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DodajZapis(ByVal request As SmartPOS.srv_maticni_podaci.DodajZapisRequest) As SmartPOS.srv_maticni_podaci.DodajZapisResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.DodajZapis
            Return MyBase.Channel.DodajZapis(request)
        End Function
        
        ''' <summary>
        ''' The rezultat array goes out in the request, and a separate array comes back in the
        ''' reply. The returned array is newly deserialised from the response, not the one passed
        ''' in, so changes made by the service never alter the caller's rezultat.
        ''' </summary>
        Public Function DodajZapis(ByVal nazivBaze As String, ByVal zapis As SmartPOS.srv_maticni_podaci.ZapisDodavanjaZapisa, ByVal rezultat() As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa) As SmartPOS.srv_maticni_podaci.ParametarDodavanjaZapisa()
            Dim inValue As SmartPOS.srv_maticni_podaci.DodajZapisRequest = New SmartPOS.srv_maticni_podaci.DodajZapisRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.DodajZapisRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.zapis = zapis
            inValue.Body.rezultat = rezultat
            ' Goes through the interface so the message-based DodajZapis handles transport; any
            ' service fault surfaces as an exception at this call.
            Dim retVal As SmartPOS.srv_maticni_podaci.DodajZapisResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).DodajZapis(inValue)
            ' Returns Nothing when the reply omitted DodajZapisResult, because of EmitDefaultValue
            ' false on that member.
            Return retVal.Body.DodajZapisResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IzvrsiSQLProceduru(ByVal request As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequest) As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.IzvrsiSQLProceduru
            ' Forwards the message unchanged; no parameters are checked on the client side before
            ' sending.
            Return MyBase.Channel.IzvrsiSQLProceduru(request)
        End Function
        
        ''' <summary>
        ''' Packs nazivBaze, naziv and parametri into a new request in that order and returns the
        ''' string the service sends back, or Nothing if the reply omitted it.
        ''' </summary>
        Public Function IzvrsiSQLProceduru(ByVal nazivBaze As String, ByVal naziv As String, ByVal parametri() As SmartPOS.srv_maticni_podaci.ParametarSQLProcedure) As String
            Dim inValue As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequest = New SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.naziv = naziv
            inValue.Body.parametri = parametri
            ' Calls through the interface so this overload and the message-based one always share
            ' the channel and its state.
            Dim retVal As SmartPOS.srv_maticni_podaci.IzvrsiSQLProceduruResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).IzvrsiSQLProceduru(inValue)
            Return retVal.Body.IzvrsiSQLProceduruResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SinkronizirajPrijavaOdjavaDjelatnika(ByVal request As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequest) As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.SinkronizirajPrijavaOdjavaDjelatnika
            ' Returns the reply message even though its body carries no data, which keeps the
            ' interface signature uniform with the other operations.
            Return MyBase.Channel.SinkronizirajPrijavaOdjavaDjelatnika(request)
        End Function
        
        ''' <summary>
        ''' A Sub because the reply body has no members. The method returns once the service
        ''' answers, and a service fault or transport failure surfaces as an exception instead.
        ''' </summary>
        Public Sub SinkronizirajPrijavaOdjavaDjelatnika(ByVal nazivBaze As String, ByVal prijavaOdjavaDjelatnika As SmartPOS.srv_maticni_podaci.PrijavaOdjavaDjelatnika)
            Dim inValue As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequest = New SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.prijavaOdjavaDjelatnika = prijavaOdjavaDjelatnika
            ' The reply is received but not inspected; completing the call without an exception is
            ' the only outcome reported to the caller.
            Dim retVal As SmartPOS.srv_maticni_podaci.SinkronizirajPrijavaOdjavaDjelatnikaResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).SinkronizirajPrijavaOdjavaDjelatnika(inValue)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SinkronizirajMPR(ByVal request As SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequest) As SmartPOS.srv_maticni_podaci.SinkronizirajMPRResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.SinkronizirajMPR
            ' Sends the MPR request message straight over the channel.
            Return MyBase.Channel.SinkronizirajMPR(request)
        End Function
        
        ''' <summary>
        ''' Wraps nazivBaze and mpr into a new request and waits for the empty reply. Nothing is
        ''' returned, so success shows only as the absence of an exception.
        ''' </summary>
        Public Sub SinkronizirajMPR(ByVal nazivBaze As String, ByVal mpr As SmartPOS.srv_maticni_podaci.MPRGlava)
            Dim inValue As SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequest = New SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.SinkronizirajMPRRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.mpr = mpr
            Dim retVal As SmartPOS.srv_maticni_podaci.SinkronizirajMPRResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).SinkronizirajMPR(inValue)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SinkronizirajRacuni(ByVal request As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequest) As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniResponse Implements SmartPOS.srv_maticni_podaci.ISmartServisWeb.SinkronizirajRacuni
            ' Sends the SinkronizirajRacuni request message as is over the channel.
            Return MyBase.Channel.SinkronizirajRacuni(request)
        End Function
        
        ''' <summary>
        ''' Builds the request from nazivBaze and racuni, then calls through the interface. As with
        ''' the other Sinkroniziraj calls, the empty reply is discarded, and failures arrive as
        ''' exceptions.
        ''' </summary>
        Public Sub SinkronizirajRacuni(ByVal nazivBaze As String, ByVal racuni As SmartPOS.srv_maticni_podaci.RacuniG)
            Dim inValue As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequest = New SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequest()
            inValue.Body = New SmartPOS.srv_maticni_podaci.SinkronizirajRacuniRequestBody()
            inValue.Body.nazivBaze = nazivBaze
            inValue.Body.racuni = racuni
            Dim retVal As SmartPOS.srv_maticni_podaci.SinkronizirajRacuniResponse = CType(Me,SmartPOS.srv_maticni_podaci.ISmartServisWeb).SinkronizirajRacuni(inValue)
        End Sub
    End Class
End Namespace
