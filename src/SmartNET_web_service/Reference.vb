' Declares the serializable data contracts carried in replies from a remote service. A common base
' holds a numeric response code and a message, and each derived type adds one payload: a single
' record, an array of rows or a new identifier. The DataContractSerializer reads and writes the
' properties marked as data members. The known-type list on the base lets it materialize any
' listed derived type wherever the base type is declared. Each setter stores a value only when it
' differs from the current one, then raises PropertyChanged through the shared protected helper;
' unrecognized elements from the wire are kept in ExtensionData so they survive a read-then-write
' round trip.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SmartNET_web_service
    
    ''' <summary>
    ''' Base of every contract in this file. The KnownType entries are required because a reply
    ''' declared as this type may actually hold one of the listed subclasses, and the data contract
    ''' serializer rejects a derived type it has not been told about. Adding a subclass that can
    ''' appear in such a position means adding it to this list too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SNACFacadeDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ProductGetByIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSGetAllDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSGetByIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGetByTicketingPOSIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGetByIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductAddNewDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductUpdateDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGroupGetByTicketingPOSIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGroupGetByIdDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ProductGetAllDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MembershipRenewMemberPlanDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MembershipRenewOrganizationGroupPlanDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MembershipRefreshOrganizationPlansDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MembershipRefreshMemberPlansDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleRulesSummaryDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleSummaryDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleDeleteDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleRenewDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleCreateDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MediumInfoDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MediumClearDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MediumAuthorizeDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ACLSetUserPasswordDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ACLCheckUserAuthorizationDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ACLAuthenticateUserDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGroupUpdateDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TicketingPOSProductGroupAddNewDTO)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(SaleSettleDTO))>  _
    Public Class SNACFacadeDTO
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements the contract does not define. NonSerialized makes binary
        ''' serialization through the Serializable attribute skip it, while the data contract
        ''' serializer fills and reads it through the ExtensionData property instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream lacking this field succeed,
        ''' leaving the Integer at its default of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseCodeField As Integer
        
        ''' <summary>
        ''' Stays Nothing when a reply omits the message, so readers must allow for a null string.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseMessageField As String
        
        ''' <summary>
        ''' Browsable false keeps this out of property grids. The serializer sets it while reading
        ''' and reads it back while writing, so replacing or clearing it drops any unknown data on
        ''' the next send.
        ''' </summary>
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
        ''' Compared with Integer Equals: assigning 5 when the field already holds 5 raises no
        ''' event, while going from 0 to 5 raises exactly one PropertyChanged for "ResponseCode".
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ResponseCode() As Integer
            Get
                Return Me.ResponseCodeField
            End Get
            Set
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
                ' Reference comparison, not string equality. Assigning a different String instance
                ' with the same text still stores it and raises PropertyChanged, while reassigning
                ' the identical instance does nothing.
                If (Object.ReferenceEquals(Me.ResponseMessageField, value) <> true) Then
                    Me.ResponseMessageField = value
                    Me.RaisePropertyChanged("ResponseMessage")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners such as data bindings attach here. The event carries only the property name,
        ''' so a handler must read the new value from the sender.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so every derived contract's setters can reuse it. The name passed must match
        ''' the property name exactly, or listeners watching that property will not see the change.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so a setter on an object
            ' without subscribers simply stores the value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply carrying a single Product record alongside the inherited response code and message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ProductGetByIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class ProductGetByIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' Left Nothing when the reply carries no Product element, so check it before
        ''' dereferencing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductField As Product
        
        ''' <summary>
        ''' The property and its type share the name Product. VB resolves the As clause to the type,
        ''' so the clash compiles and serializes under the element name Product.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Product() As Product
            Get
                Return Me.ProductField
            End Get
            Set
                ' Because the check is by reference, assigning a different Product object with
                ' identical contents still counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.ProductField, value) <> true) Then
                    Me.ProductField = value
                    Me.RaisePropertyChanged("Product")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply carrying TicketingPOS records as an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSGetAllDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSGetAllDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' Nothing when the element is absent, so a missing list and an empty array are distinct
        ''' states for callers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSRowsField() As TicketingPOS
        
        ''' <summary>
        ''' The getter hands out the very array the field holds. Edits made through it alter this
        ''' object's data directly.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSRows() As TicketingPOS()
            Get
                Return Me.TicketingPOSRowsField
            End Get
            Set
                ' Only swapping in a different array instance raises PropertyChanged. Writing into
                ' an element of the current array, such as TicketingPOSRows(0) = x, changes the
                ' data with no notification.
                If (Object.ReferenceEquals(Me.TicketingPOSRowsField, value) <> true) Then
                    Me.TicketingPOSRowsField = value
                    Me.RaisePropertyChanged("TicketingPOSRows")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one TicketingPOS record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSGetByIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSGetByIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSField As TicketingPOS
        
        ''' <summary>
        ''' Setting this to Nothing when it holds an object counts as a change and raises the event.
        ''' Nothing to Nothing does not, since ReferenceEquals(Nothing, Nothing) is True.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOS() As TicketingPOS
            Get
                Return Me.TicketingPOSField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TicketingPOSField, value) <> true) Then
                    Me.TicketingPOSField = value
                    Me.RaisePropertyChanged("TicketingPOS")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply with the TicketingPOSProduct rows delivered as an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGetByTicketingPOSIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductGetByTicketingPOSIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductRowsField() As TicketingPOSProduct
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductRows() As TicketingPOSProduct()
            Get
                Return Me.TicketingPOSProductRowsField
            End Get
            Set
                ' Same reference rule as the other row arrays. ReDim Preserve yields a new array
                ' and so raises the event, while in-place element edits do not.
                If (Object.ReferenceEquals(Me.TicketingPOSProductRowsField, value) <> true) Then
                    Me.TicketingPOSProductRowsField = value
                    Me.RaisePropertyChanged("TicketingPOSProductRows")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one TicketingPOSProduct record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGetByIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductGetByIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductField As TicketingPOSProduct
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProduct() As TicketingPOSProduct
            Get
                Return Me.TicketingPOSProductField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TicketingPOSProductField, value) <> true) Then
                    Me.TicketingPOSProductField = value
                    Me.RaisePropertyChanged("TicketingPOSProduct")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to an add operation; it returns only an integer identifier instead of the record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductAddNewDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductAddNewDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' Defaults to 0 when the reply omits it, which looks the same here as a real identifier of
        ''' 0. Read the inherited response fields alongside it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductIdField As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductId() As Integer
            Get
                Return Me.TicketingPOSProductIdField
            End Get
            Set
                ' Integer equality as with ResponseCode: setting 12 twice in a row fires one
                ' event, not two.
                If (Me.TicketingPOSProductIdField.Equals(value) <> true) Then
                    Me.TicketingPOSProductIdField = value
                    Me.RaisePropertyChanged("TicketingPOSProductId")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declares no members of its own, so on the wire it carries only the inherited response code
    ''' and message. It still needs its own DataContract name, and its base's KnownType entry, for
    ''' the serializer to match it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductUpdateDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductUpdateDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    ''' <summary>
    ''' Reply listing TicketingPOSProductGroup rows as an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGroupGetByTicketingPOSIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductGroupGetByTicketingPOSIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupRowsField() As TicketingPOSProductGroup
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupRows() As TicketingPOSProductGroup()
            Get
                Return Me.TicketingPOSProductGroupRowsField
            End Get
            Set
                ' Reference check: a new array holding the same groups still raises
                ' PropertyChanged.
                If (Object.ReferenceEquals(Me.TicketingPOSProductGroupRowsField, value) <> true) Then
                    Me.TicketingPOSProductGroupRowsField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroupRows")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one TicketingPOSProductGroup record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGroupGetByIdDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DT"& _ 
        "O")>  _
    Public Class TicketingPOSProductGroupGetByIdDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupField As TicketingPOSProductGroup
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroup() As TicketingPOSProductGroup
            Get
                Return Me.TicketingPOSProductGroupField
            End Get
            Set
                ' As in the other single-record replies, any different instance raises
                ' PropertyChanged under this exact name, which listeners match literally.
                If (Object.ReferenceEquals(Me.TicketingPOSProductGroupField, value) <> true) Then
                    Me.TicketingPOSProductGroupField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroup")
                End If
            End Set
        End Property
    End Class
End Namespace
