' Defines the data-contract shapes exchanged with the access-control facade service for adding and
' updating ticketing POS product groups and for user authentication and authorization checks. Each
' class derives from SNACFacadeDTO and exposes its values through DataMember properties backed by
' private fields. Every setter writes its field and calls the inherited RaisePropertyChanged with
' the property's name only when the new value differs, so listeners see one notification per real
' change. The Name and Namespace in each DataContract decide how members are matched when these
' objects are serialized and deserialized.
Option Strict On
Option Explicit On


Namespace SmartNET_web_service
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGroupAddNewDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class TicketingPOSProductGroupAddNewDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' OptionalField lets a serialized stream that lacks this field still deserialize under the
        ''' Serializable path, leaving the id at 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupIdField As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupId() As Integer
            Get
                Return Me.TicketingPOSProductGroupIdField
            End Get
            Set
                ' Comparing with Equals skips both the store and the notification when the id is
                ' unchanged, so setting 7 over 7 raises nothing.
                If (Me.TicketingPOSProductGroupIdField.Equals(value) <> true) Then
                    Me.TicketingPOSProductGroupIdField = value
                    ' The string must match the property name exactly, or listeners keyed by name
                    ' miss the change.
                    Me.RaisePropertyChanged("TicketingPOSProductGroupId")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGroupUpdateDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class TicketingPOSProductGroupUpdateDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ACLAuthenticateUserDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ACLAuthenticateUserDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' If this field is absent from an incoming stream it stays False, so IsAuthenticated
        ''' returns False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsAuthenticatedField As Boolean
        
        ''' <summary>
        ''' Being nullable, the user id can be absent altogether, and Nothing stays distinct from 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserIdField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsAuthenticated() As Boolean
            Get
                Return Me.IsAuthenticatedField
            End Get
            Set
                If (Me.IsAuthenticatedField.Equals(value) <> true) Then
                    Me.IsAuthenticatedField = value
                    Me.RaisePropertyChanged("IsAuthenticated")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserId() As System.Nullable(Of Integer)
            Get
                Return Me.UserIdField
            End Get
            Set
                ' Nullable Equals treats two empty values as equal, so assigning Nothing over
                ' Nothing raises no event, while going from Nothing to 5 does.
                If (Me.UserIdField.Equals(value) <> true) Then
                    Me.UserIdField = value
                    Me.RaisePropertyChanged("UserId")
                End If
            End Set
        End Property
    End Class
    
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ACLCheckUserAuthorizationDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ACLCheckUserAuthorizationDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' If this field is absent when deserializing it defaults to False, so IsAuthorized returns
        ''' False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsAuthorizedField As Boolean
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsAuthorized() As Boolean
            Get
                Return Me.IsAuthorizedField
            End Get
            Set
                ' This uses the same change check as the other setters, so only a flip between
                ' True and False notifies.
                If (Me.IsAuthorizedField.Equals(value) <> true) Then
                    Me.IsAuthorizedField = value
                    Me.RaisePropertyChanged("IsAuthorized")
                End If
            End Set
        End Property
    End Class
    
End Namespace
