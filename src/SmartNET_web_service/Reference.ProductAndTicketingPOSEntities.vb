' Defines four data contracts, Product, TicketingPOS, TicketingPOSProduct and
' TicketingPOSProductGroup, which carry records between a WCF client and its service through the
' DataContractSerializer. Each class keeps its values in private fields and exposes them through
' properties marked DataMember, so the serializer reads and writes through the property accessors.
' Every setter compares the incoming value with the stored one and, only on a change, stores it
' and calls that class's RaisePropertyChanged, which fires PropertyChanged for bound views or
' other listeners. Each class also keeps an ExtensionDataObject, so elements the contract does not
' know survive a read-then-write round trip. The classes share no state and none refers to
' another's type; they relate only through the matching id values they carry.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization

Namespace SmartNET_web_service

    ''' <summary>
    ''' Product holds the limits, validity window and flags of a product. The serializer matches
    ''' incoming XML by the Name given here together with the namespace, not by the VB class name.
    ''' The namespace is written as two string pieces joined with &amp;, and only the joined text
    ''' counts, so editing either piece or the Name breaks the exchange with the service.
    ''' Serializable lets the same type also pass through the field-based runtime formatters.
    ''' DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Product", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFac"& _ 
        "ade.Lib.Entities"),  _
     System.SerializableAttribute()>  _
    Public Class Product
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds any elements the serializer read but could not map to a member, so they are
        ''' written back unchanged on the next send. NonSerialized keeps it out of the field-based
        ''' Serializable path, where it has no role.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization accept a stream that lacks this field,
        ''' leaving it at Nothing. Being Nullable(Of Integer), an absent limit is Nothing and stays
        ''' distinct from 0, which a caller can set as a real value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DailyLimitField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Plain Boolean rather than nullable, so when the element is absent the field stays False,
        ''' and a reader cannot tell "not sent" from an explicit False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeactivatedField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MonthlyLimitField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Nullable(Of Boolean) holds three states, True, False and Nothing, so an unset flag stays
        ''' distinct from an explicit False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostpaidField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' String fields stay Nothing when their element is missing from the message.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductDescriptionField As String
        
        ''' <summary>
        ''' ProductId is a plain Integer, so a Product built with New, or read from XML without this
        ''' element, carries 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductPriorityField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TerminateOnReturnField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TotalDurationMinutesLimitField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TotalLimitField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' The four ValidForNumberOf fields are independent nullable counts; nothing in this class
        ''' checks that only one of them is set, or that any of them is positive.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidForNumberOfDaysField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidForNumberOfMonthsField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidForNumberOfWeeksField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidForNumberOfYearsField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' ValidFromDay and ValidToDay are separate nullable dates with no check in this class that
        ''' one precedes the other; Nothing leaves that bound unset.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidFromDayField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidOnDayOfFirstUseField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidOnDayOfPurchaseField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValidToDayField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VisitDurationMinutesLimitField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WeeklyLimitField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YearlyLimitField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Browsable(false) hides this property from property grids and similar designers. The
        ''' serializer reaches it through IExtensibleDataObject rather than a DataMember attribute,
        ''' so it is never written as an element of its own, and its setter raises no
        ''' PropertyChanged, unlike the data members.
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
        ''' No Order is set, so the serializer writes members in alphabetical order of their names,
        ''' which is also the order of the field declarations above. IsRequired is left False, so a
        ''' message without DailyLimit leaves the field at Nothing instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DailyLimit() As System.Nullable(Of Integer)
            Get
                Return Me.DailyLimitField
            End Get
            Set
                ' Nullable(Of Integer).Equals treats two Nothing values as equal and otherwise
                ' compares the wrapped numbers. So setting Nothing over Nothing, or 5 over 5,
                ' raises no event, while 5 over Nothing, Nothing over 5, or 6 over 5 stores the
                ' value and notifies.
                If (Me.DailyLimitField.Equals(value) <> true) Then
                    Me.DailyLimitField = value
                    ' The string must match the property name exactly, because listeners such as
                    ' data bindings look the property up by it; renaming the property without
                    ' changing this string leaves bound views stale.
                    Me.RaisePropertyChanged("DailyLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Deactivated() As Boolean
            Get
                Return Me.DeactivatedField
            End Get
            Set
                ' Boolean.Equals compares values, so assigning True when the field already holds
                ' True fires nothing.
                If (Me.DeactivatedField.Equals(value) <> true) Then
                    Me.DeactivatedField = value
                    Me.RaisePropertyChanged("Deactivated")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MonthlyLimit() As System.Nullable(Of Integer)
            Get
                Return Me.MonthlyLimitField
            End Get
            Set
                If (Me.MonthlyLimitField.Equals(value) <> true) Then
                    Me.MonthlyLimitField = value
                    Me.RaisePropertyChanged("MonthlyLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Postpaid() As System.Nullable(Of Boolean)
            Get
                Return Me.PostpaidField
            End Get
            Set
                If (Me.PostpaidField.Equals(value) <> true) Then
                    Me.PostpaidField = value
                    Me.RaisePropertyChanged("Postpaid")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductCode() As String
            Get
                Return Me.ProductCodeField
            End Get
            Set
                ' Strings are compared by reference, not by content. A different String instance
                ' with the same text, such as one built at run time, still counts as a change and
                ' raises the event, while the very same instance, or Nothing over Nothing, does
                ' not.
                If (Object.ReferenceEquals(Me.ProductCodeField, value) <> true) Then
                    Me.ProductCodeField = value
                    Me.RaisePropertyChanged("ProductCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductDescription() As String
            Get
                Return Me.ProductDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProductDescriptionField, value) <> true) Then
                    Me.ProductDescriptionField = value
                    Me.RaisePropertyChanged("ProductDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductId() As Integer
            Get
                Return Me.ProductIdField
            End Get
            Set
                ' Integers compare by value: setting ProductId from 0 to 0 is silent, while 0 to
                ' 42 stores 42 and then notifies with "ProductId".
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
                If (Object.ReferenceEquals(Me.ProductNameField, value) <> true) Then
                    Me.ProductNameField = value
                    Me.RaisePropertyChanged("ProductName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductPriority() As System.Nullable(Of Integer)
            Get
                Return Me.ProductPriorityField
            End Get
            Set
                ' A Nothing priority differs from 0 here: changing Nothing to 0 counts as a change
                ' and raises the event.
                If (Me.ProductPriorityField.Equals(value) <> true) Then
                    Me.ProductPriorityField = value
                    Me.RaisePropertyChanged("ProductPriority")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TerminateOnReturn() As System.Nullable(Of Boolean)
            Get
                Return Me.TerminateOnReturnField
            End Get
            Set
                If (Me.TerminateOnReturnField.Equals(value) <> true) Then
                    Me.TerminateOnReturnField = value
                    Me.RaisePropertyChanged("TerminateOnReturn")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalDurationMinutesLimit() As System.Nullable(Of Integer)
            Get
                Return Me.TotalDurationMinutesLimitField
            End Get
            Set
                If (Me.TotalDurationMinutesLimitField.Equals(value) <> true) Then
                    Me.TotalDurationMinutesLimitField = value
                    Me.RaisePropertyChanged("TotalDurationMinutesLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TotalLimit() As System.Nullable(Of Integer)
            Get
                Return Me.TotalLimitField
            End Get
            Set
                If (Me.TotalLimitField.Equals(value) <> true) Then
                    Me.TotalLimitField = value
                    Me.RaisePropertyChanged("TotalLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidForNumberOfDays() As System.Nullable(Of Integer)
            Get
                Return Me.ValidForNumberOfDaysField
            End Get
            Set
                If (Me.ValidForNumberOfDaysField.Equals(value) <> true) Then
                    Me.ValidForNumberOfDaysField = value
                    Me.RaisePropertyChanged("ValidForNumberOfDays")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidForNumberOfMonths() As System.Nullable(Of Integer)
            Get
                Return Me.ValidForNumberOfMonthsField
            End Get
            Set
                If (Me.ValidForNumberOfMonthsField.Equals(value) <> true) Then
                    Me.ValidForNumberOfMonthsField = value
                    Me.RaisePropertyChanged("ValidForNumberOfMonths")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidForNumberOfWeeks() As System.Nullable(Of Integer)
            Get
                Return Me.ValidForNumberOfWeeksField
            End Get
            Set
                If (Me.ValidForNumberOfWeeksField.Equals(value) <> true) Then
                    Me.ValidForNumberOfWeeksField = value
                    Me.RaisePropertyChanged("ValidForNumberOfWeeks")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidForNumberOfYears() As System.Nullable(Of Integer)
            Get
                Return Me.ValidForNumberOfYearsField
            End Get
            Set
                If (Me.ValidForNumberOfYearsField.Equals(value) <> true) Then
                    Me.ValidForNumberOfYearsField = value
                    Me.RaisePropertyChanged("ValidForNumberOfYears")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidFromDay() As System.Nullable(Of Date)
            Get
                Return Me.ValidFromDayField
            End Get
            Set
                ' Nullable(Of Date).Equals compares the wrapped Date by its ticks, so two values
                ' that differ only in time of day count as different, while the Kind of the date
                ' plays no part in the comparison.
                If (Me.ValidFromDayField.Equals(value) <> true) Then
                    Me.ValidFromDayField = value
                    Me.RaisePropertyChanged("ValidFromDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidOnDayOfFirstUse() As System.Nullable(Of Boolean)
            Get
                Return Me.ValidOnDayOfFirstUseField
            End Get
            Set
                ' Changing True to Nothing is a change under Nullable.Equals, so clearing the flag
                ' also notifies listeners.
                If (Me.ValidOnDayOfFirstUseField.Equals(value) <> true) Then
                    Me.ValidOnDayOfFirstUseField = value
                    Me.RaisePropertyChanged("ValidOnDayOfFirstUse")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidOnDayOfPurchase() As System.Nullable(Of Boolean)
            Get
                Return Me.ValidOnDayOfPurchaseField
            End Get
            Set
                If (Me.ValidOnDayOfPurchaseField.Equals(value) <> true) Then
                    Me.ValidOnDayOfPurchaseField = value
                    Me.RaisePropertyChanged("ValidOnDayOfPurchase")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ValidToDay() As System.Nullable(Of Date)
            Get
                Return Me.ValidToDayField
            End Get
            Set
                ' Same tick comparison as ValidFromDay: assigning the same date and time again is
                ' silent, and Nothing over Nothing is silent too.
                If (Me.ValidToDayField.Equals(value) <> true) Then
                    Me.ValidToDayField = value
                    Me.RaisePropertyChanged("ValidToDay")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VisitDurationMinutesLimit() As System.Nullable(Of Integer)
            Get
                Return Me.VisitDurationMinutesLimitField
            End Get
            Set
                If (Me.VisitDurationMinutesLimitField.Equals(value) <> true) Then
                    Me.VisitDurationMinutesLimitField = value
                    Me.RaisePropertyChanged("VisitDurationMinutesLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WeeklyLimit() As System.Nullable(Of Integer)
            Get
                Return Me.WeeklyLimitField
            End Get
            Set
                If (Me.WeeklyLimitField.Equals(value) <> true) Then
                    Me.WeeklyLimitField = value
                    Me.RaisePropertyChanged("WeeklyLimit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property YearlyLimit() As System.Nullable(Of Integer)
            Get
                Return Me.YearlyLimitField
            End Get
            Set
                ' Last data member in alphabetical order, so it is also the last element the
                ' serializer writes for a Product.
                If (Me.YearlyLimitField.Equals(value) <> true) Then
                    Me.YearlyLimitField = value
                    Me.RaisePropertyChanged("YearlyLimit")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event lets VB create the hidden PropertyChangedEvent field that
        ''' RaisePropertyChanged reads; handlers attach with AddHandler. The event carries no
        ''' DataMember attribute, so the DataContractSerializer does not write its handlers.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called only from the setters, after the field has been updated, so a handler that reads
        ''' the property back sees the new value. Protected so a derived class can raise the event
        ''' for members of its own.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local first means that if another thread removes the
            ' last handler between the test and the call, the call still uses the list captured
            ' here instead of failing on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no handlers attached the field is Nothing and nothing is raised, so setting
            ' properties on an unobserved instance costs only the comparison.
            If (Not (propertyChanged) Is Nothing) Then
                ' Builds a new PropertyChangedEventArgs for each call and invokes the attached
                ' handlers on the calling thread; an exception thrown by a handler propagates out
                ' of the property setter, after the field has already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' TicketingPOS holds an id, a name, a description and a Deactivated flag. It follows the same
    ''' pattern as Product: the Name and the joined namespace string must match the service's
    ''' contract, fields hold the values, and setters notify only on a change.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOS", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFac"& _ 
        "ade.Lib.Entities"),  _
     System.SerializableAttribute()>  _
    Public Class TicketingPOS
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same role as in Product: elements this contract does not know are kept here and written
        ''' back on the next send.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Non-nullable, so an absent element reads as False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeactivatedField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSDescriptionField As String
        
        ''' <summary>
        ''' Plain Integer, so it is 0 when never set or when the message lacks it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSNameField As String
        
        ''' <summary>
        ''' Setting this raises no PropertyChanged; the serializer uses it through
        ''' IExtensibleDataObject.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Deactivated() As Boolean
            Get
                Return Me.DeactivatedField
            End Get
            Set
                ' Boolean.Equals compares by value, so assigning False to a new instance, whose
                ' field starts False, fires nothing.
                If (Me.DeactivatedField.Equals(value) <> true) Then
                    Me.DeactivatedField = value
                    Me.RaisePropertyChanged("Deactivated")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSDescription() As String
            Get
                Return Me.TicketingPOSDescriptionField
            End Get
            Set
                ' Reference comparison again: a description equal in text but held in a new String
                ' instance still fires PropertyChanged.
                If (Object.ReferenceEquals(Me.TicketingPOSDescriptionField, value) <> true) Then
                    Me.TicketingPOSDescriptionField = value
                    Me.RaisePropertyChanged("TicketingPOSDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSId() As Integer
            Get
                Return Me.TicketingPOSIdField
            End Get
            Set
                ' Value comparison: assigning the id the field already holds is silent.
                If (Me.TicketingPOSIdField.Equals(value) <> true) Then
                    Me.TicketingPOSIdField = value
                    Me.RaisePropertyChanged("TicketingPOSId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSName() As String
            Get
                Return Me.TicketingPOSNameField
            End Get
            Set
                ' Assigning Nothing over a name fires the event, and so does any other String
                ' instance, whatever its text.
                If (Object.ReferenceEquals(Me.TicketingPOSNameField, value) <> true) Then
                    Me.TicketingPOSNameField = value
                    Me.RaisePropertyChanged("TicketingPOSName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Only the setters raise this event; reading properties or deserializing through the
        ''' fields directly does not.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy guards against the handler list becoming Nothing between the test and
            ' the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers receive this instance as sender and the property name in the event
                ' arguments.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' TicketingPOSProduct ties a product to a TicketingPOS and a product group, carrying the ids
    ''' of all three, plain copies of the product's code and name and of the group's name, and an
    ''' OrderIndex. Its namespace string is split at a different point from Product's, but the
    ''' joined text is the same. The values are held independently of any Product, TicketingPOS or
    ''' TicketingPOSProductGroup instance, so changing a name here leaves those objects untouched,
    ''' and the reverse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProduct", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNAC"& _ 
        "Facade.Lib.Entities"),  _
     System.SerializableAttribute()>  _
    Public Class TicketingPOSProduct
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OrderIndex is a plain Integer that defaults to 0; nothing in this class sorts by it or
        ''' checks that it is unique.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrderIndexField As Integer
        
        ''' <summary>
        ''' ProductCode and ProductName repeat members a Product also carries; this class does
        ''' nothing to keep them in step with any Product.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductNameField As String
        
        ''' <summary>
        ''' TicketingPOSId, TicketingPOSProductGroupId and TicketingPOSProductId are plain Integers,
        ''' so each reads as 0 when its element is absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductIdField As Integer
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' The serializer assigns this while reading; the value is then kept for the next
                ' write of this instance.
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrderIndex() As Integer
            Get
                Return Me.OrderIndexField
            End Get
            Set
                ' Setting OrderIndex from 3 to 3 raises nothing; from 3 to 4 it stores 4, then
                ' notifies with "OrderIndex".
                If (Me.OrderIndexField.Equals(value) <> true) Then
                    Me.OrderIndexField = value
                    Me.RaisePropertyChanged("OrderIndex")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ProductCode() As String
            Get
                Return Me.ProductCodeField
            End Get
            Set
                ' Reference comparison: the same code text in a new String instance still
                ' notifies.
                If (Object.ReferenceEquals(Me.ProductCodeField, value) <> true) Then
                    Me.ProductCodeField = value
                    Me.RaisePropertyChanged("ProductCode")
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
                If (Object.ReferenceEquals(Me.ProductNameField, value) <> true) Then
                    Me.ProductNameField = value
                    Me.RaisePropertyChanged("ProductName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSId() As Integer
            Get
                Return Me.TicketingPOSIdField
            End Get
            Set
                ' Value comparison on the id; an unchanged id raises no event.
                If (Me.TicketingPOSIdField.Equals(value) <> true) Then
                    Me.TicketingPOSIdField = value
                    Me.RaisePropertyChanged("TicketingPOSId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupId() As Integer
            Get
                Return Me.TicketingPOSProductGroupIdField
            End Get
            Set
                If (Me.TicketingPOSProductGroupIdField.Equals(value) <> true) Then
                    Me.TicketingPOSProductGroupIdField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroupId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupName() As String
            Get
                Return Me.TicketingPOSProductGroupNameField
            End Get
            Set
                ' Reference comparison, so assigning an equal group name from another String
                ' instance still notifies listeners.
                If (Object.ReferenceEquals(Me.TicketingPOSProductGroupNameField, value) <> true) Then
                    Me.TicketingPOSProductGroupNameField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroupName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductId() As Integer
            Get
                Return Me.TicketingPOSProductIdField
            End Get
            Set
                ' Same equality rule as the other Integer ids: only a different number stores and
                ' notifies.
                If (Me.TicketingPOSProductIdField.Equals(value) <> true) Then
                    Me.TicketingPOSProductIdField = value
                    Me.RaisePropertyChanged("TicketingPOSProductId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same event as in the other classes, with no handlers attached until a caller adds them.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the hidden event field into a local keeps the test and the call on one
            ' stable delegate list.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Raised after the field has changed, so a handler sees the new value.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' TicketingPOSProductGroup names a product group and links it to a TicketingPOS by id. Its
    ''' TicketingPOSProductGroupId, TicketingPOSProductGroupName and TicketingPOSId members share
    ''' names with those in TicketingPOSProduct, so the same element names appear in both contracts,
    ''' but each class keeps its own copy of the values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TicketingPOSProductGroup", [Namespace]:="http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNAC"& _ 
        "Facade.Lib.Entities"),  _
     System.SerializableAttribute()>  _
    Public Class TicketingPOSProductGroup
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Keeps unknown elements from the service so a read-then-write round trip does not drop
        ''' them.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Plain Integer, 0 when absent from the message.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupIdField As Integer
        
        ''' <summary>
        ''' String field, Nothing when absent from the message.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TicketingPOSProductGroupNameField As String
        
        ''' <summary>
        ''' Hidden from designers by Browsable(false); assigning it never raises PropertyChanged.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSId() As Integer
            Get
                Return Me.TicketingPOSIdField
            End Get
            Set
                ' Value comparison: only a different id is stored and reported.
                If (Me.TicketingPOSIdField.Equals(value) <> true) Then
                    Me.TicketingPOSIdField = value
                    Me.RaisePropertyChanged("TicketingPOSId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupId() As Integer
            Get
                Return Me.TicketingPOSProductGroupIdField
            End Get
            Set
                ' Setting the group id from 0 to 7 stores 7, then notifies with
                ' "TicketingPOSProductGroupId"; setting 7 again is silent.
                If (Me.TicketingPOSProductGroupIdField.Equals(value) <> true) Then
                    Me.TicketingPOSProductGroupIdField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroupId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TicketingPOSProductGroupName() As String
            Get
                Return Me.TicketingPOSProductGroupNameField
            End Get
            Set
                ' Reference comparison: equal text in a new String instance still counts as a
                ' change.
                If (Object.ReferenceEquals(Me.TicketingPOSProductGroupNameField, value) <> true) Then
                    Me.TicketingPOSProductGroupNameField = value
                    Me.RaisePropertyChanged("TicketingPOSProductGroupName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Not serialized by the DataContractSerializer, so handlers attached on one side are not
        ''' carried to the other.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate first means a handler removed on another thread cannot leave
            ' the call running on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Runs the handlers synchronously; an exception from one of them leaves the new
                ' value stored but stops the setter.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
