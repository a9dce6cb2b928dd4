' Defines XML data contracts for partner data: three record classes of string members, one of
' which also holds two nested lists, plus the two list types used for those lists. Each record
' class pairs private backing fields with public properties. Each setter stores a new reference
' and raises PropertyChanged through the class's own RaisePropertyChanged helper. The
' DataContractSerializer reads and writes the DataMember properties in the order fixed by their
' Order values and names, and elements it cannot match are kept in ExtensionData and written back
' out. The Serializable path works on the fields instead and tolerates absent ones through
' OptionalField, while Option Strict Off allows late binding and implicit narrowing, which the
' shown members do not use.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Namespace srv_oib
    
    ''' <summary>
    ''' Contract PodaciPartneraZahtjev uses an empty XML namespace, so its element and member names
    ''' are written unqualified. Serializable makes it usable by the field-based formatters as well,
    ''' and DebuggerStepThrough makes the debugger step over its members. It carries six optional
    ''' strings plus any unknown elements received. Nothing here checks format or length, so an
    ''' empty or malformed value passes through unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PodaciPartneraZahtjev", [Namespace]:="")>  _
    Public Class PodaciPartneraZahtjev
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements the DataContractSerializer met during deserialization that match no
        ''' member here, so they survive a read-then-write round trip. NonSerialized makes the
        ''' field-based formatters skip it, so after such a formatter restores an instance this
        ''' field is Nothing and any kept elements are gone.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a field-based formatter restore an instance from a stream that lacks
        ''' this field, leaving it Nothing instead of failing. The same holds for each backing field
        ''' below.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IzmijeniPodatkeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBKlijentaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojLicenceKlijentaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OPPKlijentaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobaKlijentaField As String
        
        ''' <summary>
        ''' Implements IExtensibleDataObject; the serializer sets this after reading and reads it
        ''' before writing, so callers normally leave it alone. Unlike the data properties,
        ''' replacing it raises no PropertyChanged.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing value is left out of the XML entirely rather than
        ''' written as a nil element. An empty string is not the default, so it is still written.
        ''' This member and the next two have no Order, so they are written first, sorted by name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property IzmijeniPodatke() As String
            Get
                Return Me.IzmijeniPodatkeField
            End Get
            Set
                ' Compares references, not text. Assigning the instance already held, or Nothing
                ' over Nothing, raises no event. A different String instance with equal characters
                ' still counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.IzmijeniPodatkeField, value) <> true) Then
                    Me.IzmijeniPodatkeField = value
                    ' The property name is passed as a literal string, so renaming the property
                    ' means updating this text too, or listeners keyed on the name will miss the
                    ' change.
                    Me.RaisePropertyChanged("IzmijeniPodatke")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property OIBKlijenta() As String
            Get
                Return Me.OIBKlijentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OIBKlijentaField, value) <> true) Then
                    Me.OIBKlijentaField = value
                    Me.RaisePropertyChanged("OIBKlijenta")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Members with an Order come after all unordered ones, ascending by Order. The full
        ''' sequence is IzmijeniPodatke, OIB, OIBKlijenta, BrojLicenceKlijenta (3), OPPKlijenta (4),
        ''' OsobaKlijenta (5). If Order values change, a receiving DataContractSerializer that
        ''' expects the old sequence treats out-of-order elements as unknown. It then puts them in
        ''' ExtensionData and leaves the matching member Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property BrojLicenceKlijenta() As String
            Get
                Return Me.BrojLicenceKlijentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrojLicenceKlijentaField, value) <> true) Then
                    Me.BrojLicenceKlijentaField = value
                    Me.RaisePropertyChanged("BrojLicenceKlijenta")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property OPPKlijenta() As String
            Get
                Return Me.OPPKlijentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OPPKlijentaField, value) <> true) Then
                    Me.OPPKlijentaField = value
                    Me.RaisePropertyChanged("OPPKlijenta")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property OsobaKlijenta() As String
            Get
                Return Me.OsobaKlijentaField
            End Get
            Set
                ' OsobaKlijenta closes the sequence. An instance with all six members left Nothing
                ' serializes as an element with no children, apart from any extension data written
                ' back.
                If (Object.ReferenceEquals(Me.OsobaKlijentaField, value) <> true) Then
                    Me.OsobaKlijentaField = value
                    Me.RaisePropertyChanged("OsobaKlijenta")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from each data property setter when the stored reference changes. The
        ''' DataContractSerializer ignores it, since only DataMember properties and ExtensionData
        ''' take part.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all the setters of this class. VB's RaiseEvent does nothing when no handler is
        ''' attached, so no null check is needed. Being Protected, a derived class can raise the
        ''' event for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run synchronously inside the property assignment, after the backing field
            ' has already changed. A handler that throws therefore propagates out of the setter
            ' with the new value already stored.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Contract JavniPodaciPartneraDBF holds twenty-three String members and unknown-element
    ''' storage, with the same setter and notification pattern as the contract above. Every member
    ''' is a String, so no format, length or range is checked here. Its OIB member is separate from
    ''' the OIB of PodaciPartneraZahtjev; the two classes share no state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="JavniPodaciPartneraDBF", [Namespace]:="")>  _
    Public Class JavniPodaciPartneraDBF
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept per instance: unknown elements read into one object are written back only when that
        ''' same object is serialized. Copying its property values to a new instance does not carry
        ''' them over.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Naziv2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GradField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZemljaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VAT_NOField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EU_parField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private INO_parField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IBANField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KupBarcodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KupEracunField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NeZeliERacField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OTP_CjeneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Vrsta_RacField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private D_NazivField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private D_UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private D_GradField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private D_PostaField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Naziv, Naziv2 and Ulica carry no Order, so they are written first by ordinal name. Naziv
        ''' comes before Naziv2 because it is a prefix of it, and Ulica comes last.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Naziv() As String
            Get
                Return Me.NazivField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivField, value) <> true) Then
                    Me.NazivField = value
                    Me.RaisePropertyChanged("Naziv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Naziv2() As String
            Get
                Return Me.Naziv2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Naziv2Field, value) <> true) Then
                    Me.Naziv2Field = value
                    Me.RaisePropertyChanged("Naziv2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Ulica() As String
            Get
                Return Me.UlicaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UlicaField, value) <> true) Then
                    Me.UlicaField = value
                    Me.RaisePropertyChanged("Ulica")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Grad at Order 3 starts the ordered run, which rises one step per member down to D_Posta
        ''' at 22. To insert a member between two existing ones, either renumber the following
        ''' members or share an Order value. Members that share an Order are sorted by name among
        ''' themselves.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property Grad() As String
            Get
                Return Me.GradField
            End Get
            Set
                If (Object.ReferenceEquals(Me.GradField, value) <> true) Then
                    Me.GradField = value
                    Me.RaisePropertyChanged("Grad")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property Posta() As String
            Get
                Return Me.PostaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostaField, value) <> true) Then
                    Me.PostaField = value
                    Me.RaisePropertyChanged("Posta")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Zemlja() As String
            Get
                Return Me.ZemljaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZemljaField, value) <> true) Then
                    Me.ZemljaField = value
                    Me.RaisePropertyChanged("Zemlja")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property Tel() As String
            Get
                Return Me.TelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelField, value) <> true) Then
                    Me.TelField = value
                    Me.RaisePropertyChanged("Tel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property Fax() As String
            Get
                Return Me.FaxField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FaxField, value) <> true) Then
                    Me.FaxField = value
                    Me.RaisePropertyChanged("Fax")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' At Order 9, OIB is the tenth element of this contract: Naziv, Naziv2, Ulica, then Grad
        ''' through Email at 3 to 8, then OIB.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=9)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=10)>  _
        Public Property VAT_NO() As String
            Get
                Return Me.VAT_NOField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VAT_NOField, value) <> true) Then
                    Me.VAT_NOField = value
                    Me.RaisePropertyChanged("VAT_NO")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=11)>  _
        Public Property EU_par() As String
            Get
                Return Me.EU_parField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EU_parField, value) <> true) Then
                    Me.EU_parField = value
                    Me.RaisePropertyChanged("EU_par")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=12)>  _
        Public Property INO_par() As String
            Get
                Return Me.INO_parField
            End Get
            Set
                If (Object.ReferenceEquals(Me.INO_parField, value) <> true) Then
                    Me.INO_parField = value
                    Me.RaisePropertyChanged("INO_par")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=13)>  _
        Public Property IBAN() As String
            Get
                Return Me.IBANField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IBANField, value) <> true) Then
                    Me.IBANField = value
                    Me.RaisePropertyChanged("IBAN")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=14)>  _
        Public Property KupBarcode() As String
            Get
                Return Me.KupBarcodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KupBarcodeField, value) <> true) Then
                    Me.KupBarcodeField = value
                    Me.RaisePropertyChanged("KupBarcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=15)>  _
        Public Property KupEracun() As String
            Get
                Return Me.KupEracunField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KupEracunField, value) <> true) Then
                    Me.KupEracunField = value
                    Me.RaisePropertyChanged("KupEracun")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=16)>  _
        Public Property NeZeliERac() As String
            Get
                Return Me.NeZeliERacField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NeZeliERacField, value) <> true) Then
                    Me.NeZeliERacField = value
                    Me.RaisePropertyChanged("NeZeliERac")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=17)>  _
        Public Property OTP_Cjene() As String
            Get
                Return Me.OTP_CjeneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OTP_CjeneField, value) <> true) Then
                    Me.OTP_CjeneField = value
                    Me.RaisePropertyChanged("OTP_Cjene")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=18)>  _
        Public Property Vrsta_Rac() As String
            Get
                Return Me.Vrsta_RacField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Vrsta_RacField, value) <> true) Then
                    Me.Vrsta_RacField = value
                    Me.RaisePropertyChanged("Vrsta_Rac")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=19)>  _
        Public Property D_Naziv() As String
            Get
                Return Me.D_NazivField
            End Get
            Set
                If (Object.ReferenceEquals(Me.D_NazivField, value) <> true) Then
                    Me.D_NazivField = value
                    Me.RaisePropertyChanged("D_Naziv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=20)>  _
        Public Property D_Ulica() As String
            Get
                Return Me.D_UlicaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.D_UlicaField, value) <> true) Then
                    Me.D_UlicaField = value
                    Me.RaisePropertyChanged("D_Ulica")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=21)>  _
        Public Property D_Grad() As String
            Get
                Return Me.D_GradField
            End Get
            Set
                If (Object.ReferenceEquals(Me.D_GradField, value) <> true) Then
                    Me.D_GradField = value
                    Me.RaisePropertyChanged("D_Grad")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Last element of this contract. A Nothing value is simply absent, so a reader cannot tell
        ''' a member that was never set from one the sender chose to omit.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=22)>  _
        Public Property D_Posta() As String
            Get
                Return Me.D_PostaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.D_PostaField, value) <> true) Then
                    Me.D_PostaField = value
                    Me.RaisePropertyChanged("D_Posta")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event, so a handler attached to one instance hears nothing
        ''' from another instance or another contract class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper as in the request contract; the literal names passed by the setters above
        ''' must match their property names for bound listeners to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Contract PrivatniPodaciPartneraDBF combines thirteen String members with two nested lists,
    ''' using the same setter and notification pattern. The lists are stored by reference, so code
    ''' that assigns a list shares that same instance with this object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrivatniPodaciPartneraDBF", [Namespace]:="")>  _
    Public Class PrivatniPodaciPartneraDBF
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds only unknown elements found directly inside this contract. Anything unknown inside
        ''' a Lokal or OsobaDetalji item is a matter for those item types, not this field.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobnaIField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrirezField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private sifra_opField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OdgodaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LimitField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KUP_UzimaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KupPredracField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RAB_SKALAField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NapomenaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IOS_NebitField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Kart_DjelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Kart_FirmField As String
        
        ''' <summary>
        ''' Backing store for Lokali. It holds the assigned list instance itself, not a copy, so
        ''' items added through the caller's reference appear here as well.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LokaliField As ArrayOfLokalDBF
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobeField As ArrayOfOsobaDBF
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' OsobnaI, Prirez and sifra_op have no Order and are written first in ordinal name order.
        ''' sifra_op falls last of the three because a lowercase s sorts after every uppercase
        ''' letter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property OsobnaI() As String
            Get
                Return Me.OsobnaIField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OsobnaIField, value) <> true) Then
                    Me.OsobnaIField = value
                    Me.RaisePropertyChanged("OsobnaI")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Prirez() As String
            Get
                Return Me.PrirezField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrirezField, value) <> true) Then
                    Me.PrirezField = value
                    Me.RaisePropertyChanged("Prirez")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property sifra_op() As String
            Get
                Return Me.sifra_opField
            End Get
            Set
                If (Object.ReferenceEquals(Me.sifra_opField, value) <> true) Then
                    Me.sifra_opField = value
                    Me.RaisePropertyChanged("sifra_op")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Rabat at Order 3 begins the ordered run that ends with Osobe at 14. Each value between
        ''' is a String, so any number or code it carries is parsed outside this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property Rabat() As String
            Get
                Return Me.RabatField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RabatField, value) <> true) Then
                    Me.RabatField = value
                    Me.RaisePropertyChanged("Rabat")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property Odgoda() As String
            Get
                Return Me.OdgodaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OdgodaField, value) <> true) Then
                    Me.OdgodaField = value
                    Me.RaisePropertyChanged("Odgoda")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Limit() As String
            Get
                Return Me.LimitField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LimitField, value) <> true) Then
                    Me.LimitField = value
                    Me.RaisePropertyChanged("Limit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property KUP_Uzima() As String
            Get
                Return Me.KUP_UzimaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KUP_UzimaField, value) <> true) Then
                    Me.KUP_UzimaField = value
                    Me.RaisePropertyChanged("KUP_Uzima")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property KupPredrac() As String
            Get
                Return Me.KupPredracField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KupPredracField, value) <> true) Then
                    Me.KupPredracField = value
                    Me.RaisePropertyChanged("KupPredrac")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property RAB_SKALA() As String
            Get
                Return Me.RAB_SKALAField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RAB_SKALAField, value) <> true) Then
                    Me.RAB_SKALAField = value
                    Me.RaisePropertyChanged("RAB_SKALA")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=9)>  _
        Public Property Napomena() As String
            Get
                Return Me.NapomenaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NapomenaField, value) <> true) Then
                    Me.NapomenaField = value
                    Me.RaisePropertyChanged("Napomena")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=10)>  _
        Public Property IOS_Nebit() As String
            Get
                Return Me.IOS_NebitField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IOS_NebitField, value) <> true) Then
                    Me.IOS_NebitField = value
                    Me.RaisePropertyChanged("IOS_Nebit")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=11)>  _
        Public Property Kart_Djel() As String
            Get
                Return Me.Kart_DjelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Kart_DjelField, value) <> true) Then
                    Me.Kart_DjelField = value
                    Me.RaisePropertyChanged("Kart_Djel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=12)>  _
        Public Property Kart_Firm() As String
            Get
                Return Me.Kart_FirmField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Kart_FirmField, value) <> true) Then
                    Me.Kart_FirmField = value
                    Me.RaisePropertyChanged("Kart_Firm")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing list is omitted from the XML because EmitDefaultValue is false. An empty list
        ''' is not Nothing, so it is written as an empty Lokali element, and a reader can tell the
        ''' two cases apart.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=13)>  _
        Public Property Lokali() As ArrayOfLokalDBF
            Get
                Return Me.LokaliField
            End Get
            Set
                ' Compares list references, so adding, removing or replacing items inside the
                ' current list raises no PropertyChanged. Only assigning a different list instance
                ' does.
                If (Object.ReferenceEquals(Me.LokaliField, value) <> true) Then
                    Me.LokaliField = value
                    Me.RaisePropertyChanged("Lokali")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Written after Lokali at Order 14. Each item appears as an OsobaDetalji child element, as
        ''' set by the ArrayOfOsobaDBF collection contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=14)>  _
        Public Property Osobe() As ArrayOfOsobaDBF
            Get
                Return Me.OsobeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OsobeField, value) <> true) Then
                    Me.OsobeField = value
                    Me.RaisePropertyChanged("Osobe")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Separate event for this class. Changes to items inside Lokali or Osobe are not reported
        ''' through it, only reassignment of the lists themselves.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper pattern as the other contracts; each setter passes its own property name as
        ''' literal text.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Collection contract that serializes as an ArrayOfLokalDBF element with one child named Lokal
    ''' per list item, in list order. As a List, it adds no members of its own and accepts duplicate
    ''' items as List does.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfLokalDBF", [Namespace]:="", ItemName:="Lokal")>  _
    Public Class ArrayOfLokalDBF
        Inherits System.Collections.Generic.List(Of SmartPOS.srv_oib.LokalDBF)
    End Class
    
    ''' <summary>
    ''' Same pattern for OsobaDBF items, but each item element is named OsobaDetalji rather than
    ''' after the item type. Changing ItemName would change the element names that readers of this
    ''' list expect.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfOsobaDBF", [Namespace]:="", ItemName:="OsobaDetalji")>  _
    Public Class ArrayOfOsobaDBF
        Inherits System.Collections.Generic.List(Of SmartPOS.srv_oib.OsobaDBF)
    End Class
End Namespace
