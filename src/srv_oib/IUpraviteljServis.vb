' Declares a one-operation WCF client contract: ObradiZahtjev takes a single request object and
' returns a response object. The contract namespace is empty and the Action uses a urn: form, and
' both must match the server exactly.
Imports System
Imports System.ServiceModel

Namespace srv_oib
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="", ConfigurationName:="srv_oib.IUpraviteljServis")>  _
    Public Interface IUpraviteljServis
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:IUpraviteljServis/ObradiZahtjev", ReplyAction:="urn:IUpraviteljServis/ObradiZahtjevResponse")>  _
        Function ObradiZahtjev(ByVal request As ObradiZahtjevRequest) As ObradiZahtjevResponse
    End Interface
End Namespace
