' Defines the reply type returned by PREPAID_Autorizacija and the WCF client proxy for the
' IService1 contract. Service1Client gets its endpoint either from configuration or from an
' explicit binding and address. Each of its operations passes its arguments unchanged to the
' ClientBase channel and returns the service's reply with no local processing. When a reply
' arrives, DataContractSerializer builds a CardTransAuthorResp through its property setters.
' Application code then reads or changes that object through the same properties, which notify
' bound listeners when a value changes.
Option Strict On
Option Explicit On


Namespace srv_loyalty
    
    ''' <summary>
    ''' The serializer maps incoming XML onto this class by the Name and Namespace given here, so
    ''' these must match the service's schema. The VB class itself can be renamed without changing
    ''' the wire format, but changing either attribute value stops replies from mapping onto it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CardTransAuthorResp", [Namespace]:="http://schemas.datacontract.org/2004/07/LoyaltyServis"),  _
     System.SerializableAttribute()>  _
    Public Class CardTransAuthorResp
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML members that a reply carried but this contract does not declare, so they
        ''' survive a round trip through DataContractSerializer. NonSerialized keeps this field out
        ''' of the formatter serialization enabled by the Serializable attribute.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter data that lacks this field still deserialize. A reply that
        ''' omits a member leaves the same defaults, because no DataMember here sets IsRequired:
        ''' Nothing for the strings, 0 for CardPrepaidDiscNew and Date.MinValue for RespDate.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AuthorizationCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CardPrepaidDiscNewField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrigBillIdentField As String
        
        ''' <summary>
        ''' Date is a value type, so a reply without RespDate reads as Date.MinValue rather than
        ''' Nothing, and callers cannot tell an absent date from that value.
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
        ''' Browsable(False) hides this property from property grids. Unlike the data properties,
        ''' its setter raises no PropertyChanged.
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
        ''' DataMember is used here without EmitDefaultValue:=False, so Nothing and default values
        ''' are still written when this object is serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AuthorizationCode() As String
            Get
                Return Me.AuthorizationCodeField
            End Get
            Set
                ' String setters compare by reference. Assigning an equal string held in a
                ' different instance, such as one built by concatenation, still raises
                ' PropertyChanged; only the very same instance, or Nothing over Nothing, is
                ' skipped.
                If (Object.ReferenceEquals(Me.AuthorizationCodeField, value) <> true) Then
                    Me.AuthorizationCodeField = value
                    Me.RaisePropertyChanged("AuthorizationCode")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CardPrepaidDiscNew() As Decimal
            Get
                Return Me.CardPrepaidDiscNewField
            End Get
            Set
                ' Value properties compare with Equals instead. Setting CardPrepaidDiscNew from
                ' 12.50 to 12.5 raises nothing, because Decimal equality ignores trailing zeros,
                ' and the field keeps its old scale, 12.50.
                If (Me.CardPrepaidDiscNewField.Equals(value) <> true) Then
                    Me.CardPrepaidDiscNewField = value
                    Me.RaisePropertyChanged("CardPrepaidDiscNew")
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
        Public Property RespDate() As Date
            Get
                Return Me.RespDateField
            End Get
            Set
                ' Date.Equals compares ticks only, so a value that differs only in Kind, for
                ' example Utc against Local with the same ticks, is treated as unchanged and is
                ' not stored.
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
        ''' Listeners can only attach after the object exists, so the setter calls made while a
        ''' reply is deserialized raise the event with nobody listening.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed.
        ''' Handlers run synchronously, and one that throws surfaces from the setter after the field
        ''' already holds the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Every operation below is a one-line pass-through to Channel, so faults and communication
    ''' errors from the service surface as exceptions at the call site. Close and Abort come from
    ''' ClientBase.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Public Class Service1Client
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.srv_loyalty.IService1)
        Implements SmartPOS.srv_loyalty.IService1

        ''' <summary>
        ''' Uses the client endpoint for IService1 in the application's configuration. ClientBase
        ''' throws if there is none, or if there is more than one and no name picks between them.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Selects a named endpoint element from configuration, which is needed when several
        ''' endpoints for the contract exist.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Keeps the configured binding and behaviors but replaces the address with this URI
        ''' string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Builds the client entirely in code, without reading any endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Synchronous: blocks until the reply arrives or the binding's send timeout expires, in
        ''' which case a TimeoutException is thrown.
        ''' </summary>
        Public Function UcitajPodatkeZaKarticu(ByVal kartica As String, ByVal App_ID As String, ByVal Klijent_ID As String) As SmartPOS.srv_loyalty.Kartica_info_class Implements SmartPOS.srv_loyalty.IService1.UcitajPodatkeZaKarticu
            Return MyBase.Channel.UcitajPodatkeZaKarticu(kartica, App_ID, Klijent_ID)
        End Function

        ''' <summary>
        ''' Task-based counterpart of the call above. Service errors surface when the returned task
        ''' is awaited.
        ''' </summary>
        Public Function UcitajPodatkeZaKarticuAsync(ByVal kartica As String, ByVal App_ID As String, ByVal Klijent_ID As String) As System.Threading.Tasks.Task(Of SmartPOS.srv_loyalty.Kartica_info_class) Implements SmartPOS.srv_loyalty.IService1.UcitajPodatkeZaKarticuAsync
            Return MyBase.Channel.UcitajPodatkeZaKarticuAsync(kartica, App_ID, Klijent_ID)
        End Function

        Public Function ObradiPodatkeNakonRacuna(ByVal podaci As SmartPOS.srv_loyalty.Racun_class) As String Implements SmartPOS.srv_loyalty.IService1.ObradiPodatkeNakonRacuna
            Return MyBase.Channel.ObradiPodatkeNakonRacuna(podaci)
        End Function

        Public Function ObradiPodatkeNakonRacunaAsync(ByVal podaci As SmartPOS.srv_loyalty.Racun_class) As System.Threading.Tasks.Task(Of String) Implements SmartPOS.srv_loyalty.IService1.ObradiPodatkeNakonRacunaAsync
            Return MyBase.Channel.ObradiPodatkeNakonRacunaAsync(podaci)
        End Function

        ''' <summary>
        ''' StornoRacuna, like the other String-returning operations, passes back whatever text the
        ''' service sends; this proxy neither checks nor parses it.
        ''' </summary>
        Public Function StornoRacuna(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal Kartica As String, ByVal BrRN As String) As String Implements SmartPOS.srv_loyalty.IService1.StornoRacuna
            Return MyBase.Channel.StornoRacuna(App_ID, Klijent_ID, Kartica, BrRN)
        End Function

        Public Function StornoRacunaAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal Kartica As String, ByVal BrRN As String) As System.Threading.Tasks.Task(Of String) Implements SmartPOS.srv_loyalty.IService1.StornoRacunaAsync
            Return MyBase.Channel.StornoRacunaAsync(App_ID, Klijent_ID, Kartica, BrRN)
        End Function

        Public Function PREPAID_Zahtjev(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardTransReq) As SmartPOS.srv_loyalty.CardTransResp Implements SmartPOS.srv_loyalty.IService1.PREPAID_Zahtjev
            Return MyBase.Channel.PREPAID_Zahtjev(App_ID, Klijent_ID, req)
        End Function

        Public Function PREPAID_ZahtjevAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardTransReq) As System.Threading.Tasks.Task(Of SmartPOS.srv_loyalty.CardTransResp) Implements SmartPOS.srv_loyalty.IService1.PREPAID_ZahtjevAsync
            Return MyBase.Channel.PREPAID_ZahtjevAsync(App_ID, Klijent_ID, req)
        End Function

        Public Function PREPAID_UcitajPodatkeZaKarticu(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardInfoReq) As SmartPOS.srv_loyalty.CardInfoResp Implements SmartPOS.srv_loyalty.IService1.PREPAID_UcitajPodatkeZaKarticu
            Return MyBase.Channel.PREPAID_UcitajPodatkeZaKarticu(App_ID, Klijent_ID, req)
        End Function

        Public Function PREPAID_UcitajPodatkeZaKarticuAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardInfoReq) As System.Threading.Tasks.Task(Of SmartPOS.srv_loyalty.CardInfoResp) Implements SmartPOS.srv_loyalty.IService1.PREPAID_UcitajPodatkeZaKarticuAsync
            Return MyBase.Channel.PREPAID_UcitajPodatkeZaKarticuAsync(App_ID, Klijent_ID, req)
        End Function

        ''' <summary>
        ''' The returned CardTransAuthorResp keeps the defaults noted on its fields for any member
        ''' the service leaves out.
        ''' </summary>
        Public Function PREPAID_Autorizacija(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardTransAuthor) As SmartPOS.srv_loyalty.CardTransAuthorResp Implements SmartPOS.srv_loyalty.IService1.PREPAID_Autorizacija
            Return MyBase.Channel.PREPAID_Autorizacija(App_ID, Klijent_ID, req)
        End Function

        Public Function PREPAID_AutorizacijaAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As SmartPOS.srv_loyalty.CardTransAuthor) As System.Threading.Tasks.Task(Of SmartPOS.srv_loyalty.CardTransAuthorResp) Implements SmartPOS.srv_loyalty.IService1.PREPAID_AutorizacijaAsync
            Return MyBase.Channel.PREPAID_AutorizacijaAsync(App_ID, Klijent_ID, req)
        End Function
    End Class
End Namespace
