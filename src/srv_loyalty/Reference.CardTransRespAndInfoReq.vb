' Defines two data contracts that a loyalty service exchanges through
' System.Runtime.Serialization. CardTransResp holds a card response: amounts, discounts, points,
' owner and user details, and response status fields. CardInfoReq holds a request made of a card
' UID, an OIB, a date, a GUID and a SolType number. Both classes keep each value in a private
' backing field. Each public setter compares the incoming value with that field and, only when
' they differ, stores it and calls RaisePropertyChanged, which fires PropertyChanged with the
' property's name. The two classes share no state and need no particular call order.
Namespace srv_loyalty
    
    ''' <summary>
    ''' The contract Name and Namespace set the XML element name and namespace on the wire. The
    ''' serializer matches incoming data on both, so changing either stops this class from reading
    ''' or writing the service's messages. Serializable additionally allows classic runtime
    ''' serialization of the declared fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardTransResp", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis")>  _
    Public Class CardTransResp
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds members found in incoming XML that this contract does not declare, so
        ''' DataContractSerializer can write them back out when the same object is sent again.
        ''' NonSerialized keeps it out of the classic Serializable path, where only the declared
        ''' fields travel.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets the classic Serializable path read older streams that lack this
        ''' field. On either path a missing member leaves its field at the type default: Nothing for
        ''' strings, 0 for Decimal and Integer, and Date.MinValue for Date fields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AuthorizationCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountBeforeField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountDiscountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardAmountFutureField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardLoyaltyDiscountField As Decimal
        
        ''' <summary>
        ''' Stored as Integer rather than Boolean. No mapping of its values is made here, so callers
        ''' compare the raw number.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardLoyaltyEnabledField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardMonthBeforeSumField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardMonthSumField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerOuterIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardOwnerTaxIDField As String
        
        ''' <summary>
        ''' DataMember sets no Name, so the property name exactly as spelled is the element name on
        ''' the wire. Renaming the property without adding Name:="CardPoinDiscount" would stop it
        ''' matching incoming data.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPoinDiscountField As Decimal
        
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
        
        ''' <summary>
        ''' The validity bounds are kept as strings, not Date values. No parsing or range check
        ''' happens here, and the text is stored exactly as received.
        ''' </summary>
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
        
        ''' <summary>
        ''' XML element names are case-sensitive, so the lower-case "u" in CarduserAccount is part
        ''' of the wire name. A property spelled CardUserAccount would not be filled from this
        ''' element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CarduserAccountField As String
        
        ''' <summary>
        ''' A response without this member leaves the field at Date.MinValue. That makes
        ''' Date.MinValue the value to test for when checking whether a date came back.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespGUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespMsgField As String
        
        ''' <summary>
        ''' RespStatus is a string, while CardStatus is an Integer. This class does no conversion or
        ''' cross-check between them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespStatusField As String
        
        ''' <summary>
        ''' Browsable(False) hides this property from property grids. Its setter stores the value
        ''' unconditionally and raises no PropertyChanged, unlike the data properties.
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
        ''' DataMember without Name or IsRequired uses the property name as the element name and
        ''' treats the member as optional. A response without it still deserializes, with the field
        ''' left Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AuthorizationCode() As String
            Get
                Return Me.AuthorizationCodeField
            End Get
            Set
                ' ReferenceEquals compares object identity, not text. Assigning Nothing over
                ' Nothing raises nothing. Assigning a different String instance with the same
                ' characters, such as an "A" built at run time over a stored "A", still stores it
                ' and raises PropertyChanged.
                If (Object.ReferenceEquals(Me.AuthorizationCodeField, value) <> true) Then
                    Me.AuthorizationCodeField = value
                    Me.RaisePropertyChanged("AuthorizationCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmount() As Decimal
            Get
                Return Me.CardAmountField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. With 1.0 stored,
                ' setting 1.00 counts as equal, so the field keeps 1.0 and no event fires. Setting
                ' 1.01 replaces it and fires once.
                If (Me.CardAmountField.Equals(value) <> true) Then
                    Me.CardAmountField = value
                    Me.RaisePropertyChanged("CardAmount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmountBefore() As Decimal
            Get
                Return Me.CardAmountBeforeField
            End Get
            Set
                If (Me.CardAmountBeforeField.Equals(value) <> true) Then
                    Me.CardAmountBeforeField = value
                    Me.RaisePropertyChanged("CardAmountBefore")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmountDiscount() As Decimal
            Get
                Return Me.CardAmountDiscountField
            End Get
            Set
                If (Me.CardAmountDiscountField.Equals(value) <> true) Then
                    Me.CardAmountDiscountField = value
                    Me.RaisePropertyChanged("CardAmountDiscount")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardAmountFuture() As Decimal
            Get
                Return Me.CardAmountFutureField
            End Get
            Set
                If (Me.CardAmountFutureField.Equals(value) <> true) Then
                    Me.CardAmountFutureField = value
                    Me.RaisePropertyChanged("CardAmountFuture")
                End If
            End Set
        End Property
        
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
                ' Comparison is by integer value. Writing 0 into a new object raises no event,
                ' because the field already holds 0 by default. Writing 1 stores it and fires
                ' once, and writing 1 again is silent.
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
                ' Handlers may see PropertyChanged for a value whose text did not change, because
                ' a fresh copy of the same string differs by identity.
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
                ' The Decimal fields carry whatever scale the message supplied. Equality ignores
                ' scale, so a later equal value never replaces the stored digits.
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
                ' The status number is stored as received, with no range check. Handlers fire only
                ' when the number actually differs from the stored one.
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
                ' This CardUID is a separate field from CardInfoReq.CardUID. Copying a request's
                ' UID into a response, or the reverse, must be done by the caller.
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
                ' Date.Equals compares ticks only and ignores Kind. Replacing a Local value with a
                ' Utc value of the same ticks counts as unchanged, so the stored Kind stays Local
                ' and no event fires.
                If (Me.RespDateField.Equals(value) <> true) Then
                    Me.RespDateField = value
                    Me.RaisePropertyChanged("RespDate")
                End If
            End Set
        End Property
        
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
                If (Object.ReferenceEquals(Me.RespStatusField, value) <> true) Then
                    Me.RespStatusField = value
                    Me.RaisePropertyChanged("RespStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously inside the setter that changed the value, on the caller's
        ''' thread. The backing field is updated first, so a handler reading the property sees the
        ''' new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' VB's RaiseEvent does nothing when no handler is attached, so no null check is needed.
        ''' The string must match the property name exactly, because INotifyPropertyChanged
        ''' listeners match on it, and each setter passes its own name as a literal. Being
        ''' Protected, this method lets a derived class raise notices for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the same contract namespace as CardTransResp, so both types live in one XML namespace.
    ''' The element name comes from Name, not from the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardInfoReq", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis")>  _
    Public Class CardInfoReq
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each CardInfoReq instance has its own store for undeclared incoming members. It is not
        ''' shared with any CardTransResp, and it is skipped on the classic Serializable path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardUIDField As String
        
        ''' <summary>
        ''' OIB is a string, so leading zeros and any non-digit characters are kept as given. This
        ''' class applies no length or format check.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        ''' <summary>
        ''' Nothing here fills this field with the current time. Because EmitDefaultValue is left at
        ''' its default, an unset request is sent with Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReqDateField As Date
        
        ''' <summary>
        ''' Plain text. Nothing here generates or validates a GUID, so an unset request carries this
        ''' member as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReqGUIDField As String
        
        ''' <summary>
        ''' SolType is an Integer with no range check. When unset, it is sent as 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SolTypeField As Integer
        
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
        Public Property CardUID() As String
            Get
                Return Me.CardUIDField
            End Get
            Set
                ' Same identity rule as the response's string setters. Reassigning the same
                ' instance is silent, while an equal but distinct string raises PropertyChanged.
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
        Public Property ReqDate() As Date
            Get
                Return Me.ReqDateField
            End Get
            Set
                ' Uses the ticks-only comparison described for RespDate. Changing only the Kind of
                ' ReqDate is not stored and raises no event.
                If (Me.ReqDateField.Equals(value) <> true) Then
                    Me.ReqDateField = value
                    Me.RaisePropertyChanged("ReqDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ReqGUID() As String
            Get
                Return Me.ReqGUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReqGUIDField, value) <> true) Then
                    Me.ReqGUIDField = value
                    Me.RaisePropertyChanged("ReqGUID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SolType() As Integer
            Get
                Return Me.SolTypeField
            End Get
            Set
                ' Integer value comparison. Setting 0 on a new request raises nothing, because 0
                ' is already the default.
                If (Me.SolTypeField.Equals(value) <> true) Then
                    Me.SolTypeField = value
                    Me.RaisePropertyChanged("SolType")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Has its own subscriber list, separate from CardTransResp's. Handlers attached to one
        ''' class never see changes on the other.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same contract as the response's RaisePropertyChanged. The name passed must equal the
        ''' property name, or listeners will refresh the wrong property or none.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
