' Declares the data-contract reply classes of ISNACFacadeService, which DataContractSerializer
' fills from the service's XML. Each class's contract Name and Namespace must match what the
' service sends, or the reply is not read into that type. Classes without members of their own
' still expose the base class's ResponseCode and ResponseMessage. Each member pairs a private
' backing field with a DataMember property. Its setter calls RaisePropertyChanged only when the
' value changes. The classes are Partial, so other files can add members to the same types.
Option Strict On
Option Explicit On


' The reply types of ISNACFacadeService that SNACFacadeDTO lists as known types, in the style of
' the generated ones beside them. Each carries ResponseCode/ResponseMessage from SNACFacadeDTO and
' the members the callers read (Items, SaleIdList, IsDeleted, ...).
Namespace SmartNET_web_service
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ProductGetAllDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ProductGetAllDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' The backing field is what formatter serialization under SerializableAttribute stores,
        ''' and OptionalField lets such a stream lack it without failing. The data contract itself
        ''' goes through the DataMember property below, not this field.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductRowsField() As Product
        
        ''' <summary>
        ''' DataMember with no Name uses the property name as the element name. With no IsRequired,
        ''' a reply that omits the element leaves ProductRows as Nothing, so callers must test for
        ''' Nothing before reading rows.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductRows() As Product()
            Get
                ' The getter hands out the stored array itself. A caller that changes an element
                ' therefore changes this object, and no notification is raised.
                Return Me.ProductRowsField
            End Get
            Set
                ' The change test compares references. Assigning the same array does nothing, and
                ' Nothing over Nothing is no change either. A new array with the same contents
                ' counts as a change and raises the notification.
                If (Object.ReferenceEquals(Me.ProductRowsField, value) <> true) Then
                    Me.ProductRowsField = value
                    ' The string must stay equal to the property name, since it is the name
                    ' reported for the change.
                    Me.RaisePropertyChanged("ProductRows")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ACLSetUserPasswordDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ACLSetUserPasswordDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MediumAuthorizeDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MediumAuthorizeDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MediumClearDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MediumClearDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MediumInfoDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MediumInfoDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' Holds the Items array of a MediumInfoDTO reply with the same field-and-property pattern
        ''' as ProductRows. It reads Nothing when the reply has no Items element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ItemsField() As MediumInfoItem
        
        ''' <summary>
        ''' The property, not the field, is the contract member. Renaming the field leaves the XML
        ''' unchanged, but renaming the property changes the element name unless a DataMember Name
        ''' keeps the old one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Items() As MediumInfoItem()
            Get
                Return Me.ItemsField
            End Get
            Set
                ' As with ProductRows, only a different array reference raises the Items
                ' notification.
                If (Object.ReferenceEquals(Me.ItemsField, value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleCreateDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleCreateDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' SaleIdList carries Integer IDs. Being an array, it follows the reference rule rather
        ''' than a comparison of its numbers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaleIdListField() As Integer
        
        ''' <summary>
        ''' An absent SaleIdList element leaves the array Nothing, which callers must tell apart
        ''' from an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaleIdList() As Integer()
            Get
                Return Me.SaleIdListField
            End Get
            Set
                ' An array holding the same IDs as the current one still raises SaleIdList,
                ' because only references are compared.
                If (Object.ReferenceEquals(Me.SaleIdListField, value) <> true) Then
                    Me.SaleIdListField = value
                    Me.RaisePropertyChanged("SaleIdList")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleRenewDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleRenewDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleSettleDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleSettleDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleDeleteDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleDeleteDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' IsDeleted is a value type and defaults to False. A reply that omits it reads the same as
        ''' one that sends False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsDeletedField As Boolean
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsDeleted() As Boolean
            Get
                Return Me.IsDeletedField
            End Get
            Set
                ' A Boolean is compared by value. Setting True twice raises IsDeleted once, and
                ' setting False on a new object raises nothing.
                If (Me.IsDeletedField.Equals(value) <> true) Then
                    Me.IsDeletedField = value
                    Me.RaisePropertyChanged("IsDeleted")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleSummaryDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleSummaryDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        ''' <summary>
        ''' SaleSummaryDTO and SaleRulesSummaryDTO each keep their own private ItemsField of their
        ''' own element type. The shared field name does not mean shared storage.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ItemsField() As SaleSummaryItem
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Items() As SaleSummaryItem()
            Get
                Return Me.ItemsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ItemsField, value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SaleRulesSummaryDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SaleRulesSummaryDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ItemsField() As SaleRulesSummaryItem
        
        ''' <summary>
        ''' Element type SaleRulesSummaryItem; otherwise the member behaves like the Items members
        ''' of the two classes above.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Items() As SaleRulesSummaryItem()
            Get
                Return Me.ItemsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ItemsField, value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MembershipRefreshMemberPlansDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MembershipRefreshMemberPlansDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MembershipRefreshOrganizationPlansDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MembershipRefreshOrganizationPlansDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MembershipRenewMemberPlanDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MembershipRenewMemberPlanDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MembershipRenewOrganizationGroupPlanDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"),  _
     System.SerializableAttribute()>  _
    Partial Public Class MembershipRenewOrganizationGroupPlanDTO
        Inherits SmartPOS.SmartNET_web_service.SNACFacadeDTO
    End Class
End Namespace
