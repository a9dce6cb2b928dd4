' Defines three data-contract records for medium and sale details, a synchronous proxy that
' forwards each service operation over a channel, and one more record in a second namespace that
' carries a medium-wait response with locker fields. The records follow one pattern. Each member
' has a private backing field, and its setter stores a new value and raises PropertyChanged only
' when the value differs. An ExtensionData slot holds elements the contract does not name, so they
' survive a read followed by a write. The proxy picks its endpoint in a constructor, and each
' operation then calls the base class Channel, blocks until the reply arrives and returns that
' reply object as it came.
Imports System.Runtime.Serialization
Imports System.ServiceModel


Namespace SmartNET_web_service
    
    ''' <summary>
    ''' The Name and the Namespace, once the two string pieces are joined, must match exactly what
    ''' the other side writes, or the data-contract serializer will not recognise the element. The
    ''' Serializable mark also lets the type go through field-based formatters, where the
    ''' OptionalField marks on the fields let a stream that lacks one of them still load.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="MediumInfoItem", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFa"& _ 
        "cade.Lib.Entities"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable()>  _
    Public Class MediumInfoItem
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Marked NonSerialized, so field-based formatters skip it, and unknown elements are kept
        ''' only across data-contract reads and writes.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Every backing field keeps its type default until a value arrives: False for the flags, 0
        ''' for the integers, Nothing for the strings and nullable dates. A reply that omits an
        ''' element therefore reads as 0 or False, the same as a real zero.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsOverdraftField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsPostpaidField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OverdraftMinutesField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostpaidMinutesField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductNameField As String
        
        ''' <summary>
        ''' Not nullable, so an absent sale date reads as #1/1/0001#, whereas the two validity days
        ''' below can be Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaleDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaleIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaleStatusField As String
        
        ''' <summary>
        ''' Nullable, so "no start day" is Nothing and stays distinct from any real date.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidFromDayField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidToDayField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZoneIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZoneNameField As String
        
        ''' <summary>
        ''' The serializer fills this on read and writes it back on the next write. The setter
        ''' neither compares nor raises PropertyChanged, so assigning Nothing silently drops the
        ''' kept elements from the next write.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Name argument, the element name is the property name, so renaming the property
        ''' changes the wire name. With no Order argument, data-contract serialization writes the
        ''' members alphabetically.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsOverdraft() As Boolean
            Get
                Return Me.IsOverdraftField
            End Get
            Set
                ' When the new value equals the stored one, both the store and the event are
                ' skipped, so setting True twice in a row raises the event only once.
                If (Me.IsOverdraftField.Equals(value) <> true) Then
                    Me.IsOverdraftField = value
                    Me.RaisePropertyChanged("IsOverdraft")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsPostpaid() As Boolean
            Get
                Return Me.IsPostpaidField
            End Get
            Set
                If (Me.IsPostpaidField.Equals(value) <> true) Then
                    Me.IsPostpaidField = value
                    Me.RaisePropertyChanged("IsPostpaid")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OverdraftMinutes() As Integer
            Get
                Return Me.OverdraftMinutesField
            End Get
            Set
                ' Integer Equals compares by value, so assigning 30 over 30 changes nothing and
                ' raises nothing.
                If (Me.OverdraftMinutesField.Equals(value) <> true) Then
                    Me.OverdraftMinutesField = value
                    Me.RaisePropertyChanged("OverdraftMinutes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PostpaidMinutes() As Integer
            Get
                Return Me.PostpaidMinutesField
            End Get
            Set
                If (Me.PostpaidMinutesField.Equals(value) <> true) Then
                    Me.PostpaidMinutesField = value
                    Me.RaisePropertyChanged("PostpaidMinutes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductId() As Integer
            Get
                Return Me.ProductIdField
            End Get
            Set
                If (Me.ProductIdField.Equals(value) <> true) Then
                    Me.ProductIdField = value
                    Me.RaisePropertyChanged("ProductId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductName() As String
            Get
                Return Me.ProductNameField
            End Get
            Set
                ' Strings are compared by reference, not by text. Assigning another String
                ' instance that holds the same characters still stores it and raises the event.
                ' Assigning Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.ProductNameField, value) <> true) Then
                    Me.ProductNameField = value
                    Me.RaisePropertyChanged("ProductName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaleDate() As Date
            Get
                Return Me.SaleDateField
            End Get
            Set
                ' Date.Equals compares only the tick count. Two dates with the same ticks but a
                ' different Kind count as equal, so the old value and its Kind are kept and no
                ' event fires.
                If (Me.SaleDateField.Equals(value) <> true) Then
                    Me.SaleDateField = value
                    Me.RaisePropertyChanged("SaleDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaleId() As Integer
            Get
                Return Me.SaleIdField
            End Get
            Set
                If (Me.SaleIdField.Equals(value) <> true) Then
                    Me.SaleIdField = value
                    Me.RaisePropertyChanged("SaleId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaleStatus() As String
            Get
                Return Me.SaleStatusField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SaleStatusField, value) <> true) Then
                    Me.SaleStatusField = value
                    Me.RaisePropertyChanged("SaleStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidFromDay() As System.Nullable(Of Date)
            Get
                Return Me.ValidFromDayField
            End Get
            Set
                ' Nullable Equals treats Nothing against Nothing as equal, so no event fires.
                ' Nothing against a date counts as a change, and two dates with values compare by
                ' their ticks.
                If (Me.ValidFromDayField.Equals(value) <> true) Then
                    Me.ValidFromDayField = value
                    Me.RaisePropertyChanged("ValidFromDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidToDay() As System.Nullable(Of Date)
            Get
                Return Me.ValidToDayField
            End Get
            Set
                If (Me.ValidToDayField.Equals(value) <> true) Then
                    Me.ValidToDayField = value
                    Me.RaisePropertyChanged("ValidToDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZoneId() As Integer
            Get
                Return Me.ZoneIdField
            End Get
            Set
                If (Me.ZoneIdField.Equals(value) <> true) Then
                    Me.ZoneIdField = value
                    Me.RaisePropertyChanged("ZoneId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZoneName() As String
            Get
                Return Me.ZoneNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZoneNameField, value) <> true) Then
                    Me.ZoneNameField = value
                    Me.RaisePropertyChanged("ZoneName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Setters raise this only after the field is updated, so a handler that reads the property
        ''' sees the new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so the setters work with no
        ''' subscribers. The name passed in is a literal string, so renaming a property without
        ''' changing its string leaves listeners watching the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the same contract namespace as MediumInfoItem. DurationTotal and PeriodDescription are
    ''' plain strings, so any formatting in them comes from the sender, not from this type.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="SaleSummaryItem", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFa"& _ 
        "cade.Lib.Entities"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable()>  _
    Public Class SaleSummaryItem
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' All four fields start at their defaults, which means Nothing for the three strings and 0
        ''' for VisitsCount when the element is absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DurationTotalField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PeriodDescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VisitsCountField As Integer
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DurationTotal() As String
            Get
                Return Me.DurationTotalField
            End Get
            Set
                ' This is a reference comparison like the other string setters, so a new instance
                ' with equal text still raises the event.
                If (Object.ReferenceEquals(Me.DurationTotalField, value) <> true) Then
                    Me.DurationTotalField = value
                    Me.RaisePropertyChanged("DurationTotal")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PeriodDescription() As String
            Get
                Return Me.PeriodDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PeriodDescriptionField, value) <> true) Then
                    Me.PeriodDescriptionField = value
                    Me.RaisePropertyChanged("PeriodDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductName() As String
            Get
                Return Me.ProductNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProductNameField, value) <> true) Then
                    Me.ProductNameField = value
                    Me.RaisePropertyChanged("ProductName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VisitsCount() As Integer
            Get
                Return Me.VisitsCountField
            End Get
            Set
                ' Value comparison: setting 5 over 5 is a no-op, while setting 5 over the default
                ' 0 raises the event.
                If (Me.VisitsCountField.Equals(value) <> true) Then
                    Me.VisitsCountField = value
                    Me.RaisePropertyChanged("VisitsCount")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds two strings. Both setters use reference comparison, and both fields are Nothing when
    ''' the reply omits them.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="SaleRulesSummaryItem", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFa"& _ 
        "cade.Lib.Entities"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable()>  _
    Public Class SaleRulesSummaryItem
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RuleDefField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RuleErrorMessageFormattedField As String
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RuleDef() As String
            Get
                Return Me.RuleDefField
            End Get
            Set
                ' Stores and notifies only when a different string instance, or Nothing in place
                ' of a string, arrives.
                If (Object.ReferenceEquals(Me.RuleDefField, value) <> true) Then
                    Me.RuleDefField = value
                    Me.RaisePropertyChanged("RuleDef")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RuleErrorMessageFormatted() As String
            Get
                Return Me.RuleErrorMessageFormattedField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RuleErrorMessageFormattedField, value) <> true) Then
                    Me.RuleErrorMessageFormattedField = value
                    Me.RaisePropertyChanged("RuleErrorMessageFormatted")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase owns the channel and its open and close life cycle, and every operation method
    ''' below is a one-line pass-through to it. If a call faults, the client moves to the Faulted
    ''' state and later calls on the same instance fail, so a new instance is needed. Close or Abort
    ''' ends the client.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SNACFacadeServiceClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.SmartNET_web_service.ISNACFacadeService)
        Implements SmartPOS.SmartNET_web_service.ISNACFacadeService
        
        ''' <summary>
        ''' Reads the endpoint for the contract from the application configuration. It fails when
        ''' the configuration has no endpoint for the contract, or has several and none is chosen.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the configuration endpoint element with this name, taking the binding and address
        ''' from that entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named entry, but replaces its address with the
        ''' string given here.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the EndpointAddress can also carry an identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from code alone, without reading any endpoint entry from the
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The first access to Channel opens the client if it is not yet open. Exceptions raised by
        ''' the call, such as communication errors, timeouts and faults, reach the caller unchanged,
        ''' because no method here catches anything.
        ''' </summary>
        Public Function ServiceInfo() As String Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ServiceInfo
            Return MyBase.Channel.ServiceInfo
        End Function
        
        ''' <summary>
        ''' Nothing is cached, so each call is a separate round trip, and the reply object is
        ''' returned exactly as the channel produced it.
        ''' </summary>
        Public Function ProductGetAll() As SmartPOS.SmartNET_web_service.ProductGetAllDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ProductGetAll
            Return MyBase.Channel.ProductGetAll
        End Function
        
        Public Function ProductGetById(ByVal ProductId As Integer) As SmartPOS.SmartNET_web_service.ProductGetByIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ProductGetById
            ' The id is forwarded as given, with no range check on this side.
            Return MyBase.Channel.ProductGetById(ProductId)
        End Function
        
        Public Function TicketingPOSGetAll() As SmartPOS.SmartNET_web_service.TicketingPOSGetAllDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSGetAll
            Return MyBase.Channel.TicketingPOSGetAll
        End Function
        
        Public Function TicketingPOSGetById(ByVal TicketingPOSId As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSGetByIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSGetById
            ' Like the other lookups, it passes the key straight to the channel and returns the
            ' reply.
            Return MyBase.Channel.TicketingPOSGetById(TicketingPOSId)
        End Function
        
        Public Function TicketingPOSProductGetByTicketingPOSId(ByVal TicketingPOSId As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductGetByTicketingPOSIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGetByTicketingPOSId
            ' Looks up by the owning point-of-sale id, not by the product-link id used in
            ' TicketingPOSProductGetById below. Both are Integer, so passing the wrong one
            ' compiles.
            Return MyBase.Channel.TicketingPOSProductGetByTicketingPOSId(TicketingPOSId)
        End Function
        
        Public Function TicketingPOSProductGetById(ByVal TicketingPOSProductId As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductGetByIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGetById
            Return MyBase.Channel.TicketingPOSProductGetById(TicketingPOSProductId)
        End Function
        
        ''' <summary>
        ''' The group id is a Short here (-32768 to 32767), while TicketingPOSProductGroupGetById
        ''' takes an Integer. An id held as an Integer must therefore fit a Short: CShort(40000)
        ''' throws OverflowException before any call is made.
        ''' </summary>
        Public Function TicketingPOSProductAddNew(ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupId As Short, ByVal ProductId As Integer, ByVal OrderIndex As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductAddNewDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductAddNew
            Return MyBase.Channel.TicketingPOSProductAddNew(TicketingPOSId, TicketingPOSProductGroupId, ProductId, OrderIndex)
        End Function
        
        Public Function TicketingPOSProductUpdate(ByVal TicketingPOSProductId As Integer, ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupId As Short, ByVal ProductId As Integer, ByVal OrderIndex As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductUpdateDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductUpdate
            ' Takes the link id first, then the same four values as TicketingPOSProductAddNew in
            ' the same order. Several of them are Integer, so swapping two arguments compiles
            ' silently.
            Return MyBase.Channel.TicketingPOSProductUpdate(TicketingPOSProductId, TicketingPOSId, TicketingPOSProductGroupId, ProductId, OrderIndex)
        End Function
        
        Public Function TicketingPOSProductGroupGetByTicketingPOSId(ByVal TicketingPOSId As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductGroupGetByTicketingPOSIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGroupGetByTicketingPOSId
            Return MyBase.Channel.TicketingPOSProductGroupGetByTicketingPOSId(TicketingPOSId)
        End Function
        
        Public Function TicketingPOSProductGroupGetById(ByVal TicketingPOSProductGroupId As Integer) As SmartPOS.SmartNET_web_service.TicketingPOSProductGroupGetByIdDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGroupGetById
            ' Takes the group id as Integer, a wider type than the Short used by the add and
            ' update methods.
            Return MyBase.Channel.TicketingPOSProductGroupGetById(TicketingPOSProductGroupId)
        End Function
        
        Public Function TicketingPOSProductGroupAddNew(ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupName As String) As SmartPOS.SmartNET_web_service.TicketingPOSProductGroupAddNewDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGroupAddNew
            ' The name string is forwarded as is, including Nothing or an empty string; any
            ' validation happens on the other side.
            Return MyBase.Channel.TicketingPOSProductGroupAddNew(TicketingPOSId, TicketingPOSProductGroupName)
        End Function
        
        Public Function TicketingPOSProductGroupUpdate(ByVal TicketingPOSProductGroupId As Integer, ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupName As String) As SmartPOS.SmartNET_web_service.TicketingPOSProductGroupUpdateDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.TicketingPOSProductGroupUpdate
            Return MyBase.Channel.TicketingPOSProductGroupUpdate(TicketingPOSProductGroupId, TicketingPOSId, TicketingPOSProductGroupName)
        End Function
        
        Public Function ACLAuthenticateUser(ByVal UserName As String, ByVal Password As String) As SmartPOS.SmartNET_web_service.ACLAuthenticateUserDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ACLAuthenticateUser
            ' Both strings go out as ordinary operation parameters. This method neither checks nor
            ' stores anything, and the outcome is only what the returned object carries.
            Return MyBase.Channel.ACLAuthenticateUser(UserName, Password)
        End Function
        
        Public Function ACLCheckUserAuthorization(ByVal UserId As Integer, ByVal EntityName As String) As SmartPOS.SmartNET_web_service.ACLCheckUserAuthorizationDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ACLCheckUserAuthorization
            ' There is no local cache, so each permission check is its own call.
            Return MyBase.Channel.ACLCheckUserAuthorization(UserId, EntityName)
        End Function
        
        Public Function ACLSetUserPassword(ByVal UserId As Integer, ByVal Password As String) As SmartPOS.SmartNET_web_service.ACLSetUserPasswordDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.ACLSetUserPassword
            ' Forwards the id and the new password unchanged and returns whatever result object
            ' comes back.
            Return MyBase.Channel.ACLSetUserPassword(UserId, Password)
        End Function
        
        Public Function MediumAuthorize(ByVal MediumNumber As String, ByVal TerminalAddress As String) As SmartPOS.SmartNET_web_service.MediumAuthorizeDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MediumAuthorize
            ' Sends the medium number and terminal address as given, with no trimming or format
            ' check on this side.
            Return MyBase.Channel.MediumAuthorize(MediumNumber, TerminalAddress)
        End Function
        
        Public Function MediumClear(ByVal MediumNumber As String) As SmartPOS.SmartNET_web_service.MediumClearDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MediumClear
            ' A single string key. As with the other medium methods, Nothing is forwarded rather
            ' than rejected here.
            Return MyBase.Channel.MediumClear(MediumNumber)
        End Function
        
        Public Function MediumInfo(ByVal MediumNumber As String) As SmartPOS.SmartNET_web_service.MediumInfoDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MediumInfo
            ' Returns the reply object as is; this method does nothing further with its contents.
            Return MyBase.Channel.MediumInfo(MediumNumber)
        End Function
        
        Public Function SaleCreateSingle(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal MediumNumber As String, ByVal RenewExistingSales As Boolean, ByVal TicketingPOSProductId As Integer) As SmartPOS.SmartNET_web_service.SaleCreateDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleCreateSingle
            ' Sends one product-link id, while SaleCreate below sends an array. Both return
            ' SaleCreateDTO. RenewExistingSales is forwarded as a flag, and its effect is decided
            ' by the other side.
            Return MyBase.Channel.SaleCreateSingle(TicketingPOSId, UserId, MediumNumber, RenewExistingSales, TicketingPOSProductId)
        End Function
        
        Public Function SaleCreate(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal MediumNumber As String, ByVal RenewExistingSales As Boolean, ByVal TicketingPOSProductIdList() As Integer) As SmartPOS.SmartNET_web_service.SaleCreateDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleCreate
            ' The array is serialized at call time, so changes made to it after the call returns
            ' do not affect the request. An empty array or Nothing is forwarded unchanged; {3, 7},
            ' for example, sends two ids.
            Return MyBase.Channel.SaleCreate(TicketingPOSId, UserId, MediumNumber, RenewExistingSales, TicketingPOSProductIdList)
        End Function
        
        Public Function SaleRenew(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal SaleId As Integer) As SmartPOS.SmartNET_web_service.SaleRenewDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleRenew
            ' Needs only the sale id to identify the sale, plus the point of sale and the user
            ' making the renewal.
            Return MyBase.Channel.SaleRenew(TicketingPOSId, UserId, SaleId)
        End Function
        
        Public Function SaleSettle(ByVal MediumNumber As String, ByVal SaleId As Integer) As SmartPOS.SmartNET_web_service.SaleSettleDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleSettle
            ' Takes both the medium number and the sale id, and both are sent even though the sale
            ' id alone is a key elsewhere.
            Return MyBase.Channel.SaleSettle(MediumNumber, SaleId)
        End Function
        
        Public Function SaleDelete(ByVal SaleId As Integer) As SmartPOS.SmartNET_web_service.SaleDeleteDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleDelete
            ' Keyed only by the sale id, with no medium number.
            Return MyBase.Channel.SaleDelete(SaleId)
        End Function
        
        Public Function SaleSummary(ByVal MediumNumber As String) As SmartPOS.SmartNET_web_service.SaleSummaryDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleSummary
            ' Keyed by medium number, whereas SaleRulesSummary below is keyed by sale id.
            Return MyBase.Channel.SaleSummary(MediumNumber)
        End Function
        
        Public Function SaleRulesSummary(ByVal SaleId As Integer) As SmartPOS.SmartNET_web_service.SaleRulesSummaryDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.SaleRulesSummary
            ' Forwards the sale id and returns the reply unchanged.
            Return MyBase.Channel.SaleRulesSummary(SaleId)
        End Function
        
        Public Function MembershipRefreshMemberPlans(ByVal MemberId As Integer) As SmartPOS.SmartNET_web_service.MembershipRefreshMemberPlansDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MembershipRefreshMemberPlans
            ' One round trip per member. Refreshing many members means many calls, since nothing
            ' is batched here.
            Return MyBase.Channel.MembershipRefreshMemberPlans(MemberId)
        End Function
        
        Public Function MembershipRefreshOrganizationPlans(ByVal OrganizationId As Integer) As SmartPOS.SmartNET_web_service.MembershipRefreshOrganizationPlansDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MembershipRefreshOrganizationPlans
            ' Same shape as the member refresh, keyed by organisation id instead.
            Return MyBase.Channel.MembershipRefreshOrganizationPlans(OrganizationId)
        End Function
        
        Public Function MembershipRenewMemberPlan(ByVal MemberId As Integer, ByVal PlanId As Integer) As SmartPOS.SmartNET_web_service.MembershipRenewMemberPlanDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MembershipRenewMemberPlan
            ' Both arguments are Integer, so swapping MemberId and PlanId compiles and sends the
            ' wrong pair.
            Return MyBase.Channel.MembershipRenewMemberPlan(MemberId, PlanId)
        End Function
        
        Public Function MembershipRenewOrganizationGroupPlan(ByVal OrganizationGroupId As Integer, ByVal PlanId As Integer) As SmartPOS.SmartNET_web_service.MembershipRenewOrganizationGroupPlanDTO Implements SmartPOS.SmartNET_web_service.ISNACFacadeService.MembershipRenewOrganizationGroupPlan
            ' Takes the organisation group id, not the organisation id used by
            ' MembershipRefreshOrganizationPlans; both are Integer.
            Return MyBase.Channel.MembershipRenewOrganizationGroupPlan(OrganizationGroupId, PlanId)
        End Function
    End Class
End Namespace

Namespace SmartNETGAT
    
    ''' <summary>
    ''' Uses a contract namespace different from the records above, so it cannot stand in for them
    ''' on the wire. The locker fields are nullable, so an absent value differs from a real one.
    ''' ResponseCode is not nullable and reads 0 when the element is missing.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="WaitForMediumDTO", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.IO.Wr"& _ 
        "iterService.Lib.DTO.IOWriterService"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable()>  _
    Public Class WaitForMediumDTO
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LockerExpiryDateField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Has three states: Nothing, True and False. In a Visual Basic If statement, Nothing
        ''' behaves as False, so "not reported" and "not in use" take the same branch unless
        ''' HasValue is checked first.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LockerInUseField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' Holds 0 to 4294967295 when present. Converting it with CInt throws OverflowException
        ''' above 2147483647.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LockerNumberField As System.Nullable(Of UInteger)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MediumNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseCodeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResponseMessageField As String
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LockerExpiryDate() As System.Nullable(Of Date)
            Get
                Return Me.LockerExpiryDateField
            End Get
            Set
                If (Me.LockerExpiryDateField.Equals(value) <> true) Then
                    Me.LockerExpiryDateField = value
                    Me.RaisePropertyChanged("LockerExpiryDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LockerInUse() As System.Nullable(Of Boolean)
            Get
                Return Me.LockerInUseField
            End Get
            Set
                ' Nullable Equals: Nothing over Nothing raises nothing, while False over Nothing
                ' counts as a change.
                If (Me.LockerInUseField.Equals(value) <> true) Then
                    Me.LockerInUseField = value
                    Me.RaisePropertyChanged("LockerInUse")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LockerNumber() As System.Nullable(Of UInteger)
            Get
                Return Me.LockerNumberField
            End Get
            Set
                ' Compared by value when both sides have one, so 12 over 12 is a no-op.
                If (Me.LockerNumberField.Equals(value) <> true) Then
                    Me.LockerNumberField = value
                    Me.RaisePropertyChanged("LockerNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MediumNumber() As String
            Get
                Return Me.MediumNumberField
            End Get
            Set
                ' A reference comparison, so an equal-text string from a new reply still replaces
                ' the field and raises the event.
                If (Object.ReferenceEquals(Me.MediumNumberField, value) <> true) Then
                    Me.MediumNumberField = value
                    Me.RaisePropertyChanged("MediumNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ResponseCode() As Integer
            Get
                Return Me.ResponseCodeField
            End Get
            Set
                ' Value comparison on a non-nullable Integer, so an absent code (0) and a real 0
                ' look the same here.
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
                If (Object.ReferenceEquals(Me.ResponseMessageField, value) <> true) Then
                    Me.ResponseMessageField = value
                    Me.RaisePropertyChanged("ResponseMessage")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A no-op with no subscribers. The string passed must equal the property name for bound
        ''' listeners to refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
