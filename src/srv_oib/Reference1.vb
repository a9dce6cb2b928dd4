' Defines the message shapes and client proxy for one service operation, ObradiZahtjev, which
' sends one string and receives an OdgovorDTO. A caller passes a string to
' UpraviteljServisClient.ObradiZahtjev, which wraps it in ObradiZahtjevRequestBody inside
' ObradiZahtjevRequest. It sends that through the channel for IUpraviteljServis and unwraps
' ObradiZahtjevResult from the response. Because the message contracts are unwrapped, each Body
' member becomes the whole SOAP body element, so these four classes together fix the XML
' exchanged.
Namespace srv_oib
    
    ''' <summary>
    ''' With IsWrapped false no wrapper element is added. The body is exactly the Body member,
    ''' serialized as an element named ObradiZahtjev in the empty namespace, which contains a
    ''' zahtjev element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ObradiZahtjevRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ObradiZahtjev", [Namespace]:="", Order:=0)>  _
        Public Body As ObradiZahtjevRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Convenience constructor; the parameterless one leaves Body Nothing until it is assigned.
        ''' </summary>
        Public Sub New(ByVal Body As ObradiZahtjevRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="")>  _
    Public Class ObradiZahtjevRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue false omits the zahtjev element when the string is Nothing, so the
        ''' service sees it as absent. An empty string is still written as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public zahtjev As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal zahtjev As String)
            MyBase.New
            Me.zahtjev = zahtjev
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply side of the same unwrapped pattern: the SOAP body must hold one element named
    ''' ObradiZahtjevResponse for it to bind to Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ObradiZahtjevResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ObradiZahtjevResponse", [Namespace]:="", Order:=0)>  _
        Public Body As ObradiZahtjevResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ObradiZahtjevResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="")>  _
    Public Class ObradiZahtjevResponseBody
        
        ''' <summary>
        ''' The member is optional on read, so a reply without this element leaves the field
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public ObradiZahtjevResult As OdgovorDTO
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ObradiZahtjevResult As OdgovorDTO)
            MyBase.New
            Me.ObradiZahtjevResult = ObradiZahtjevResult
        End Sub
    End Class
    
    ''' <summary>
    ''' The constructors hand endpoint selection to ClientBase. The parameterless one uses the
    ''' endpoint configured for this contract. The others name a configured endpoint, override its
    ''' address, or supply binding and address with no configuration at all.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class UpraviteljServisClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.srv_oib.IUpraviteljServis)
        Implements SmartPOS.srv_oib.IUpraviteljServis
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This explicit interface member forwards the whole message contract to the channel. The
        ''' call blocks until the reply arrives or a fault or communication exception is thrown.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function srv_oib_IUpraviteljServis_ObradiZahtjev(ByVal request As SmartPOS.srv_oib.ObradiZahtjevRequest) As SmartPOS.srv_oib.ObradiZahtjevResponse Implements SmartPOS.srv_oib.IUpraviteljServis.ObradiZahtjev
            Return MyBase.Channel.ObradiZahtjev(request)
        End Function
        
        ''' <summary>
        ''' Builds the message the service expects from a bare string. For example,
        ''' ObradiZahtjev("x") sends a body ObradiZahtjev with zahtjev "x" and returns the
        ''' OdgovorDTO carried in the reply.
        ''' </summary>
        Public Function ObradiZahtjev(ByVal zahtjev As String) As OdgovorDTO
            Dim inValue As SmartPOS.srv_oib.ObradiZahtjevRequest = New SmartPOS.srv_oib.ObradiZahtjevRequest()
            inValue.Body = New SmartPOS.srv_oib.ObradiZahtjevRequestBody()
            inValue.Body.zahtjev = zahtjev
            ' The interface cast dispatches to srv_oib_IUpraviteljServis_ObradiZahtjev, which
            ' performs the actual channel call.
            Dim retVal As SmartPOS.srv_oib.ObradiZahtjevResponse = CType(Me,SmartPOS.srv_oib.IUpraviteljServis).ObradiZahtjev(inValue)
            Return retVal.Body.ObradiZahtjevResult
        End Function
    End Class
End Namespace
