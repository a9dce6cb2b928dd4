' Declares two serializable data-contract classes whose private fields are exposed as DataMember
' properties that DataContractSerializer reads and writes by property name. Every setter compares
' the incoming value with the stored one, stores it only when it differs, and then calls its
' class's RaisePropertyChanged, which passes the property name to any PropertyChanged subscribers.
' Value-typed members are compared with Equals and String members by reference. ExtensionData
' keeps elements the serializer does not recognise, so a received object can be written back
' without losing them. The classes share no state, and Option Strict and Option Explicit make the
' compiler reject implicit narrowing conversions, late binding and undeclared variables.
Option Strict On
Option Explicit On


Namespace srv_loyalty
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardInfoResp", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CardInfoResp
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the extension bag out of the field-based formatters that
        ''' SerializableAttribute enables; DataContractSerializer reaches it only through the
        ''' ExtensionData property of IExtensibleDataObject.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a field-based formatter read a stream that lacks this field without
        ''' throwing. The field then stays at its default, 0D for a Decimal, so a missing amount and
        ''' a zero that was actually sent look the same.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountDisountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardLoyaltyDiscountField As Decimal
        
        ''' <summary>
        ''' An Integer member that is absent from the stream stays 0. No range is checked anywhere
        ''' in this class, so any Integer the sender supplies is stored as it is.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardLoyaltyEnabledField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardMonthBeforeSumField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardMonthSumField As Decimal
        
        ''' <summary>
        ''' A String member defaults to Nothing, not an empty string, when its element or field is
        ''' absent, so code that reads it must handle Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerOuterIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerTaxIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPoinDiscountField As Decimal
        
        ''' <summary>
        ''' Held as Decimal, so fractional balances are kept exactly; nothing here restricts the
        ''' value to whole or non-negative numbers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPointField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPointAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPrepaidDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardSpecialDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardSpecialDiscountDescField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardSpecialDiscountUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardSpecialDiscountValidFromField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardSpecialDiscountValidToField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardStatusField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardTypeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardUserFullNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CarduserAccountField As String
        
        ''' <summary>
        ''' A Date field has no null state: when it is absent it holds Date.MinValue, which readers
        ''' cannot tell apart from a value that was explicitly sent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespGUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespMsgField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespStatusField As String
        
        ''' <summary>
        ''' Browsable(False) hides this property from designers and property grids. The setter
        ''' assigns unconditionally and raises no PropertyChanged, because the serializer fills it
        ''' during deserialization and reads it back when serializing.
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
        ''' A DataMember with no Name is written under the property name, so renaming this property
        ''' changes the serialized element. IsRequired is left False, so a missing element leaves
        ''' the backing field at its default instead of failing deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmount() As Decimal
            Get
                Return Me.CardAmountField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. If 1.0 is stored and
                ' 1.00 is assigned, Equals is True, so the field keeps 1.0 and no event fires.
                If (Me.CardAmountField.Equals(value) <> true) Then
                    Me.CardAmountField = value
                    ' The literal must match the property name exactly, because listeners such as
                    ' data bindings match on it; a misspelt literal leaves them showing a stale
                    ' value.
                    Me.RaisePropertyChanged("CardAmount")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The serialized element takes this property's spelling, CardAmountDisount, letter for
        ''' letter; changing the spelling changes what is written and which incoming element fills
        ''' it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmountDisount() As Decimal
            Get
                Return Me.CardAmountDisountField
            End Get
            Set
                If (Me.CardAmountDisountField.Equals(value) <> true) Then
                    Me.CardAmountDisountField = value
                    Me.RaisePropertyChanged("CardAmountDisount")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing in this class ties CardLoyaltyDiscount, CardPrepaidDiscount,
        ''' CardSpecialDiscount, CardPoinDiscount and CardAmountDisount to one another. Each is
        ''' stored and notified on its own, so any totals must be computed by the caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardLoyaltyDiscount() As Decimal
            Get
                Return Me.CardLoyaltyDiscountField
            End Get
            Set
                If (Me.CardLoyaltyDiscountField.Equals(value) <> true) Then
                    Me.CardLoyaltyDiscountField = value
                    Me.RaisePropertyChanged("CardLoyaltyDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardLoyaltyEnabled() As Integer
            Get
                Return Me.CardLoyaltyEnabledField
            End Get
            Set
                ' An Integer assigned its current value, for example 1 over 1, raises nothing.
                ' Changing 1 to 0 stores 0 and raises CardLoyaltyEnabled.
                If (Me.CardLoyaltyEnabledField.Equals(value) <> true) Then
                    Me.CardLoyaltyEnabledField = value
                    Me.RaisePropertyChanged("CardLoyaltyEnabled")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardMonthBeforeSum() As Decimal
            Get
                Return Me.CardMonthBeforeSumField
            End Get
            Set
                If (Me.CardMonthBeforeSumField.Equals(value) <> true) Then
                    Me.CardMonthBeforeSumField = value
                    Me.RaisePropertyChanged("CardMonthBeforeSum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardMonthSum() As Decimal
            Get
                Return Me.CardMonthSumField
            End Get
            Set
                If (Me.CardMonthSumField.Equals(value) <> true) Then
                    Me.CardMonthSumField = value
                    Me.RaisePropertyChanged("CardMonthSum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardOwnerName() As String
            Get
                Return Me.CardOwnerNameField
            End Get
            Set
                ' ReferenceEquals compares instances, not text. Assigning a freshly built "AB"
                ' over a stored "AB" held in another instance counts as a change, so the new
                ' instance is stored and the event fires. Assigning Nothing over Nothing, or the
                ' very same instance, raises nothing.
                If (Object.ReferenceEquals(Me.CardOwnerNameField, value) <> true) Then
                    Me.CardOwnerNameField = value
                    Me.RaisePropertyChanged("CardOwnerName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardOwnerOuterID() As String
            Get
                Return Me.CardOwnerOuterIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardOwnerOuterIDField, value) <> true) Then
                    Me.CardOwnerOuterIDField = value
                    Me.RaisePropertyChanged("CardOwnerOuterID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardOwnerTaxID() As String
            Get
                Return Me.CardOwnerTaxIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardOwnerTaxIDField, value) <> true) Then
                    Me.CardOwnerTaxIDField = value
                    Me.RaisePropertyChanged("CardOwnerTaxID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardPoinDiscount() As Decimal
            Get
                Return Me.CardPoinDiscountField
            End Get
            Set
                If (Me.CardPoinDiscountField.Equals(value) <> true) Then
                    Me.CardPoinDiscountField = value
                    Me.RaisePropertyChanged("CardPoinDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardPoint() As Decimal
            Get
                Return Me.CardPointField
            End Get
            Set
                If (Me.CardPointField.Equals(value) <> true) Then
                    Me.CardPointField = value
                    Me.RaisePropertyChanged("CardPoint")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardPointAmount() As Decimal
            Get
                Return Me.CardPointAmountField
            End Get
            Set
                If (Me.CardPointAmountField.Equals(value) <> true) Then
                    Me.CardPointAmountField = value
                    Me.RaisePropertyChanged("CardPointAmount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardPrepaidDiscount() As Decimal
            Get
                Return Me.CardPrepaidDiscountField
            End Get
            Set
                If (Me.CardPrepaidDiscountField.Equals(value) <> true) Then
                    Me.CardPrepaidDiscountField = value
                    Me.RaisePropertyChanged("CardPrepaidDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardSpecialDiscount() As Decimal
            Get
                Return Me.CardSpecialDiscountField
            End Get
            Set
                If (Me.CardSpecialDiscountField.Equals(value) <> true) Then
                    Me.CardSpecialDiscountField = value
                    Me.RaisePropertyChanged("CardSpecialDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardSpecialDiscountDesc() As String
            Get
                Return Me.CardSpecialDiscountDescField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardSpecialDiscountDescField, value) <> true) Then
                    Me.CardSpecialDiscountDescField = value
                    Me.RaisePropertyChanged("CardSpecialDiscountDesc")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardSpecialDiscountUser() As String
            Get
                Return Me.CardSpecialDiscountUserField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardSpecialDiscountUserField, value) <> true) Then
                    Me.CardSpecialDiscountUserField = value
                    Me.RaisePropertyChanged("CardSpecialDiscountUser")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The validity bounds are plain strings, so the text is stored exactly as received.
        ''' Nothing here parses it or checks that ValidFrom comes before ValidTo.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardSpecialDiscountValidFrom() As String
            Get
                Return Me.CardSpecialDiscountValidFromField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardSpecialDiscountValidFromField, value) <> true) Then
                    Me.CardSpecialDiscountValidFromField = value
                    Me.RaisePropertyChanged("CardSpecialDiscountValidFrom")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardSpecialDiscountValidTo() As String
            Get
                Return Me.CardSpecialDiscountValidToField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardSpecialDiscountValidToField, value) <> true) Then
                    Me.CardSpecialDiscountValidToField = value
                    Me.RaisePropertyChanged("CardSpecialDiscountValidTo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardStatus() As Integer
            Get
                Return Me.CardStatusField
            End Get
            Set
                If (Me.CardStatusField.Equals(value) <> true) Then
                    Me.CardStatusField = value
                    Me.RaisePropertyChanged("CardStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardType() As Integer
            Get
                Return Me.CardTypeField
            End Get
            Set
                If (Me.CardTypeField.Equals(value) <> true) Then
                    Me.CardTypeField = value
                    Me.RaisePropertyChanged("CardType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardUID() As String
            Get
                Return Me.CardUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardUIDField, value) <> true) Then
                    Me.CardUIDField = value
                    Me.RaisePropertyChanged("CardUID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardUserFullName() As String
            Get
                Return Me.CardUserFullNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardUserFullNameField, value) <> true) Then
                    Me.CardUserFullNameField = value
                    Me.RaisePropertyChanged("CardUserFullName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' XML element names are case-sensitive, so CarduserAccount, with a lower-case u, is a
        ''' distinct element name; keep the casing when editing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CarduserAccount() As String
            Get
                Return Me.CarduserAccountField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CarduserAccountField, value) <> true) Then
                    Me.CarduserAccountField = value
                    Me.RaisePropertyChanged("CarduserAccount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespDate() As Date
            Get
                Return Me.RespDateField
            End Get
            Set
                ' Date.Equals compares only the tick count and ignores Kind. Assigning a Utc value
                ' with the same ticks as a stored Local value counts as no change: no event fires
                ' and the stored Kind stays Local.
                If (Me.RespDateField.Equals(value) <> true) Then
                    Me.RespDateField = value
                    Me.RaisePropertyChanged("RespDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Held as text rather than System.Guid, so no format check happens on assignment or during
        ''' deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespGUID() As String
            Get
                Return Me.RespGUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RespGUIDField, value) <> true) Then
                    Me.RespGUIDField = value
                    Me.RaisePropertyChanged("RespGUID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespMsg() As String
            Get
                Return Me.RespMsgField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RespMsgField, value) <> true) Then
                    Me.RespMsgField = value
                    Me.RaisePropertyChanged("RespMsg")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespStatus() As String
            Get
                Return Me.RespStatusField
            End Get
            Set
                ' The status is free text, so callers comparing it against expected values depend
                ' on exact, case-sensitive matches unless they normalise it themselves.
                If (Object.ReferenceEquals(Me.RespStatusField, value) <> true) Then
                    Me.RespStatusField = value
                    Me.RaisePropertyChanged("RespStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create a hidden PropertyChangedEvent delegate
        ''' field, which RaisePropertyChanged reads directly. That field holds every subscribed
        ''' handler and is Nothing while no handler is attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class, its other partial parts and its subclasses can raise
        ''' notifications; every property setter above routes through it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local before it is tested. If another thread removes the
            ' last handler between the test and the call, the call still uses the non-Nothing copy
            ' instead of failing on a Nothing field.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Not binds more loosely than Is, so this reads as Not (propertyChanged Is Nothing);
            ' with no subscribers the method does nothing.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread. An exception from a handler
                ' leaves the property setter after the backing field has already been updated.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardTransAuthor", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CardTransAuthor
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each instance has its own extension bag. Unknown elements stay with the deserialized
        ''' object that received them and are lost if a new instance is built and its properties
        ''' copied over.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AuthorizationCodeField As String
        
        ''' <summary>
        ''' EmitDefaultValue is left at True on this member, so an unset AuthorizationDate is still
        ''' written, as Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AuthorizationDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AuthorizationGUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillIdentField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillLoyaltyDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillPersonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillPrepaidDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillSpecialDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillTerminalField As String
        
        ''' <summary>
        ''' Stays 0 when absent; nothing in this class restricts which Integer values are accepted.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SolTypeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransTypeField As String
        
        ''' <summary>
        ''' The lower-case c sets the wire name. Because DataContractSerializer orders unordered
        ''' members by ordinal comparison, cardPaymentAmount sorts after every name that begins with
        ''' an upper-case letter and is written last.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private cardPaymentAmountField As Decimal
        
        ''' <summary>
        ''' Reading and writing this bag is left to the serializer. Clearing it before resending an
        ''' object drops whatever unrecognised elements arrived with that object.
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
        Public Property AuthorizationCode() As String
            Get
                Return Me.AuthorizationCodeField
            End Get
            Set
                ' Replacing Nothing with an empty string, or the reverse, counts as a change
                ' because the references differ, so AuthorizationCode is raised even though
                ' neither holds any text.
                If (Object.ReferenceEquals(Me.AuthorizationCodeField, value) <> true) Then
                    Me.AuthorizationCodeField = value
                    Me.RaisePropertyChanged("AuthorizationCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AuthorizationDate() As Date
            Get
                Return Me.AuthorizationDateField
            End Get
            Set
                ' There is no tolerance: a value only one tick later than the stored one counts as
                ' a change and raises AuthorizationDate.
                If (Me.AuthorizationDateField.Equals(value) <> true) Then
                    Me.AuthorizationDateField = value
                    Me.RaisePropertyChanged("AuthorizationDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AuthorizationGUID() As String
            Get
                Return Me.AuthorizationGUIDField
            End Get
            Set
                ' Like RespGUID, this is stored as unchecked text.
                If (Object.ReferenceEquals(Me.AuthorizationGUIDField, value) <> true) Then
                    Me.AuthorizationGUIDField = value
                    Me.RaisePropertyChanged("AuthorizationGUID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardUID() As String
            Get
                Return Me.CardUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CardUIDField, value) <> true) Then
                    Me.CardUIDField = value
                    Me.RaisePropertyChanged("CardUID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OIB() As String
            Get
                Return Me.OIBField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OIBField, value) <> true) Then
                    Me.OIBField = value
                    Me.RaisePropertyChanged("OIB")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillAmount() As Decimal
            Get
                Return Me.OrigBillAmountField
            End Get
            Set
                ' The setter tests only for change and accepts any Decimal, including zero and
                ' negative values.
                If (Me.OrigBillAmountField.Equals(value) <> true) Then
                    Me.OrigBillAmountField = value
                    Me.RaisePropertyChanged("OrigBillAmount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillDate() As Date
            Get
                Return Me.OrigBillDateField
            End Get
            Set
                If (Me.OrigBillDateField.Equals(value) <> true) Then
                    Me.OrigBillDateField = value
                    Me.RaisePropertyChanged("OrigBillDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillDiscount() As Decimal
            Get
                Return Me.OrigBillDiscountField
            End Get
            Set
                ' No relation between OrigBillDiscount and OrigBillLoyaltyDiscount,
                ' OrigBillPrepaidDiscount and OrigBillSpecialDiscount is enforced here; each is
                ' stored and notified on its own.
                If (Me.OrigBillDiscountField.Equals(value) <> true) Then
                    Me.OrigBillDiscountField = value
                    Me.RaisePropertyChanged("OrigBillDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillIdent() As String
            Get
                Return Me.OrigBillIdentField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OrigBillIdentField, value) <> true) Then
                    Me.OrigBillIdentField = value
                    Me.RaisePropertyChanged("OrigBillIdent")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillLoyaltyDiscount() As Decimal
            Get
                Return Me.OrigBillLoyaltyDiscountField
            End Get
            Set
                If (Me.OrigBillLoyaltyDiscountField.Equals(value) <> true) Then
                    Me.OrigBillLoyaltyDiscountField = value
                    Me.RaisePropertyChanged("OrigBillLoyaltyDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillNumber() As String
            Get
                Return Me.OrigBillNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OrigBillNumberField, value) <> true) Then
                    Me.OrigBillNumberField = value
                    Me.RaisePropertyChanged("OrigBillNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillPerson() As String
            Get
                Return Me.OrigBillPersonField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OrigBillPersonField, value) <> true) Then
                    Me.OrigBillPersonField = value
                    Me.RaisePropertyChanged("OrigBillPerson")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillPrepaidDiscount() As Decimal
            Get
                Return Me.OrigBillPrepaidDiscountField
            End Get
            Set
                If (Me.OrigBillPrepaidDiscountField.Equals(value) <> true) Then
                    Me.OrigBillPrepaidDiscountField = value
                    Me.RaisePropertyChanged("OrigBillPrepaidDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillSpecialDiscount() As Decimal
            Get
                Return Me.OrigBillSpecialDiscountField
            End Get
            Set
                If (Me.OrigBillSpecialDiscountField.Equals(value) <> true) Then
                    Me.OrigBillSpecialDiscountField = value
                    Me.RaisePropertyChanged("OrigBillSpecialDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OrigBillTerminal() As String
            Get
                Return Me.OrigBillTerminalField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OrigBillTerminalField, value) <> true) Then
                    Me.OrigBillTerminalField = value
                    Me.RaisePropertyChanged("OrigBillTerminal")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SolType() As Integer
            Get
                Return Me.SolTypeField
            End Get
            Set
                ' Assigning the current value raises nothing, so subscribers see SolType only when
                ' the number actually changes.
                If (Me.SolTypeField.Equals(value) <> true) Then
                    Me.SolTypeField = value
                    Me.RaisePropertyChanged("SolType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TransType() As String
            Get
                Return Me.TransTypeField
            End Get
            Set
                ' Transaction kinds arrive as free text, so the setter accepts any string,
                ' including Nothing, with no check against a fixed set.
                If (Object.ReferenceEquals(Me.TransTypeField, value) <> true) Then
                    Me.TransTypeField = value
                    Me.RaisePropertyChanged("TransType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property cardPaymentAmount() As Decimal
            Get
                Return Me.cardPaymentAmountField
            End Get
            Set
                If (Me.cardPaymentAmountField.Equals(value) <> true) Then
                    Me.cardPaymentAmountField = value
                    ' The literal keeps the lower-case c of the property name, so binding paths
                    ' and listeners that compare names must use that exact casing.
                    Me.RaisePropertyChanged("cardPaymentAmount")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event is separate from the one on CardInfoResp; subscribers here are told only about
        ''' changes to this CardTransAuthor instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Behaves exactly like CardInfoResp's helper but is a separate copy, because the two
        ''' classes share no base type; any change to notification logic has to be made in both.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
