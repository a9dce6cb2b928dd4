Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' Data contract named RacuniPorezi in the tempuri.org namespace, so the XML element and type
    ''' names come from this attribute and not from the class name. It is also marked Serializable,
    ''' so formatter-based serialization works from the private fields while DataContractSerializer
    ''' works from the DataMember properties. DebuggerStepThrough makes the debugger step over these
    ''' property bodies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniPorezi", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class RacuniPorezi
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the unknown-element bag out of formatter-based serialization. Only
        ''' DataContractSerializer fills and writes it, through the IExtensibleDataObject property
        ''' below.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Value-type fields start at 0 or False. Because their properties are IsRequired and still
        ''' write default values, an instance whose ID was never set is sent with ID 0 rather than
        ''' leaving the element out.
        ''' </summary>
        Private IDField As Long
        
        Private BrStavkeField As Integer
        
        Private VrstaPorezaField As Integer
        
        Private PorezIDField As Integer
        
        Private OsnovicaField As Decimal
        
        Private StopaField As Decimal
        
        Private IznosPorezaField As Decimal
        
        Private NeoporezivoField As Boolean
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept a stream that lacks this field
        ''' and leave it Nothing. No other field in this class carries the attribute.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NeoporNapomenaField As String
        
        ''' <summary>
        ''' Browsable(False) hides the bag from property grids and designers. It is not a
        ''' DataMember, so it never appears as an element of its own; the serializer only reads and
        ''' writes its contents.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Unlike the data members, this setter neither compares values nor raises
                ' PropertyChanged, because the serializer assigns it during deserialization.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ID has IsRequired but no Order, so DataContractSerializer writes it before every ordered
        ''' member. Deserializing XML without this element throws a SerializationException instead
        ''' of leaving ID at 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Long.Equals compares values, so assigning ID = 5 twice raises PropertyChanged
                ' only for the first assignment.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The Order values 1 through 8 fix the element sequence after ID, and that sequence must
        ''' match what the service expects. Here BrStavke is an Integer, while RacuniS declares its
        ''' BrStavke as a Long.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property BrStavke() As Integer
            Get
                Return Me.BrStavkeField
            End Get
            Set
                If (Me.BrStavkeField.Equals(value) <> true) Then
                    Me.BrStavkeField = value
                    Me.RaisePropertyChanged("BrStavke")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property VrstaPoreza() As Integer
            Get
                Return Me.VrstaPorezaField
            End Get
            Set
                If (Me.VrstaPorezaField.Equals(value) <> true) Then
                    Me.VrstaPorezaField = value
                    Me.RaisePropertyChanged("VrstaPoreza")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property PorezID() As Integer
            Get
                Return Me.PorezIDField
            End Get
            Set
                If (Me.PorezIDField.Equals(value) <> true) Then
                    Me.PorezIDField = value
                    Me.RaisePropertyChanged("PorezID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Osnovica() As Decimal
            Get
                Return Me.OsnovicaField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. If Osnovica holds 10.0
                ' and 10.00 is assigned, the check is True, the field keeps 10.0 and no event is
                ' raised, so 10.0 is what gets serialized.
                If (Me.OsnovicaField.Equals(value) <> true) Then
                    Me.OsnovicaField = value
                    Me.RaisePropertyChanged("Osnovica")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property Stopa() As Decimal
            Get
                Return Me.StopaField
            End Get
            Set
                If (Me.StopaField.Equals(value) <> true) Then
                    Me.StopaField = value
                    Me.RaisePropertyChanged("Stopa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property IznosPoreza() As Decimal
            Get
                Return Me.IznosPorezaField
            End Get
            Set
                If (Me.IznosPorezaField.Equals(value) <> true) Then
                    Me.IznosPorezaField = value
                    Me.RaisePropertyChanged("IznosPoreza")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Neoporezivo is a plain Boolean and is IsRequired, so False is written explicitly
        ''' whenever the value was never set.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=7)>  _
        Public Property Neoporezivo() As Boolean
            Get
                Return Me.NeoporezivoField
            End Get
            Set
                If (Me.NeoporezivoField.Equals(value) <> true) Then
                    Me.NeoporezivoField = value
                    Me.RaisePropertyChanged("Neoporezivo")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' EmitDefaultValue(False) drops the element when the value is Nothing. IsRequired is left
        ''' at its default of False, so an absent element deserializes as Nothing. An empty string
        ''' is not the default value, so it is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property NeoporNapomena() As String
            Get
                Return Me.NeoporNapomenaField
            End Get
            Set
                ' The check compares string references, not text. Two separate string instances
                ' with the same characters count as different, so the field is replaced and an
                ' event is raised; assigning Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.NeoporNapomenaField, value) <> true) Then
                    Me.NeoporNapomenaField = value
                    Me.RaisePropertyChanged("NeoporNapomena")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With no handlers attached, RaiseEvent in RaisePropertyChanged does nothing, so setters
        ''' cost little when nothing is bound.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The setters pass property names as literal strings. Renaming a property without updating
        ''' its string makes listeners receive a name that no longer matches any property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract RacuniS: a wider record that follows the same store-if-changed-then-notify
    ''' pattern as RacuniPorezi. Many of its numeric members are Nullable, and Order values run from
    ''' 1 to 41 after ID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniS", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class RacuniS
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IDField As Long
        
        Private BrStavkeField As Long
        
        ''' <summary>
        ''' Nullable fields start as Nothing. Their properties are IsRequired with default emission,
        ''' so Nothing is written as a nil element rather than omitted. On read, the element must be
        ''' present but may be nil.
        ''' </summary>
        Private IDArtiklaField As System.Nullable(Of Long)
        
        Private VrstaField As System.Nullable(Of Integer)
        
        Private KolicinaField As System.Nullable(Of Decimal)
        
        Private NCField As System.Nullable(Of Decimal)
        
        Private MPCField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Popust is a plain Decimal between Nullable neighbours, so it cannot hold Nothing and
        ''' reads as 0 until it is set.
        ''' </summary>
        Private PopustField As Decimal
        
        Private AmbalazaField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Five OpcijaIDGrupe/OpcijaID pairs follow, all Nullable Integer. They serialize at Orders
        ''' 9 to 18 as group then ID for pairs 1 to 5, and nothing in the class ties a pair's two
        ''' values together.
        ''' </summary>
        Private OpcijaIDGrupe1Field As System.Nullable(Of Integer)
        
        Private OpcijaID1Field As System.Nullable(Of Integer)
        
        Private OpcijaIDGrupe2Field As System.Nullable(Of Integer)
        
        Private OpcijaID2Field As System.Nullable(Of Integer)
        
        Private OpcijaIDGrupe3Field As System.Nullable(Of Integer)
        
        Private OpcijaID3Field As System.Nullable(Of Integer)
        
        Private OpcijaIDGrupe4Field As System.Nullable(Of Integer)
        
        Private OpcijaID4Field As System.Nullable(Of Integer)
        
        Private OpcijaIDGrupe5Field As System.Nullable(Of Integer)
        
        Private OpcijaID5Field As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' The string fields of RacuniS carry OptionalField, so formatter-based deserialization
        ''' tolerates their absence. The value-type fields have no such attribute.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivArtiklaField As String
        
        Private IznosField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NapomenaField As String
        
        Private VrstaCijeneField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivAkcijeField As String
        
        Private ID_HHField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Opis1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Opis2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Opis3Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Opis4Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Opis5Field As String
        
        Private UkIznosField As Decimal
        
        Private PDVStopaField As Decimal
        
        Private PPStopaField As Decimal
        
        Private GratisField As Boolean
        
        Private IDOperField As Integer
        
        Private BrStavkeVezaField As Long
        
        Private MalaPorcijaField As Boolean
        
        Private IDArtikla22Field As Long
        
        Private Kolicina22Field As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Naziv22Field As String
        
        Private MPC22Field As Decimal
        
        ''' <summary>
        ''' The DataMember on gantner_id sets no Name, so the element name is written exactly as
        ''' gantner_id, in lowercase with the underscore. At Order 41 it is the last element.
        ''' </summary>
        Private gantner_idField As Integer
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' BrStavke is a Long here but an Integer in RacuniPorezi, so copying between the two needs
        ''' a narrowing conversion that fails for values above Integer.MaxValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property BrStavke() As Long
            Get
                Return Me.BrStavkeField
            End Get
            Set
                If (Me.BrStavkeField.Equals(value) <> true) Then
                    Me.BrStavkeField = value
                    Me.RaisePropertyChanged("BrStavke")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property IDArtikla() As System.Nullable(Of Long)
            Get
                Return Me.IDArtiklaField
            End Get
            Set
                ' Nullable.Equals treats Nothing and Nothing as equal and Nothing and a value as
                ' different. Going from Nothing to 7 raises PropertyChanged, while assigning
                ' Nothing to an unset IDArtikla raises nothing.
                If (Me.IDArtiklaField.Equals(value) <> true) Then
                    Me.IDArtiklaField = value
                    Me.RaisePropertyChanged("IDArtikla")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property Vrsta() As System.Nullable(Of Integer)
            Get
                Return Me.VrstaField
            End Get
            Set
                If (Me.VrstaField.Equals(value) <> true) Then
                    Me.VrstaField = value
                    Me.RaisePropertyChanged("Vrsta")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Kolicina() As System.Nullable(Of Decimal)
            Get
                Return Me.KolicinaField
            End Get
            Set
                ' The comparison of HasValue-wrapped decimals ignores scale, as with Osnovica.
                ' Assigning 2.50 when 2.5 is stored keeps 2.5 and raises no event.
                If (Me.KolicinaField.Equals(value) <> true) Then
                    Me.KolicinaField = value
                    Me.RaisePropertyChanged("Kolicina")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property NC() As System.Nullable(Of Decimal)
            Get
                Return Me.NCField
            End Get
            Set
                If (Me.NCField.Equals(value) <> true) Then
                    Me.NCField = value
                    Me.RaisePropertyChanged("NC")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property MPC() As System.Nullable(Of Decimal)
            Get
                Return Me.MPCField
            End Get
            Set
                If (Me.MPCField.Equals(value) <> true) Then
                    Me.MPCField = value
                    Me.RaisePropertyChanged("MPC")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=7)>  _
        Public Property Popust() As Decimal
            Get
                Return Me.PopustField
            End Get
            Set
                If (Me.PopustField.Equals(value) <> true) Then
                    Me.PopustField = value
                    Me.RaisePropertyChanged("Popust")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=8)>  _
        Public Property Ambalaza() As System.Nullable(Of Decimal)
            Get
                Return Me.AmbalazaField
            End Get
            Set
                If (Me.AmbalazaField.Equals(value) <> true) Then
                    Me.AmbalazaField = value
                    Me.RaisePropertyChanged("Ambalaza")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=9)>  _
        Public Property OpcijaIDGrupe1() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaIDGrupe1Field
            End Get
            Set
                If (Me.OpcijaIDGrupe1Field.Equals(value) <> true) Then
                    Me.OpcijaIDGrupe1Field = value
                    Me.RaisePropertyChanged("OpcijaIDGrupe1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=10)>  _
        Public Property OpcijaID1() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaID1Field
            End Get
            Set
                If (Me.OpcijaID1Field.Equals(value) <> true) Then
                    Me.OpcijaID1Field = value
                    Me.RaisePropertyChanged("OpcijaID1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=11)>  _
        Public Property OpcijaIDGrupe2() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaIDGrupe2Field
            End Get
            Set
                If (Me.OpcijaIDGrupe2Field.Equals(value) <> true) Then
                    Me.OpcijaIDGrupe2Field = value
                    Me.RaisePropertyChanged("OpcijaIDGrupe2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=12)>  _
        Public Property OpcijaID2() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaID2Field
            End Get
            Set
                If (Me.OpcijaID2Field.Equals(value) <> true) Then
                    Me.OpcijaID2Field = value
                    Me.RaisePropertyChanged("OpcijaID2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=13)>  _
        Public Property OpcijaIDGrupe3() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaIDGrupe3Field
            End Get
            Set
                If (Me.OpcijaIDGrupe3Field.Equals(value) <> true) Then
                    Me.OpcijaIDGrupe3Field = value
                    Me.RaisePropertyChanged("OpcijaIDGrupe3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=14)>  _
        Public Property OpcijaID3() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaID3Field
            End Get
            Set
                If (Me.OpcijaID3Field.Equals(value) <> true) Then
                    Me.OpcijaID3Field = value
                    Me.RaisePropertyChanged("OpcijaID3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=15)>  _
        Public Property OpcijaIDGrupe4() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaIDGrupe4Field
            End Get
            Set
                If (Me.OpcijaIDGrupe4Field.Equals(value) <> true) Then
                    Me.OpcijaIDGrupe4Field = value
                    Me.RaisePropertyChanged("OpcijaIDGrupe4")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=16)>  _
        Public Property OpcijaID4() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaID4Field
            End Get
            Set
                If (Me.OpcijaID4Field.Equals(value) <> true) Then
                    Me.OpcijaID4Field = value
                    Me.RaisePropertyChanged("OpcijaID4")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=17)>  _
        Public Property OpcijaIDGrupe5() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaIDGrupe5Field
            End Get
            Set
                If (Me.OpcijaIDGrupe5Field.Equals(value) <> true) Then
                    Me.OpcijaIDGrupe5Field = value
                    Me.RaisePropertyChanged("OpcijaIDGrupe5")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=18)>  _
        Public Property OpcijaID5() As System.Nullable(Of Integer)
            Get
                Return Me.OpcijaID5Field
            End Get
            Set
                If (Me.OpcijaID5Field.Equals(value) <> true) Then
                    Me.OpcijaID5Field = value
                    Me.RaisePropertyChanged("OpcijaID5")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' NazivArtikla sits at Order 19 among required members but is omitted when Nothing, so the
        ''' XML then goes straight from OpcijaID5 to Iznos.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=19)>  _
        Public Property NazivArtikla() As String
            Get
                Return Me.NazivArtiklaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivArtiklaField, value) <> true) Then
                    Me.NazivArtiklaField = value
                    Me.RaisePropertyChanged("NazivArtikla")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Iznos is required yet Nullable, so a reply must contain the element but may mark it nil,
        ''' which leaves Iznos as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=20)>  _
        Public Property Iznos() As System.Nullable(Of Decimal)
            Get
                Return Me.IznosField
            End Get
            Set
                If (Me.IznosField.Equals(value) <> true) Then
                    Me.IznosField = value
                    Me.RaisePropertyChanged("Iznos")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=21)>  _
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
        
        ''' <summary>
        ''' VrstaCijene is a plain Integer and is always written, with 0 when it was never set.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=22)>  _
        Public Property VrstaCijene() As Integer
            Get
                Return Me.VrstaCijeneField
            End Get
            Set
                If (Me.VrstaCijeneField.Equals(value) <> true) Then
                    Me.VrstaCijeneField = value
                    Me.RaisePropertyChanged("VrstaCijene")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=23)>  _
        Public Property NazivAkcije() As String
            Get
                Return Me.NazivAkcijeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivAkcijeField, value) <> true) Then
                    Me.NazivAkcijeField = value
                    Me.RaisePropertyChanged("NazivAkcije")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The underscore is part of the element name ID_HH on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=24)>  _
        Public Property ID_HH() As Integer
            Get
                Return Me.ID_HHField
            End Get
            Set
                If (Me.ID_HHField.Equals(value) <> true) Then
                    Me.ID_HHField = value
                    Me.RaisePropertyChanged("ID_HH")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Opis1 through Opis5 are optional strings at Orders 25 to 29. Each is omitted when
        ''' Nothing and compared by reference in its setter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=25)>  _
        Public Property Opis1() As String
            Get
                Return Me.Opis1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Opis1Field, value) <> true) Then
                    Me.Opis1Field = value
                    Me.RaisePropertyChanged("Opis1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=26)>  _
        Public Property Opis2() As String
            Get
                Return Me.Opis2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Opis2Field, value) <> true) Then
                    Me.Opis2Field = value
                    Me.RaisePropertyChanged("Opis2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=27)>  _
        Public Property Opis3() As String
            Get
                Return Me.Opis3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Opis3Field, value) <> true) Then
                    Me.Opis3Field = value
                    Me.RaisePropertyChanged("Opis3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=28)>  _
        Public Property Opis4() As String
            Get
                Return Me.Opis4Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Opis4Field, value) <> true) Then
                    Me.Opis4Field = value
                    Me.RaisePropertyChanged("Opis4")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=29)>  _
        Public Property Opis5() As String
            Get
                Return Me.Opis5Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Opis5Field, value) <> true) Then
                    Me.Opis5Field = value
                    Me.RaisePropertyChanged("Opis5")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' No property here derives from another. UkIznos is stored exactly as assigned, and the
        ''' class does not recompute it from Iznos, Kolicina or the rates.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=30)>  _
        Public Property UkIznos() As Decimal
            Get
                Return Me.UkIznosField
            End Get
            Set
                If (Me.UkIznosField.Equals(value) <> true) Then
                    Me.UkIznosField = value
                    Me.RaisePropertyChanged("UkIznos")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=31)>  _
        Public Property PDVStopa() As Decimal
            Get
                Return Me.PDVStopaField
            End Get
            Set
                If (Me.PDVStopaField.Equals(value) <> true) Then
                    Me.PDVStopaField = value
                    Me.RaisePropertyChanged("PDVStopa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=32)>  _
        Public Property PPStopa() As Decimal
            Get
                Return Me.PPStopaField
            End Get
            Set
                If (Me.PPStopaField.Equals(value) <> true) Then
                    Me.PPStopaField = value
                    Me.RaisePropertyChanged("PPStopa")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Gratis is a plain Boolean that is always serialized. Setting it does not change any
        ''' price or amount field in this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=33)>  _
        Public Property Gratis() As Boolean
            Get
                Return Me.GratisField
            End Get
            Set
                If (Me.GratisField.Equals(value) <> true) Then
                    Me.GratisField = value
                    Me.RaisePropertyChanged("Gratis")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=34)>  _
        Public Property IDOper() As Integer
            Get
                Return Me.IDOperField
            End Get
            Set
                If (Me.IDOperField.Equals(value) <> true) Then
                    Me.IDOperField = value
                    Me.RaisePropertyChanged("IDOper")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' BrStavkeVeza is the same Long type as BrStavke. The class stores any value and does not
        ''' check it against another instance's BrStavke.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=35)>  _
        Public Property BrStavkeVeza() As Long
            Get
                Return Me.BrStavkeVezaField
            End Get
            Set
                If (Me.BrStavkeVezaField.Equals(value) <> true) Then
                    Me.BrStavkeVezaField = value
                    Me.RaisePropertyChanged("BrStavkeVeza")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=36)>  _
        Public Property MalaPorcija() As Boolean
            Get
                Return Me.MalaPorcijaField
            End Get
            Set
                If (Me.MalaPorcijaField.Equals(value) <> true) Then
                    Me.MalaPorcijaField = value
                    Me.RaisePropertyChanged("MalaPorcija")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The members suffixed 22 (IDArtikla22, Kolicina22, Naziv22, MPC22) are non-nullable apart
        ''' from the string, so they read as 0 when unset and are still written, at Orders 37 to 40.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=37)>  _
        Public Property IDArtikla22() As Long
            Get
                Return Me.IDArtikla22Field
            End Get
            Set
                If (Me.IDArtikla22Field.Equals(value) <> true) Then
                    Me.IDArtikla22Field = value
                    Me.RaisePropertyChanged("IDArtikla22")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=38)>  _
        Public Property Kolicina22() As Decimal
            Get
                Return Me.Kolicina22Field
            End Get
            Set
                If (Me.Kolicina22Field.Equals(value) <> true) Then
                    Me.Kolicina22Field = value
                    Me.RaisePropertyChanged("Kolicina22")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Naziv22 follows the optional-string pattern: it is omitted when Nothing and its setter
        ''' compares by reference.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=39)>  _
        Public Property Naziv22() As String
            Get
                Return Me.Naziv22Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Naziv22Field, value) <> true) Then
                    Me.Naziv22Field = value
                    Me.RaisePropertyChanged("Naziv22")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=40)>  _
        Public Property MPC22() As Decimal
            Get
                Return Me.MPC22Field
            End Get
            Set
                If (Me.MPC22Field.Equals(value) <> true) Then
                    Me.MPC22Field = value
                    Me.RaisePropertyChanged("MPC22")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=41)>  _
        Public Property gantner_id() As Integer
            Get
                Return Me.gantner_idField
            End Get
            Set
                If (Me.gantner_idField.Equals(value) <> true) Then
                    Me.gantner_idField = value
                    Me.RaisePropertyChanged("gantner_id")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same notification event as in RacuniPorezi. Listeners on one instance hear only that
        ''' instance's changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every RacuniS setter calls this after storing the new value, so a handler that reads the
        ''' property sees the updated value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the DohvatiXMLPodatkeTablice request. IsWrapped:=False means no element
    ''' is emitted for this class itself, so the body member's element, DohvatiXMLPodatkeTablice,
    ''' becomes the direct child of the SOAP body. EditorBrowsable(Advanced) hides the type from
    ''' default IntelliSense lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class DohvatiXMLPodatkeTabliceRequest
        
        ''' <summary>
        ''' The body member's Name and Namespace decide the element the service sees, so changing
        ''' either breaks matching on the service side. As the only body member, it has Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DohvatiXMLPodatkeTablice", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequestBody
        
        ''' <summary>
        ''' The parameterless constructor leaves Body as Nothing until it is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This constructor stores the given body reference as it is, so later changes to that body
        ''' object show up in this message.
        ''' </summary>
        Public Sub New(ByVal Body As srv_maticni_podaci.DohvatiXMLPodatkeTabliceRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract for the request payload. It sets no Name, so its contract name is the class
    ''' name, but when it is sent as Body the element name comes from the MessageBodyMember on the
    ''' request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DohvatiXMLPodatkeTabliceRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue(False) means nazivBaze and nazivTablice are left out of the XML when
        ''' Nothing. nazivBaze is written before nazivTablice because of Order 0 and 1.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public nazivBaze As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public nazivTablice As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This constructor fills both fields in one step. Passing Nothing for either makes that
        ''' element disappear from the sent XML.
        ''' </summary>
        Public Sub New(ByVal nazivBaze As String, ByVal nazivTablice As String)
            MyBase.New
            Me.nazivBaze = nazivBaze
            Me.nazivTablice = nazivTablice
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped message contract for the reply. Its single body member is read from the
    ''' DohvatiXMLPodatkeTabliceResponse element of the SOAP body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class DohvatiXMLPodatkeTabliceResponse
        
        ''' <summary>
        ''' The reply's body element must carry this name and namespace for Body to be filled from
        ''' it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DohvatiXMLPodatkeTabliceResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As srv_maticni_podaci.DohvatiXMLPodatkeTabliceResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As srv_maticni_podaci.DohvatiXMLPodatkeTabliceResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DohvatiXMLPodatkeTabliceResponseBody
        
        ''' <summary>
        ''' The result arrives as one string. With EmitDefaultValue(False), a reply that omits the
        ''' element leaves it Nothing, so callers see Nothing rather than an empty string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public DohvatiXMLPodatkeTabliceResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This constructor stores the string directly, and no parsing of the text happens in this
        ''' class.
        ''' </summary>
        Public Sub New(ByVal DohvatiXMLPodatkeTabliceResult As String)
            MyBase.New
            Me.DohvatiXMLPodatkeTabliceResult = DohvatiXMLPodatkeTabliceResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped message contract for the DodajZapis request, built the same way as the
    ''' DohvatiXMLPodatkeTablice request: one Body member and two constructors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class DodajZapisRequest
        
        ''' <summary>
        ''' The body is written as the DodajZapis element in the tempuri.org namespace, directly
        ''' under the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DodajZapis", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As srv_maticni_podaci.DodajZapisRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the supplied body reference so the message carries that payload when it is sent.
        ''' </summary>
        Public Sub New(ByVal Body As srv_maticni_podaci.DodajZapisRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace
