' Defines the message types exchanged with a remote service, plus a client proxy that calls it. A
' SmartLicServiceClient method forwards its arguments unchanged through the channel of its
' ClientBase base. The reply arrives as a Lic_Podaci_rezultat, as an Upd_Podaci_rezultati wrapping
' an array of Upd_Podaci_rezultat, or as a plain string. Each result class keeps values in private
' fields, exposes them as data-member properties that the data contract serializer reads and
' writes, and raises PropertyChanged only when a setter sees a new value. Each also keeps
' unrecognised XML in ExtensionData so it survives a round trip.
Namespace srv_lic
    
    ''' <summary>
    ''' Reply returned by GetLicData. The serializer matches incoming XML to this type by the name
    ''' and namespace in DataContractAttribute, so both must stay equal to what the service emits,
    ''' or the XML cannot be matched to it. Because the type carries DataContractAttribute, the data
    ''' contract serializer follows data member rules and ignores SerializableAttribute.
    ''' SerializableAttribute only affects the older formatters that copy private fields directly.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Lic_Podaci_rezultat", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis"),  _
     System.SerializableAttribute()>  _
    Public Class Lic_Podaci_rezultat
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds reply elements that match no data member here. The data contract serializer fills
        ''' it through IExtensibleDataObject and writes it back out if this object is serialized
        ''' again. NonSerializedAttribute keeps it out of the field-based formatters only; the data
        ''' contract serializer still carries it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalFieldAttribute lets the field-based formatters read a stream that lacks this
        ''' field without throwing; the field then keeps its default, here 0. The data contract
        ''' serializer never reads these fields directly and goes through the matching property
        ''' instead.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ADCentBrojSlikaField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ADCent_AktivnoField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ADCent_LicenceIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ADCent_URL_ADField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ADCent_URL_ImageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdminPWDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdminUserField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AplikacijaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CurrentVerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DatumZadnjeProvjereVrijediDoField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DistributerField As String
        
        ''' <summary>
        ''' Nullable, unlike ADCent_AktivnoField and the other plain Boolean fields. A reply that
        ''' omits Domena or sends it as nil leaves Nothing, which a caller can tell apart from an
        ''' explicit False. A plain Boolean field cannot make that distinction and simply stays
        ''' False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DomenaField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DomenaNazivField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDDistField As Integer
        
        ''' <summary>
        ''' Nothing here means the reply carried no IDLicence value; 0 is a real value, distinct
        ''' from that.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDLicenceField As System.Nullable(Of Long)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MajorVerzijaField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivKorField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ObavezanUpgradeField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ObavijestUpdateField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PorukaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StopField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' Date is a value type, so a reply without StopDatum leaves Date.MinValue (1 January of
        ''' year 1) rather than Nothing, and absence shows up only as that value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StopDatumField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TimeOutProvjereField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Plain Integer, while TimeOutProvjereField is Nullable(Of Integer). An omitted
        ''' TimeOutProvjere reads back as Nothing, but an omitted TimeOutProvjereVrijediDo reads
        ''' back as 0, the same as an explicit zero.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TimeOutProvjereVrijediDoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private URL_PUField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UpgradeField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VrijediDoField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private guid_pcField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private guid_srvField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private limited_serviceField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private mail_za_kontaktField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private musicBoxIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private musicBoxTokenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private net45Field As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private pravi_datField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private run_queryField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private smart_mobile_idField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private statistikaField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private tlsField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private wyUpdateField As Boolean
        
        ''' <summary>
        ''' Implements IExtensibleDataObject. BrowsableAttribute(false) hides it from property grids
        ''' and designers that honour that attribute. Its setter stores whatever it is given and,
        ''' unlike the data member setters, raises no PropertyChanged.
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
        ''' DataMemberAttribute without a Name uses the property name as the XML element name, so
        ''' renaming a property changes the wire format. With no Order given, the serializer writes
        ''' and expects members in ordinal name order. That is why ADCentBrojSlika precedes
        ''' ADCent_Aktivno ('B' sorts before '_') and why lower-case names such as guid_pc come
        ''' after VrijediDo.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ADCentBrojSlika() As Long
            Get
                Return Me.ADCentBrojSlikaField
            End Get
            Set
                ' Value-type setter pattern: Equals compares values. Setting 5 when the field
                ' already holds 5 stores nothing and raises no event, while setting 6 stores it
                ' and then notifies. The data contract serializer also assigns through this
                ' setter, but a freshly deserialized object has no subscribers yet, so no handler
                ' runs then.
                If (Me.ADCentBrojSlikaField.Equals(value) <> true) Then
                    Me.ADCentBrojSlikaField = value
                    Me.RaisePropertyChanged("ADCentBrojSlika")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ADCent_Aktivno() As Boolean
            Get
                Return Me.ADCent_AktivnoField
            End Get
            Set
                If (Me.ADCent_AktivnoField.Equals(value) <> true) Then
                    Me.ADCent_AktivnoField = value
                    Me.RaisePropertyChanged("ADCent_Aktivno")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ADCent_LicenceId() As Integer
            Get
                Return Me.ADCent_LicenceIdField
            End Get
            Set
                If (Me.ADCent_LicenceIdField.Equals(value) <> true) Then
                    Me.ADCent_LicenceIdField = value
                    Me.RaisePropertyChanged("ADCent_LicenceId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ADCent_URL_AD() As String
            Get
                Return Me.ADCent_URL_ADField
            End Get
            Set
                ' String setters compare references, not text. Assigning the same string instance
                ' is ignored. An equal string held in a different instance, such as "ab" built at
                ' runtime from "a" & "b", counts as a change: it is stored and raises
                ' PropertyChanged. Going from Nothing to any string, the empty string included,
                ' also raises it.
                If (Object.ReferenceEquals(Me.ADCent_URL_ADField, value) <> true) Then
                    Me.ADCent_URL_ADField = value
                    Me.RaisePropertyChanged("ADCent_URL_AD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ADCent_URL_Image() As String
            Get
                Return Me.ADCent_URL_ImageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ADCent_URL_ImageField, value) <> true) Then
                    Me.ADCent_URL_ImageField = value
                    Me.RaisePropertyChanged("ADCent_URL_Image")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdminPWD() As String
            Get
                Return Me.AdminPWDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AdminPWDField, value) <> true) Then
                    Me.AdminPWDField = value
                    Me.RaisePropertyChanged("AdminPWD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdminUser() As String
            Get
                Return Me.AdminUserField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AdminUserField, value) <> true) Then
                    Me.AdminUserField = value
                    Me.RaisePropertyChanged("AdminUser")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Aplikacija() As String
            Get
                Return Me.AplikacijaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AplikacijaField, value) <> true) Then
                    Me.AplikacijaField = value
                    Me.RaisePropertyChanged("Aplikacija")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CurrentVer() As String
            Get
                Return Me.CurrentVerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CurrentVerField, value) <> true) Then
                    Me.CurrentVerField = value
                    Me.RaisePropertyChanged("CurrentVer")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DatumZadnjeProvjereVrijediDo() As Date
            Get
                Return Me.DatumZadnjeProvjereVrijediDoField
            End Get
            Set
                ' Date.Equals compares only tick counts and ignores Kind. Assigning a value with
                ' the same ticks but Utc instead of Local is treated as no change: the old value,
                ' including its Kind, stays and no event fires.
                If (Me.DatumZadnjeProvjereVrijediDoField.Equals(value) <> true) Then
                    Me.DatumZadnjeProvjereVrijediDoField = value
                    Me.RaisePropertyChanged("DatumZadnjeProvjereVrijediDo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Distributer() As String
            Get
                Return Me.DistributerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DistributerField, value) <> true) Then
                    Me.DistributerField = value
                    Me.RaisePropertyChanged("Distributer")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Domena() As System.Nullable(Of Boolean)
            Get
                Return Me.DomenaField
            End Get
            Set
                ' Nullable Equals treats Nothing as equal to Nothing, so clearing an already empty
                ' value is ignored. Nothing compared with False is unequal, so moving from Nothing
                ' to False, or back, is stored and raises the event, even though both may read as
                ' "not true" to a caller.
                If (Me.DomenaField.Equals(value) <> true) Then
                    Me.DomenaField = value
                    Me.RaisePropertyChanged("Domena")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DomenaNaziv() As String
            Get
                Return Me.DomenaNazivField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DomenaNazivField, value) <> true) Then
                    Me.DomenaNazivField = value
                    Me.RaisePropertyChanged("DomenaNaziv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDDist() As Integer
            Get
                Return Me.IDDistField
            End Get
            Set
                If (Me.IDDistField.Equals(value) <> true) Then
                    Me.IDDistField = value
                    Me.RaisePropertyChanged("IDDist")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDLicence() As System.Nullable(Of Long)
            Get
                Return Me.IDLicenceField
            End Get
            Set
                If (Me.IDLicenceField.Equals(value) <> true) Then
                    Me.IDLicenceField = value
                    Me.RaisePropertyChanged("IDLicence")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MajorVerzija() As System.Nullable(Of Integer)
            Get
                Return Me.MajorVerzijaField
            End Get
            Set
                If (Me.MajorVerzijaField.Equals(value) <> true) Then
                    Me.MajorVerzijaField = value
                    Me.RaisePropertyChanged("MajorVerzija")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NazivKor() As String
            Get
                Return Me.NazivKorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivKorField, value) <> true) Then
                    Me.NazivKorField = value
                    Me.RaisePropertyChanged("NazivKor")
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
        Public Property ObavezanUpgrade() As System.Nullable(Of Boolean)
            Get
                Return Me.ObavezanUpgradeField
            End Get
            Set
                If (Me.ObavezanUpgradeField.Equals(value) <> true) Then
                    Me.ObavezanUpgradeField = value
                    Me.RaisePropertyChanged("ObavezanUpgrade")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ObavijestUpdate() As Boolean
            Get
                Return Me.ObavijestUpdateField
            End Get
            Set
                If (Me.ObavijestUpdateField.Equals(value) <> true) Then
                    Me.ObavijestUpdateField = value
                    Me.RaisePropertyChanged("ObavijestUpdate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Poruka() As String
            Get
                Return Me.PorukaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PorukaField, value) <> true) Then
                    Me.PorukaField = value
                    Me.RaisePropertyChanged("Poruka")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property [Stop]() As System.Nullable(Of Boolean)
            Get
                Return Me.StopField
            End Get
            Set
                If (Me.StopField.Equals(value) <> true) Then
                    Me.StopField = value
                    Me.RaisePropertyChanged("Stop")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StopDatum() As Date
            Get
                Return Me.StopDatumField
            End Get
            Set
                If (Me.StopDatumField.Equals(value) <> true) Then
                    Me.StopDatumField = value
                    Me.RaisePropertyChanged("StopDatum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TimeOutProvjere() As System.Nullable(Of Integer)
            Get
                Return Me.TimeOutProvjereField
            End Get
            Set
                If (Me.TimeOutProvjereField.Equals(value) <> true) Then
                    Me.TimeOutProvjereField = value
                    Me.RaisePropertyChanged("TimeOutProvjere")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TimeOutProvjereVrijediDo() As Integer
            Get
                Return Me.TimeOutProvjereVrijediDoField
            End Get
            Set
                If (Me.TimeOutProvjereVrijediDoField.Equals(value) <> true) Then
                    Me.TimeOutProvjereVrijediDoField = value
                    Me.RaisePropertyChanged("TimeOutProvjereVrijediDo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property URL_PU() As String
            Get
                Return Me.URL_PUField
            End Get
            Set
                If (Object.ReferenceEquals(Me.URL_PUField, value) <> true) Then
                    Me.URL_PUField = value
                    Me.RaisePropertyChanged("URL_PU")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Upgrade() As Boolean
            Get
                Return Me.UpgradeField
            End Get
            Set
                If (Me.UpgradeField.Equals(value) <> true) Then
                    Me.UpgradeField = value
                    Me.RaisePropertyChanged("Upgrade")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VrijediDo() As Date
            Get
                Return Me.VrijediDoField
            End Get
            Set
                If (Me.VrijediDoField.Equals(value) <> true) Then
                    Me.VrijediDoField = value
                    Me.RaisePropertyChanged("VrijediDo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property guid_pc() As String
            Get
                Return Me.guid_pcField
            End Get
            Set
                If (Object.ReferenceEquals(Me.guid_pcField, value) <> true) Then
                    Me.guid_pcField = value
                    Me.RaisePropertyChanged("guid_pc")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property guid_srv() As String
            Get
                Return Me.guid_srvField
            End Get
            Set
                If (Object.ReferenceEquals(Me.guid_srvField, value) <> true) Then
                    Me.guid_srvField = value
                    Me.RaisePropertyChanged("guid_srv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property limited_service() As Boolean
            Get
                Return Me.limited_serviceField
            End Get
            Set
                If (Me.limited_serviceField.Equals(value) <> true) Then
                    Me.limited_serviceField = value
                    Me.RaisePropertyChanged("limited_service")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property mail_za_kontakt() As String
            Get
                Return Me.mail_za_kontaktField
            End Get
            Set
                If (Object.ReferenceEquals(Me.mail_za_kontaktField, value) <> true) Then
                    Me.mail_za_kontaktField = value
                    Me.RaisePropertyChanged("mail_za_kontakt")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property musicBoxID() As String
            Get
                Return Me.musicBoxIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.musicBoxIDField, value) <> true) Then
                    Me.musicBoxIDField = value
                    Me.RaisePropertyChanged("musicBoxID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property musicBoxToken() As String
            Get
                Return Me.musicBoxTokenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.musicBoxTokenField, value) <> true) Then
                    Me.musicBoxTokenField = value
                    Me.RaisePropertyChanged("musicBoxToken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property net45() As Integer
            Get
                Return Me.net45Field
            End Get
            Set
                If (Me.net45Field.Equals(value) <> true) Then
                    Me.net45Field = value
                    Me.RaisePropertyChanged("net45")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property pravi_dat() As Date
            Get
                Return Me.pravi_datField
            End Get
            Set
                If (Me.pravi_datField.Equals(value) <> true) Then
                    Me.pravi_datField = value
                    Me.RaisePropertyChanged("pravi_dat")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property run_query() As String
            Get
                Return Me.run_queryField
            End Get
            Set
                If (Object.ReferenceEquals(Me.run_queryField, value) <> true) Then
                    Me.run_queryField = value
                    Me.RaisePropertyChanged("run_query")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property smart_mobile_id() As String
            Get
                Return Me.smart_mobile_idField
            End Get
            Set
                If (Object.ReferenceEquals(Me.smart_mobile_idField, value) <> true) Then
                    Me.smart_mobile_idField = value
                    Me.RaisePropertyChanged("smart_mobile_id")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property statistika() As Integer
            Get
                Return Me.statistikaField
            End Get
            Set
                If (Me.statistikaField.Equals(value) <> true) Then
                    Me.statistikaField = value
                    Me.RaisePropertyChanged("statistika")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property tls() As Integer
            Get
                Return Me.tlsField
            End Get
            Set
                If (Me.tlsField.Equals(value) <> true) Then
                    Me.tlsField = value
                    Me.RaisePropertyChanged("tls")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property wyUpdate() As Boolean
            Get
                Return Me.wyUpdateField
            End Get
            Set
                If (Me.wyUpdateField.Equals(value) <> true) Then
                    Me.wyUpdateField = value
                    Me.RaisePropertyChanged("wyUpdate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised synchronously on the thread running the setter, after the field already holds the
        ''' new value, so handlers that read the property see that value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed.
            ' Callers pass the property name as a literal string, so renaming a property also
            ' means changing its literal, or bound listeners miss the notification.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply returned by GetUpdData: a wrapper whose only data member is the rezultat array. It
    ''' follows the same name, namespace and notification rules as Lic_Podaci_rezultat.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Upd_Podaci_rezultati", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis"),  _
     System.SerializableAttribute()>  _
    Public Class Upd_Podaci_rezultati
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Stays Nothing when the reply omits the array, and holds zero elements when the service
        ''' sends an empty one; code that loops over it meets both cases.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private rezultatField() As Upd_Podaci_rezultat
        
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
        Public Property rezultat() As Upd_Podaci_rezultat()
            Get
                Return Me.rezultatField
            End Get
            Set
                ' Only replacing the array counts as a change. Writing into an element of the
                ' current array, or changing an item's properties, raises nothing on this object;
                ' each Upd_Podaci_rezultat raises its own PropertyChanged for its own members.
                If (Object.ReferenceEquals(Me.rezultatField, value) <> true) Then
                    Me.rezultatField = value
                    Me.RaisePropertyChanged("rezultat")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of the rezultat array returned by GetUpdData. Its five data members travel in
    ''' ordinal order: Aplikacija, Datum, Opis, UpdatePath, Verzija. The same setter rules apply
    ''' here: value comparison for Datum and reference comparison for the strings.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Upd_Podaci_rezultat", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis"),  _
     System.SerializableAttribute()>  _
    Public Class Upd_Podaci_rezultat
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AplikacijaField As String
        
        ''' <summary>
        ''' An omitted Datum reads back as Date.MinValue, since there is no nullable form here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DatumField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OpisField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UpdatePathField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VerzijaField As String
        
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
        Public Property Aplikacija() As String
            Get
                Return Me.AplikacijaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AplikacijaField, value) <> true) Then
                    Me.AplikacijaField = value
                    Me.RaisePropertyChanged("Aplikacija")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Datum() As Date
            Get
                Return Me.DatumField
            End Get
            Set
                If (Me.DatumField.Equals(value) <> true) Then
                    Me.DatumField = value
                    Me.RaisePropertyChanged("Datum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Opis() As String
            Get
                Return Me.OpisField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OpisField, value) <> true) Then
                    Me.OpisField = value
                    Me.RaisePropertyChanged("Opis")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UpdatePath() As String
            Get
                Return Me.UpdatePathField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UpdatePathField, value) <> true) Then
                    Me.UpdatePathField = value
                    Me.RaisePropertyChanged("UpdatePath")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Verzija() As String
            Get
                Return Me.VerzijaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VerzijaField, value) <> true) Then
                    Me.VerzijaField = value
                    Me.RaisePropertyChanged("Verzija")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Client proxy for ISmartLicService. Each operation forwards to the channel that ClientBase
    ''' builds from the chosen endpoint, creating and opening it on first use. Calls are
    ''' synchronous, and service faults or transport failures surface as exceptions. A faulted
    ''' channel stays unusable, so a new client instance is needed; Close or Dispose on a faulted
    ''' client throws, while Abort does not.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SmartLicServiceClient
        Inherits System.ServiceModel.ClientBase(Of SmartPOS.srv_lic.ISmartLicService)
        Implements SmartPOS.srv_lic.ISmartLicService
        
        ''' <summary>
        ''' Uses the endpoint configured for ISmartLicService in the application configuration;
        ''' ClientBase throws if it cannot pick exactly one such endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configuration endpoint with this name, which has to exist for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviours from the named configuration endpoint but sends to
        ''' remoteAddress instead of the configured address. The string is parsed into an
        ''' EndpointAddress, so a malformed URI throws here, before any call is made.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: the caller supplies both binding and address in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the request object and returns the deserialized reply. Members the reply omits
        ''' keep the defaults described on Lic_Podaci_rezultat: Nothing for strings and nullable
        ''' members, 0, False or Date.MinValue for the rest.
        ''' </summary>
        Public Function GetLicData(ByVal zahtjev As SmartPOS.srv_lic.Lic_Podaci_zahtjev) As SmartPOS.srv_lic.Lic_Podaci_rezultat Implements SmartPOS.srv_lic.ISmartLicService.GetLicData
            Return MyBase.Channel.GetLicData(zahtjev)
        End Function
        
        ''' <summary>
        ''' Both strings are passed through as given, Nothing included. The returned wrapper's
        ''' rezultat array may be Nothing or empty.
        ''' </summary>
        Public Function GetUpdData(ByVal Aplikacija As String, ByVal Verzija As String) As SmartPOS.srv_lic.Upd_Podaci_rezultati Implements SmartPOS.srv_lic.ISmartLicService.GetUpdData
            Return MyBase.Channel.GetUpdData(Aplikacija, Verzija)
        End Function
        
        ''' <summary>
        ''' All eight arguments are forwarded positionally, so this parameter list has to keep the
        ''' same order as the interface method. The serializer writes fisk_date with its Kind, so a
        ''' Local and a Utc value with the same clock reading are sent differently.
        ''' </summary>
        Public Function Check_Limit(ByVal iznos_konzumacije As Decimal, ByVal broj_dana_provjere As Integer, ByVal limit As Decimal, ByVal oib As String, ByVal card_id As String, ByVal fisk_date As Date, ByVal operator_id As Integer, ByVal samo_provjera As Integer) As String Implements SmartPOS.srv_lic.ISmartLicService.Check_Limit
            Return MyBase.Channel.Check_Limit(iznos_konzumacije, broj_dana_provjere, limit, oib, card_id, fisk_date, operator_id, samo_provjera)
        End Function
        
        ''' <summary>
        ''' Forwards both strings unchanged and returns the service's string reply as it is; nothing
        ''' is parsed on this side.
        ''' </summary>
        Public Function Push_Notification(ByVal text_poruke As String, ByVal lista_primatelja As String) As String Implements SmartPOS.srv_lic.ISmartLicService.Push_Notification
            Return MyBase.Channel.Push_Notification(text_poruke, lista_primatelja)
        End Function
    End Class
End Namespace
