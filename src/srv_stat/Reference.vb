' Defines Stavka, a data contract with nineteen values per record, and IggStatistikaServiceClient,
' a proxy that calls the service's Spremi_Statistiku operation. The proxy sends an array of Stavka
' records plus a username and password, and returns the service's string reply. Stavka uses the
' same backing field, property and PropertyChanged pattern as the srv_oib contracts. Unlike them,
' every member is always written, so zero numbers, minimum dates and Nothing strings all appear in
' the XML. The client offers a blocking call and a Task-returning call, both forwarding straight
' to the channel.
Imports System.Runtime.Serialization

Namespace srv_stat
    
    ''' <summary>
    ''' The contract name Stavka sits in a non-empty contract namespace, unlike the empty namespace
    ''' of the srv_oib contracts. Incoming elements must carry that namespace to bind to these
    ''' members.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Stavka", [Namespace]:="http://schemas.datacontract.org/2004/07/gg_statistika")>  _
    Public Class Stavka
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Only the DataContractSerializer uses this field; NonSerialized keeps it out of
        ''' formatter-based copies.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField on every field below lets a formatter-based stream that lacks any of them
        ''' still load. Strings are then left Nothing, numbers zero and the date at Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private barcodeField As String
        
        ''' <summary>
        ''' An Integer field defaults to 0, and that 0 is serialized like any other number because
        ''' defaults are not suppressed here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private broj_racunaField As Integer
        
        ''' <summary>
        ''' The default Date.MinValue is still written out when no date was assigned.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private datumField As Date
        
        ''' <summary>
        ''' Decimal fields default to 0 and keep the scale they were assigned, so 2.50 is stored
        ''' with two decimal places.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private kolicinaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private mpcField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private naziv_dobavljacaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private naziv_jmField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private odjel_nazivField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private odjel_sifraField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private oibField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private oib_dobavljacaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private opisField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private oznaka_nuField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private oznaka_ppField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private pakiranjeField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private product_sizeField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private sifraField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private svotaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private tezinaField As Decimal
        
        ''' <summary>
        ''' Holds elements the serializer could not match during reading and writes them back on the
        ''' next serialization. Browsable(false) hides it from property grids.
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
        ''' No Order and no EmitDefaultValue setting are used here. Every member is therefore
        ''' written on each serialization, and the serializer orders them alphabetically by name.
        ''' The properties are declared in that same order, barcode through tezina, so renaming one
        ''' can move its element to a different position on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property barcode() As String
            Get
                Return Me.barcodeField
            End Get
            Set
                ' Reference comparison: an equal barcode held in a different string instance still
                ' raises PropertyChanged.
                If (Object.ReferenceEquals(Me.barcodeField, value) <> true) Then
                    Me.barcodeField = value
                    Me.RaisePropertyChanged("barcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property broj_racuna() As Integer
            Get
                Return Me.broj_racunaField
            End Get
            Set
                ' Value comparison for Integer. Setting 15 when the field already holds 15 raises
                ' nothing, so two identical assignments produce one event.
                If (Me.broj_racunaField.Equals(value) <> true) Then
                    Me.broj_racunaField = value
                    Me.RaisePropertyChanged("broj_racuna")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
                ' Date.Equals compares ticks only and ignores Kind. A value with the same ticks
                ' but another Kind is treated as unchanged, so the stored Kind, and the way it is
                ' serialized, stays as before.
                If (Me.datumField.Equals(value) <> true) Then
                    Me.datumField = value
                    Me.RaisePropertyChanged("datum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property kolicina() As Decimal
            Get
                Return Me.kolicinaField
            End Get
            Set
                ' Decimal.Equals compares numeric value, so assigning 1.00 over 1.0 counts as no
                ' change. The stored 1.0 keeps its original scale.
                If (Me.kolicinaField.Equals(value) <> true) Then
                    Me.kolicinaField = value
                    Me.RaisePropertyChanged("kolicina")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property mpc() As Decimal
            Get
                Return Me.mpcField
            End Get
            Set
                ' Same value comparison as kolicina: only a numerically different amount replaces
                ' the stored one and notifies.
                If (Me.mpcField.Equals(value) <> true) Then
                    Me.mpcField = value
                    Me.RaisePropertyChanged("mpc")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property naziv_dobavljaca() As String
            Get
                Return Me.naziv_dobavljacaField
            End Get
            Set
                ' Instance comparison again: a Nothing value is still serialized, as a nil
                ' element, because EmitDefaultValue is left at its default.
                If (Object.ReferenceEquals(Me.naziv_dobavljacaField, value) <> true) Then
                    Me.naziv_dobavljacaField = value
                    Me.RaisePropertyChanged("naziv_dobavljaca")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property naziv_jm() As String
            Get
                Return Me.naziv_jmField
            End Get
            Set
                If (Object.ReferenceEquals(Me.naziv_jmField, value) <> true) Then
                    Me.naziv_jmField = value
                    Me.RaisePropertyChanged("naziv_jm")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property odjel_naziv() As String
            Get
                Return Me.odjel_nazivField
            End Get
            Set
                If (Object.ReferenceEquals(Me.odjel_nazivField, value) <> true) Then
                    Me.odjel_nazivField = value
                    Me.RaisePropertyChanged("odjel_naziv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property odjel_sifra() As String
            Get
                Return Me.odjel_sifraField
            End Get
            Set
                If (Object.ReferenceEquals(Me.odjel_sifraField, value) <> true) Then
                    Me.odjel_sifraField = value
                    Me.RaisePropertyChanged("odjel_sifra")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property oib() As String
            Get
                Return Me.oibField
            End Get
            Set
                ' A Nothing oib is written as a nil element rather than omitted, since no member
                ' of this contract suppresses defaults.
                If (Object.ReferenceEquals(Me.oibField, value) <> true) Then
                    Me.oibField = value
                    Me.RaisePropertyChanged("oib")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property oib_dobavljaca() As String
            Get
                Return Me.oib_dobavljacaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.oib_dobavljacaField, value) <> true) Then
                    Me.oib_dobavljacaField = value
                    Me.RaisePropertyChanged("oib_dobavljaca")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property opis() As String
            Get
                Return Me.opisField
            End Get
            Set
                If (Object.ReferenceEquals(Me.opisField, value) <> true) Then
                    Me.opisField = value
                    Me.RaisePropertyChanged("opis")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property oznaka_nu() As Integer
            Get
                Return Me.oznaka_nuField
            End Get
            Set
                ' Integer value comparison; the default 0 is sent when nothing was assigned.
                If (Me.oznaka_nuField.Equals(value) <> true) Then
                    Me.oznaka_nuField = value
                    Me.RaisePropertyChanged("oznaka_nu")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property oznaka_pp() As String
            Get
                Return Me.oznaka_ppField
            End Get
            Set
                If (Object.ReferenceEquals(Me.oznaka_ppField, value) <> true) Then
                    Me.oznaka_ppField = value
                    Me.RaisePropertyChanged("oznaka_pp")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property pakiranje() As Decimal
            Get
                Return Me.pakiranjeField
            End Get
            Set
                ' Decimal value comparison: numerically equal assignments, such as 3 over 3.000,
                ' leave the stored value and its scale untouched.
                If (Me.pakiranjeField.Equals(value) <> true) Then
                    Me.pakiranjeField = value
                    Me.RaisePropertyChanged("pakiranje")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property product_size() As Decimal
            Get
                Return Me.product_sizeField
            End Get
            Set
                If (Me.product_sizeField.Equals(value) <> true) Then
                    Me.product_sizeField = value
                    Me.RaisePropertyChanged("product_size")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property sifra() As String
            Get
                Return Me.sifraField
            End Get
            Set
                If (Object.ReferenceEquals(Me.sifraField, value) <> true) Then
                    Me.sifraField = value
                    Me.RaisePropertyChanged("sifra")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property svota() As Decimal
            Get
                Return Me.svotaField
            End Get
            Set
                ' Like the other Decimal members, svota is always serialized, with 0 when unset.
                If (Me.svotaField.Equals(value) <> true) Then
                    Me.svotaField = value
                    Me.RaisePropertyChanged("svota")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property tezina() As Decimal
            Get
                Return Me.tezinaField
            End Get
            Set
                ' The last member alphabetically, so tezina is always the final element written
                ' for a Stavka.
                If (Me.tezinaField.Equals(value) <> true) Then
                    Me.tezinaField = value
                    Me.RaisePropertyChanged("tezina")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously on the assigning thread, once per change detected by the
        ''' setters above.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent is a no-op without subscribers; the argument must equal the property name for
        ''' bindings to refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' The constructors let ClientBase choose the endpoint: from configuration by default or by
    ''' name, optionally with an overriding address, or from an explicit binding and address.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class IggStatistikaServiceClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.srv_stat.IggStatistikaService)
        Implements SmartPOS.srv_stat.IggStatistikaService
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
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
        ''' Sends the whole Stavka array, the username and pwd in one call. It blocks until the
        ''' service returns its string or a fault or communication exception propagates to the
        ''' caller.
        ''' </summary>
        Public Function Spremi_Statistiku(ByVal stavka() As SmartPOS.srv_stat.Stavka, ByVal username As String, ByVal pwd As String) As String Implements SmartPOS.srv_stat.IggStatistikaService.Spremi_Statistiku
            Return MyBase.Channel.Spremi_Statistiku(stavka, username, pwd)
        End Function
        
        ''' <summary>
        ''' Returns before the reply arrives. The Task completes with the same string or faults with
        ''' the exception the blocking call would have thrown.
        ''' </summary>
        Public Function Spremi_StatistikuAsync(ByVal stavka() As SmartPOS.srv_stat.Stavka, ByVal username As String, ByVal pwd As String) As System.Threading.Tasks.Task(Of String) Implements SmartPOS.srv_stat.IggStatistikaService.Spremi_StatistikuAsync
            Return MyBase.Channel.Spremi_StatistikuAsync(stavka, username, pwd)
        End Function
    End Class
End Namespace
