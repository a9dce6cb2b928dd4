' A WCF service contract for a remote I/O writer service; a proxy or channel built on this
' interface sends SOAP messages carrying the Action URIs below.
Option Strict On
Option Explicit On


Namespace SmartNETGAT
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://SmartNet.AccessControl.IO.Service", ConfigurationName:="SmartNETGAT.IIOWriterService")>  _
    Public Interface IIOWriterService
        
        ''' <summary>
        ''' Waits on the service side for a medium, passing the timeout through unchanged, and
        ''' returns the reply as WaitForMediumDTO.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WaitForMedium", ReplyAction:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WaitForMediumRe"& _ 
            "sponse")>  _
        Function WaitForMedium(ByVal timeout As UInteger) As WaitForMediumDTO
        
        ''' <summary>
        ''' Sends locker number, in-use flag and expiry date to be written to a medium within the
        ''' timeout; the reply is mapped to WriteToMediumDTO.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WriteToMedium", ReplyAction:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WriteToMediumRes"& _ 
            "ponse")>  _
        Function WriteToMedium(ByVal timeout As UInteger, ByVal lockerNumber As UShort, ByVal lockerInUse As Boolean, ByVal lockerExpiryDate As Date) As WriteToMediumDTO
    End Interface
    
End Namespace
