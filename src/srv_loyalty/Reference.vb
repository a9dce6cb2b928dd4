' Defines three serializable data classes, Kartica_info_class, Racun_class and CardTransReq, that
' carry values to and from a remote service whose contract namespace ends in LoyaltyServis. Each
' class pairs private backing fields with public properties. Each setter stores a value only when
' it differs from the stored one, then raises PropertyChanged, so a listener gets one notification
' per change. No property checks or depends on another: callers fill the properties before a
' request goes out and read them after a reply is deserialized. ExtensionData keeps any incoming
' elements the classes do not declare, so they can be written back out.
Namespace srv_loyalty
    
    ''' <summary>
    ''' The DataContract Name and Namespace, not the class name, decide which element this type
    ''' matches on the wire, so the VB class can be renamed while those strings stay fixed.
    ''' Serializable lets field-based serializers process the private fields directly, which is why
    ''' each field carries its own serialization attribute. DebuggerStepThrough makes the debugger
    ''' step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Kartica_info_class", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Public Class Kartica_info_class
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this holder out of field-based serialization. Only the data contract
        ''' serializer fills and replays it, through the IExtensibleDataObject property below.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization accept a stream that lacks this field. In
        ''' that case the field keeps its default, which is 0 for Decimal and Integer and Nothing
        ''' for String.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojBodovaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InfoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaxNagradaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Nagrada_Log_IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PopustZaKuponField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrezimeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VrstaNagradeField As Integer
        
        ''' <summary>
        ''' Nullable lets this member hold Nothing when no value was sent or set. A plain Date
        ''' field, such as ReqDate in CardTransReq, can only fall back to Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Zadnja_AktivnostField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Browsable(False) hides this member from property grids and designers. The data contract
        ''' serializer stores unknown incoming members here and writes them out again on the next
        ''' serialization of the same instance. Replacing or clearing the value drops those members.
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
        ''' DataMember without an explicit Name uses the property name as the element name. Renaming
        ''' this property therefore changes the wire format the service must accept.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BrojBodova() As Decimal
            Get
                Return Me.BrojBodovaField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. If the field holds 5.0
                ' and 5.00 is assigned, Equals returns True, no event is raised, and the field
                ' keeps 5.0.
                If (Me.BrojBodovaField.Equals(value) <> true) Then
                    Me.BrojBodovaField = value
                    Me.RaisePropertyChanged("BrojBodova")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ime() As String
            Get
                Return Me.ImeField
            End Get
            Set
                ' Strings are compared by reference, not by content. Assigning a different String
                ' instance with the same text stores it and still raises PropertyChanged.
                ' Assigning Nothing when the field is already Nothing raises nothing.
                If (Object.ReferenceEquals(Me.ImeField, value) <> true) Then
                    Me.ImeField = value
                    Me.RaisePropertyChanged("Ime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Info() As String
            Get
                Return Me.InfoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InfoField, value) <> true) Then
                    Me.InfoField = value
                    Me.RaisePropertyChanged("Info")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaxNagrada() As Decimal
            Get
                Return Me.MaxNagradaField
            End Get
            Set
                ' A new instance starts at 0, so assigning 0 before any other value raises no
                ' event.
                If (Me.MaxNagradaField.Equals(value) <> true) Then
                    Me.MaxNagradaField = value
                    Me.RaisePropertyChanged("MaxNagrada")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nagrada_Log_ID() As Integer
            Get
                Return Me.Nagrada_Log_IDField
            End Get
            Set
                ' Integer equality is by value. Setting 0 on a new instance raises nothing, while
                ' setting 7 then 7 again raises one event only.
                If (Me.Nagrada_Log_IDField.Equals(value) <> true) Then
                    Me.Nagrada_Log_IDField = value
                    Me.RaisePropertyChanged("Nagrada_Log_ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OIB() As String
            Get
                Return Me.OIBField
            End Get
            Set
                ' The same reference check applies here. An equal text held in a separate String
                ' instance counts as a change and notifies listeners.
                If (Object.ReferenceEquals(Me.OIBField, value) <> true) Then
                    Me.OIBField = value
                    Me.RaisePropertyChanged("OIB")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PopustZaKupon() As Decimal
            Get
                Return Me.PopustZaKuponField
            End Get
            Set
                If (Me.PopustZaKuponField.Equals(value) <> true) Then
                    Me.PopustZaKuponField = value
                    Me.RaisePropertyChanged("PopustZaKupon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Prezime() As String
            Get
                Return Me.PrezimeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrezimeField, value) <> true) Then
                    Me.PrezimeField = value
                    Me.RaisePropertyChanged("Prezime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VrstaNagrade() As Integer
            Get
                Return Me.VrstaNagradeField
            End Get
            Set
                ' The field defaults to 0. Any other integer, including a negative one, is stored
                ' as given because the setter does no range checking.
                If (Me.VrstaNagradeField.Equals(value) <> true) Then
                    Me.VrstaNagradeField = value
                    Me.RaisePropertyChanged("VrstaNagrade")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zadnja_Aktivnost() As System.Nullable(Of Date)
            Get
                Return Me.Zadnja_AktivnostField
            End Get
            Set
                ' Nullable equality treats Nothing and Nothing as equal, so no event fires.
                ' Nothing compared with any date counts as a change. Two dates count as equal when
                ' their ticks match, even if their Kind differs.
                If (Me.Zadnja_AktivnostField.Equals(value) <> true) Then
                    Me.Zadnja_AktivnostField = value
                    Me.RaisePropertyChanged("Zadnja_Aktivnost")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners register here to learn which property changed. The argument carries the
        ''' property name as a string, so a renamed property must also update the literal passed in
        ''' its setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached. Handlers run synchronously inside
        ''' the setter, after the field is assigned, so a handler that reads the property sees the
        ''' new value. The method is Protected, so a derived class can raise notifications for its
        ''' own members.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Follows the same contract pattern as Kartica_info_class, in the same service namespace. Each
    ''' setter compares against the stored value, stores the new one and notifies, with no checks
    ''' between properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Racun_class", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Public Class Racun_class
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This holder is excluded from field-based serialization, as in the class above. It is
        ''' filled only by the data contract serializer.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private App_IDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrRNField As String
        
        ''' <summary>
        ''' The type is Decimal, so fractional values are accepted and sent as given. Equality
        ''' ignores scale, so 3 and 3.0 count as the same value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrStavakaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IskoristeniIznosNagradeField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IznosRNField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IznosZaBodoveField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KarticaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Klijent_IDField As String
        
        ''' <summary>
        ''' A Boolean absent from an older serialized stream reads as False. That value cannot be
        ''' told apart from an explicit False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KuponIskoristenField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Nagrada_Log_IDField As Integer
        
        ''' <summary>
        ''' Holds unknown elements received with a Racun_class so they survive being serialized
        ''' again. Replacing this value discards them.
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
        Public Property App_ID() As String
            Get
                Return Me.App_IDField
            End Get
            Set
                ' Reference comparison applies, so a separately built string with identical text
                ' still raises PropertyChanged.
                If (Object.ReferenceEquals(Me.App_IDField, value) <> true) Then
                    Me.App_IDField = value
                    Me.RaisePropertyChanged("App_ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BrRN() As String
            Get
                Return Me.BrRNField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrRNField, value) <> true) Then
                    Me.BrRNField = value
                    Me.RaisePropertyChanged("BrRN")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BrStavaka() As Decimal
            Get
                Return Me.BrStavakaField
            End Get
            Set
                If (Me.BrStavakaField.Equals(value) <> true) Then
                    Me.BrStavakaField = value
                    Me.RaisePropertyChanged("BrStavaka")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IskoristeniIznosNagrade() As Decimal
            Get
                Return Me.IskoristeniIznosNagradeField
            End Get
            Set
                ' Scale is ignored: 10.50 replacing 10.5 raises no event and leaves 10.5 stored.
                If (Me.IskoristeniIznosNagradeField.Equals(value) <> true) Then
                    Me.IskoristeniIznosNagradeField = value
                    Me.RaisePropertyChanged("IskoristeniIznosNagrade")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IznosRN() As Decimal
            Get
                Return Me.IznosRNField
            End Get
            Set
                If (Me.IznosRNField.Equals(value) <> true) Then
                    Me.IznosRNField = value
                    Me.RaisePropertyChanged("IznosRN")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IznosZaBodove() As Decimal
            Get
                Return Me.IznosZaBodoveField
            End Get
            Set
                If (Me.IznosZaBodoveField.Equals(value) <> true) Then
                    Me.IznosZaBodoveField = value
                    Me.RaisePropertyChanged("IznosZaBodove")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kartica() As String
            Get
                Return Me.KarticaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KarticaField, value) <> true) Then
                    Me.KarticaField = value
                    Me.RaisePropertyChanged("Kartica")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Klijent_ID() As String
            Get
                Return Me.Klijent_IDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Klijent_IDField, value) <> true) Then
                    Me.Klijent_IDField = value
                    Me.RaisePropertyChanged("Klijent_ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KuponIskoristen() As Boolean
            Get
                Return Me.KuponIskoristenField
            End Get
            Set
                ' Assigning the value already held, for example False on a new instance, raises no
                ' event.
                If (Me.KuponIskoristenField.Equals(value) <> true) Then
                    Me.KuponIskoristenField = value
                    Me.RaisePropertyChanged("KuponIskoristen")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nagrada_Log_ID() As Integer
            Get
                Return Me.Nagrada_Log_IDField
            End Get
            Set
                ' Integer comparison is by value. The setter does no range checking, so any
                ' integer is stored as given.
                If (Me.Nagrada_Log_IDField.Equals(value) <> true) Then
                    Me.Nagrada_Log_IDField = value
                    Me.RaisePropertyChanged("Nagrada_Log_ID")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Does nothing without subscribers. Otherwise listeners run synchronously after the
        ''' backing field has been updated.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Another contract class in the same namespace, built with the same backing-field, compare and
    ''' notify pattern. It has one member of each kind: strings, decimals, an Integer and a
    ''' non-nullable Date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardTransReq", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Public Class CardTransReq
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from field-based serialization. Only the data contract serializer uses this
        ''' holder.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillTerminalField As String
        
        ''' <summary>
        ''' A non-nullable Date field. If no value is set or sent, it stays Date.MinValue and is
        ''' serialized as that value, not omitted.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReqDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReqGUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SolTypeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransTypeField As String
        
        ''' <summary>
        ''' The lowercase leading letter becomes part of the wire element name because DataMember
        ''' uses the property name as written.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private cardPaymentAmountField As Decimal
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' Returns whatever the last deserialization stored, or Nothing for an instance
                ' built in code.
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
                ' Strings are compared by reference. A new string with the same characters is
                ' stored and reported as a change.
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
                ' Numeric comparison ignores scale: 20.0 followed by 20.00 raises no event, and
                ' 20.0 stays stored.
                If (Me.OrigBillAmountField.Equals(value) <> true) Then
                    Me.OrigBillAmountField = value
                    Me.RaisePropertyChanged("OrigBillAmount")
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
        Public Property ReqDate() As Date
            Get
                Return Me.ReqDateField
            End Get
            Set
                ' Date.Equals compares ticks only. A Local and a Utc value with the same ticks are
                ' equal, so no event fires and the stored Kind is kept.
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
                ' Equality is by value on Integer, so setting the current value is a no-op. There
                ' is no range check on what is stored.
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
                ' Reference comparison again: the event fires for any different String instance,
                ' even one with equal text.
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
                ' Scale is ignored here as in the other Decimal setters. 0 on a new instance
                ' raises nothing.
                If (Me.cardPaymentAmountField.Equals(value) <> true) Then
                    Me.cardPaymentAmountField = value
                    Me.RaisePropertyChanged("cardPaymentAmount")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event argument names the property by its literal string, which must match the
        ''' property name for bindings to refresh.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises nothing if there are no subscribers. Otherwise handlers run synchronously on the
        ''' caller's thread after the new value is stored.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
