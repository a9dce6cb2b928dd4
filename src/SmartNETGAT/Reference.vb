' Defines the reply message for the write operation and a service proxy that forwards two remote
' calls over a WCF channel. A caller builds IOWriterServiceClient from configuration, from an
' endpoint name plus address, or from an explicit binding and address, and then calls
' WaitForMedium or WriteToMedium. Each call passes its arguments unchanged to the channel, which
' sends the request and deserializes the reply; WriteToMedium's reply becomes a WriteToMediumDTO.
' That DTO keeps values in private fields, raises PropertyChanged only when a setter detects a
' change, and carries undeclared reply members in ExtensionData.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace SmartNETGAT
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WriteToMediumDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.IO.WriterService"& _ 
        ".Lib.DTO.IOWriterService"),  _
     System.SerializableAttribute()>  _
    Partial Public Class WriteToMediumDTO
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements of a received message that this contract does not declare, so
        ''' DataContractSerializer can write them out again on reserialization; NonSerialized keeps
        ''' it out of [Serializable]-style formatting.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter deserialization succeed when a stream lacks this field,
        ''' which then keeps its default: 0 here, Nothing for the message and False for the flag.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseCodeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseMessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WriteSuccessField As Boolean
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name given, the element name is the property name, so renaming this property
        ''' stops it matching what the service sends.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ResponseCode() As Integer
            Get
                Return Me.ResponseCodeField
            End Get
            Set
                ' Equals on an Integer compares values, so assigning 0 to a fresh instance, or the
                ' current code again, raises no event.
                If (Me.ResponseCodeField.Equals(value) <> true) Then
                    Me.ResponseCodeField = value
                    Me.RaisePropertyChanged("ResponseCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ResponseMessage() As String
            Get
                Return Me.ResponseMessageField
            End Get
            Set
                ' Strings are compared by reference rather than content: Nothing over Nothing
                ' raises nothing, but a different String instance with the same text still raises
                ' PropertyChanged.
                If (Object.ReferenceEquals(Me.ResponseMessageField, value) <> true) Then
                    Me.ResponseMessageField = value
                    Me.RaisePropertyChanged("ResponseMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WriteSuccess() As Boolean
            Get
                Return Me.WriteSuccessField
            End Get
            Set
                If (Me.WriteSuccessField.Equals(value) <> true) Then
                    Me.WriteSuccessField = value
                    Me.RaisePropertyChanged("WriteSuccess")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the compiler-generated backing field of the event; copying
            ' it first means a handler removed on another thread after the check cannot produce a
            ' null invocation.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<summary>
    '''IOWriterServiceClient ostvarenje klase klijent.
    '''Ovo ime klase možete promijeniti ažuriranjem ugovorne konfiguracijske datoteke (app.config).
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class IOWriterServiceClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.SmartNETGAT.IIOWriterService)
        Implements SmartPOS.SmartNETGAT.IIOWriterService
        
        ''' <summary>
        ''' Each constructor hands its arguments to ClientBase, which builds the channel from the
        ''' named configuration endpoint or from the given binding and address; this parameterless
        ''' form relies on configuration holding a single endpoint for the contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address given here replaces the one in the named configuration endpoint, whose
        ''' binding is still used.
        ''' </summary>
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
        ''' Blocks until the service replies or the binding's own timeout expires; the timeout
        ''' argument is sent to the service as data and does not bound this wait.
        ''' </summary>
        Public Function WaitForMedium(ByVal timeout As UInteger) As SmartPOS.SmartNETGAT.WaitForMediumDTO Implements SmartPOS.SmartNETGAT.IIOWriterService.WaitForMedium
            Return MyBase.Channel.WaitForMedium(timeout)
        End Function
        
        ''' <summary>
        ''' Faults and communication errors surface as exceptions from the channel rather than as a
        ''' DTO; on a normal reply, WriteSuccess, ResponseCode and ResponseMessage hold what the
        ''' service returned.
        ''' </summary>
        Public Function WriteToMedium(ByVal timeout As UInteger, ByVal lockerNumber As UShort, ByVal lockerInUse As Boolean, ByVal lockerExpiryDate As Date) As SmartPOS.SmartNETGAT.WriteToMediumDTO Implements SmartPOS.SmartNETGAT.IIOWriterService.WriteToMedium
            Return MyBase.Channel.WriteToMedium(timeout, lockerNumber, lockerInUse, lockerExpiryDate)
        End Function
    End Class
End Namespace
