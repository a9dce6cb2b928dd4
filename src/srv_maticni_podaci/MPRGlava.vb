' Defines a serializable record that carries a long list of scalar values together with six arrays
' of records of other contract types, exchanged as XML by the DataContractSerializer under the
' contract name MPRGlava. Each public property wraps one private backing field. Its getter returns
' the field, and its setter stores a new value only when that value differs from the current one,
' then raises PropertyChanged with the property's own name. Serialization reads and writes through
' these properties in the sequence fixed by the Order values, with ID first and the six arrays
' last. Elements received from a peer that match no property are kept in ExtensionData, so they
' survive a read-and-write round trip.
Option Strict Off
Option Explicit On

Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' DataContractAttribute limits the wire format to members marked DataMember. Private fields
    ''' such as the event's backing delegate are therefore not written by the
    ''' DataContractSerializer. The Name and Namespace given here, not the Visual Basic class name,
    ''' are what a peer's XML must match, so changing either string breaks exchange with existing
    ''' peers. SerializableAttribute also lets field-based formatters handle the class; those ignore
    ''' DataMember and work on the private fields directly. DebuggerStepThrough makes the debugger
    ''' step over every accessor below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MPRGlava", [Namespace]:="http://tempuri.org/")>  _
    Public Class MPRGlava
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds whatever the serializer could not match to a property. NonSerialized makes
        ''' field-based formatters skip it, while the DataContractSerializer reaches it only through
        ''' the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Backing store for ID. Like every non-nullable value field here, it starts at zero in a
        ''' new instance, and that zero is written out rather than omitted, because EmitDefaultValue
        ''' is left at its default.
        ''' </summary>
        Private IDField As Long
        
        ''' <summary>
        ''' Nullable, so the member can express "no value". Nothing is written as an element marked
        ''' nil, which still satisfies IsRequired because the element itself is present.
        ''' </summary>
        Private GodinaField As System.Nullable(Of Integer)

        Private MTField As System.Nullable(Of Integer)
        
        Private KasaField As System.Nullable(Of Integer)
        
        Private ZField As System.Nullable(Of Integer)
        
        Private BrRacunaField As System.Nullable(Of Long)
        
        Private DatumField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' OptionalField matters only to field-based formatters: a stream that lacks this field
        ''' deserializes with the field left Nothing instead of being rejected. Every String and
        ''' array field in the class carries this marking, and no value-type field does.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SatField As String
        
        Private DatumRacunaField As System.Nullable(Of Date)
        
        Private OperaterField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Not Nullable, unlike most numeric fields around it. It cannot say "absent", so an unset
        ''' record sends zero and reads back zero, indistinguishable from a real zero.
        ''' </summary>
        Private KupacField As Long
        
        Private BrojR1Field As System.Nullable(Of Long)
        
        ''' <summary>
        ''' Decimal keeps a scale as well as a value. What ends up stored depends on the setter's
        ''' equality check, as traced at the Popust setter.
        ''' </summary>
        Private PopustField As Decimal
        
        Private StolField As System.Nullable(Of Integer)
        
        Private VrstaReprezField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LoyaltyField As String
        
        Private KonobarField As System.Nullable(Of Integer)
        
        Private VrstaCijeneField As System.Nullable(Of Integer)
        
        Private ZBOField As System.Nullable(Of Long)
        
        ''' <summary>
        ''' A Nullable Boolean has three states, True, False and Nothing. Code that tests it must
        ''' handle Nothing explicitly, because a bare If on Nothing does not behave like False in
        ''' every context.
        ''' </summary>
        Private ExportZakljField As System.Nullable(Of Boolean)
        
        Private FakturiranoField As System.Nullable(Of Boolean)
        
        Private BrojFaktureField As System.Nullable(Of Long)
        
        Private DatumFaktureField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserFaktureField As String
        
        Private ExportField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NapomenaField As String
        
        ''' <summary>
        ''' A plain Integer, while the nearby invoice number and date fields are Nullable. A record
        ''' with no value here therefore carries zero rather than nil.
        ''' </summary>
        Private GodinaFaktureField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TekstField As String
        
        Private DostavaField As Boolean
        
        Private DostavljacField As Integer
        
        Private InfokomStatusField As Integer
        
        Private BezPorezaField As Boolean
        
        Private TecajField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DrugaValutaField As String
        
        Private SmjenaField As Integer
        
        Private KonobarZakljucenField As Boolean
        
        Private StornoField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipGostaField As String
        
        Private SankField As Integer
        
        Private StornoVezaIDField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZKIField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private JIRField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ParagonBrRacunField As String
        
        Private SmartCommStatusField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivStolaField As String
        
        Private USusPDVField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDPozivaField As String
        
        Private LoyalityRucnoIDField As Long
        
        Private IDRezervacijeField As Long
        
        Private PredujamField As Boolean
        
        Private PDVOslIDField As Integer
        
        Private OrdermanField As Boolean
        
        Private IDNovcanikaField As Long
        
        Private OperaterFakturiraoField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Kupac2Field As String
        
        Private IDOperStornoField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RazlogStornaField As String
        
        Private PDV2DostavaField As Boolean
        
        Private MTFaktureField As Long
        
        Private PrepaidStatusField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrepaidKarticaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrepaidIDPartneraField As String
        
        Private PrepaidPravniSubField As Integer
        
        Private ADCentCampaignIDField As Integer
        
        Private SmartSRVStatusField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrepaidAuthCodeField As String
        
        Private MOL_BrojTransakcijeField As Integer
        
        ''' <summary>
        ''' This field and the five array fields after it hold references. The getter hands out the
        ''' stored array itself, so writing an element through it changes this record directly and
        ''' raises no PropertyChanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRIdentField() As MPRIdent
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRMenuField() As MPRMenu
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRNormField() As MPRNorm
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRPlacanjaField() As MPRPlacanja
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRPoreziField() As MPRPorezi
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoMPRStavkeField() As MPRStavke
        
        ''' <summary>
        ''' While reading, the serializer fills this with every element it could not match to a
        ''' member; while writing, it emits those elements again. A record from a peer that knows
        ''' extra members can therefore pass through this code unchanged. Setting this property
        ''' raises no PropertyChanged. Assigning one record's ExtensionData to another shares the
        ''' same object rather than duplicating it.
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
        ''' ID sets no Order. Members without one come before all ordered members, so ID is always
        ''' the first element. With IsRequired true, a message that lacks an ID element fails to
        ''' deserialize instead of silently producing zero.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Equals compares numbers by value. Assigning 42 over a stored 42 leaves the field
                ' untouched and raises nothing; assigning 43 stores it and notifies. The same
                ' pattern guards every value-type property below.
                If (Me.IDField.Equals(value) <> true) Then
                    ' Deserialization assigns members through these setters too, so any logic
                    ' added to a setter runs for every incoming record as well as for application
                    ' code.
                    Me.IDField = value
                    ' The literal must equal the property name exactly, because listeners identify
                    ' the changed property by this string. Renaming a property without changing
                    ' its literal leaves bound views showing stale values.
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order numbers run consecutively from 1 to 72 after ID. The reader expects elements in
        ''' this sequence, and an element that arrives out of place is not matched to its member,
        ''' which for a required member ends in a deserialization error. Any added member needs an
        ''' Order that places it where peers send it.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property Godina() As Global.System.Nullable(Of Integer)
            Get
                Return Me.GodinaField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal and otherwise compares the
                ' contained integers. With the field at Nothing, assigning Nothing changes
                ' nothing, but assigning 0 stores and notifies, because an empty value differs
                ' from zero. Assigning 7 over a stored 7 does nothing.
                If (Me.GodinaField.Equals(value) <> true) Then
                    Me.GodinaField = value
                    Me.RaisePropertyChanged("Godina")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property MT() As Global.System.Nullable(Of Integer)
            Get
                Return Me.MTField
            End Get
            Set
                If (Me.MTField.Equals(value) <> true) Then
                    Me.MTField = value
                    Me.RaisePropertyChanged("MT")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property Kasa() As Global.System.Nullable(Of Integer)
            Get
                Return Me.KasaField
            End Get
            Set
                If (Me.KasaField.Equals(value) <> true) Then
                    Me.KasaField = value
                    Me.RaisePropertyChanged("Kasa")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Z() As Global.System.Nullable(Of Integer)
            Get
                Return Me.ZField
            End Get
            Set
                If (Me.ZField.Equals(value) <> true) Then
                    Me.ZField = value
                    Me.RaisePropertyChanged("Z")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Uses Nullable Long rather than Integer, so values beyond the Integer range round-trip
        ''' without loss.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property BrRacuna() As Global.System.Nullable(Of Long)
            Get
                Return Me.BrRacunaField
            End Get
            Set
                If (Me.BrRacunaField.Equals(value) <> true) Then
                    Me.BrRacunaField = value
                    Me.RaisePropertyChanged("BrRacuna")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' DateTime equality compares ticks and ignores Kind. A value with the same ticks but a
        ''' different Kind counts as unchanged: it is not stored, no event fires, and the earlier
        ''' Kind is what gets serialized later.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property Datum() As Global.System.Nullable(Of Date)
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
        
        ''' <summary>
        ''' EmitDefaultValue false means only Nothing is left out of the XML. Any non-Nothing
        ''' string, including a zero-length one, is written. On reading, an absent element leaves
        ''' the property Nothing, so callers must allow for Nothing.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property Sat() As String
            Get
                Return Me.SatField
            End Get
            Set
                ' Strings are compared by reference, not by content. Assigning the very same
                ' instance does nothing. Assigning an equal string built separately, for example
                ' by concatenation at run time, stores it and raises PropertyChanged even though
                ' the text did not change.
                If (Object.ReferenceEquals(Me.SatField, value) <> true) Then
                    Me.SatField = value
                    Me.RaisePropertyChanged("Sat")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=8)>  _
        Public Property DatumRacuna() As Global.System.Nullable(Of Date)
            Get
                Return Me.DatumRacunaField
            End Get
            Set
                If (Me.DatumRacunaField.Equals(value) <> true) Then
                    Me.DatumRacunaField = value
                    Me.RaisePropertyChanged("DatumRacuna")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=9)>  _
        Public Property Operater() As Global.System.Nullable(Of Integer)
            Get
                Return Me.OperaterField
            End Get
            Set
                If (Me.OperaterField.Equals(value) <> true) Then
                    Me.OperaterField = value
                    Me.RaisePropertyChanged("Operater")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required and non-nullable, so every message must contain this element. A record whose
        ''' value was never set still sends zero and passes validation on the receiving side.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=10)>  _
        Public Property Kupac() As Long
            Get
                Return Me.KupacField
            End Get
            Set
                If (Me.KupacField.Equals(value) <> true) Then
                    Me.KupacField = value
                    Me.RaisePropertyChanged("Kupac")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=11)>  _
        Public Property BrojR1() As Global.System.Nullable(Of Long)
            Get
                Return Me.BrojR1Field
            End Get
            Set
                If (Me.BrojR1Field.Equals(value) <> true) Then
                    Me.BrojR1Field = value
                    Me.RaisePropertyChanged("BrojR1")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal scale is kept by the serializer, so 5.0 and 5.00 appear as written.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=12)>  _
        Public Property Popust() As Decimal
            Get
                Return Me.PopustField
            End Get
            Set
                ' Decimal Equals ignores scale. With 5.0 stored, assigning 5.00 is judged equal,
                ' so the field keeps 5.0 with one decimal place, no event fires, and 5.0 is what
                ' gets serialized.
                If (Me.PopustField.Equals(value) <> true) Then
                    Me.PopustField = value
                    Me.RaisePropertyChanged("Popust")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=13)>  _
        Public Property Stol() As Global.System.Nullable(Of Integer)
            Get
                Return Me.StolField
            End Get
            Set
                If (Me.StolField.Equals(value) <> true) Then
                    Me.StolField = value
                    Me.RaisePropertyChanged("Stol")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=14)>  _
        Public Property VrstaReprez() As Global.System.Nullable(Of Integer)
            Get
                Return Me.VrstaReprezField
            End Get
            Set
                If (Me.VrstaReprezField.Equals(value) <> true) Then
                    Me.VrstaReprezField = value
                    Me.RaisePropertyChanged("VrstaReprez")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=15)>  _
        Public Property Loyalty() As String
            Get
                Return Me.LoyaltyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LoyaltyField, value) <> true) Then
                    Me.LoyaltyField = value
                    Me.RaisePropertyChanged("Loyalty")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=16)>  _
        Public Property Konobar() As Global.System.Nullable(Of Integer)
            Get
                Return Me.KonobarField
            End Get
            Set
                If (Me.KonobarField.Equals(value) <> true) Then
                    Me.KonobarField = value
                    Me.RaisePropertyChanged("Konobar")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=17)>  _
        Public Property VrstaCijene() As Global.System.Nullable(Of Integer)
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
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=18)>  _
        Public Property ZBO() As Global.System.Nullable(Of Long)
            Get
                Return Me.ZBOField
            End Get
            Set
                If (Me.ZBOField.Equals(value) <> true) Then
                    Me.ZBOField = value
                    Me.RaisePropertyChanged("ZBO")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here is sent as a nil element, distinct from False. A receiver that maps this to
        ''' a plain Boolean has to choose how to treat the nil case.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=19)>  _
        Public Property ExportZaklj() As Global.System.Nullable(Of Boolean)
            Get
                Return Me.ExportZakljField
            End Get
            Set
                If (Me.ExportZakljField.Equals(value) <> true) Then
                    Me.ExportZakljField = value
                    Me.RaisePropertyChanged("ExportZaklj")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The setter's Nullable Equals makes False over Nothing a change and Nothing over False a
        ''' change, so toggling between the empty state and False raises an event each time.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=20)>  _
        Public Property Fakturirano() As Global.System.Nullable(Of Boolean)
            Get
                Return Me.FakturiranoField
            End Get
            Set
                If (Me.FakturiranoField.Equals(value) <> true) Then
                    Me.FakturiranoField = value
                    Me.RaisePropertyChanged("Fakturirano")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable Long, whereas the neighbouring year-like member GodinaFakture is a plain
        ''' Integer. The two cannot both represent "not set" in the same way: this one uses nil, the
        ''' other uses zero.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=21)>  _
        Public Property BrojFakture() As Global.System.Nullable(Of Long)
            Get
                Return Me.BrojFaktureField
            End Get
            Set
                If (Me.BrojFaktureField.Equals(value) <> true) Then
                    Me.BrojFaktureField = value
                    Me.RaisePropertyChanged("BrojFakture")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=22)>  _
        Public Property DatumFakture() As Global.System.Nullable(Of Date)
            Get
                Return Me.DatumFaktureField
            End Get
            Set
                If (Me.DatumFaktureField.Equals(value) <> true) Then
                    Me.DatumFaktureField = value
                    Me.RaisePropertyChanged("DatumFakture")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=23)>  _
        Public Property UserFakture() As String
            Get
                Return Me.UserFaktureField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserFaktureField, value) <> true) Then
                    Me.UserFaktureField = value
                    Me.RaisePropertyChanged("UserFakture")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Like every Nullable Boolean member here, it must be present in incoming XML, either with
        ''' a value or as nil.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=24)>  _
        Public Property Export() As Global.System.Nullable(Of Boolean)
            Get
                Return Me.ExportField
            End Get
            Set
                If (Me.ExportField.Equals(value) <> true) Then
                    Me.ExportField = value
                    Me.RaisePropertyChanged("Export")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=25)>  _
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
        ''' Zero is a legal stored value and the only representation of "not set" this member has.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=26)>  _
        Public Property GodinaFakture() As Integer
            Get
                Return Me.GodinaFaktureField
            End Get
            Set
                If (Me.GodinaFaktureField.Equals(value) <> true) Then
                    Me.GodinaFaktureField = value
                    Me.RaisePropertyChanged("GodinaFakture")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=27)>  _
        Public Property Tekst() As String
            Get
                Return Me.TekstField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TekstField, value) <> true) Then
                    Me.TekstField = value
                    Me.RaisePropertyChanged("Tekst")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A plain Boolean. False is always written, so the receiver cannot tell "not set" from an
        ''' explicit False.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=28)>  _
        Public Property Dostava() As Boolean
            Get
                Return Me.DostavaField
            End Get
            Set
                If (Me.DostavaField.Equals(value) <> true) Then
                    Me.DostavaField = value
                    Me.RaisePropertyChanged("Dostava")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=29)>  _
        Public Property Dostavljac() As Integer
            Get
                Return Me.DostavljacField
            End Get
            Set
                If (Me.DostavljacField.Equals(value) <> true) Then
                    Me.DostavljacField = value
                    Me.RaisePropertyChanged("Dostavljac")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=30)>  _
        Public Property InfokomStatus() As Integer
            Get
                Return Me.InfokomStatusField
            End Get
            Set
                If (Me.InfokomStatusField.Equals(value) <> true) Then
                    Me.InfokomStatusField = value
                    Me.RaisePropertyChanged("InfokomStatus")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=31)>  _
        Public Property BezPoreza() As Boolean
            Get
                Return Me.BezPorezaField
            End Get
            Set
                If (Me.BezPorezaField.Equals(value) <> true) Then
                    Me.BezPorezaField = value
                    Me.RaisePropertyChanged("BezPoreza")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required Decimal starting at zero. A record built without setting it sends 0, so any
        ''' code that divides by this value must handle zero itself.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=32)>  _
        Public Property Tecaj() As Decimal
            Get
                Return Me.TecajField
            End Get
            Set
                If (Me.TecajField.Equals(value) <> true) Then
                    Me.TecajField = value
                    Me.RaisePropertyChanged("Tecaj")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=33)>  _
        Public Property DrugaValuta() As String
            Get
                Return Me.DrugaValutaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DrugaValutaField, value) <> true) Then
                    Me.DrugaValutaField = value
                    Me.RaisePropertyChanged("DrugaValuta")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=34)>  _
        Public Property Smjena() As Integer
            Get
                Return Me.SmjenaField
            End Get
            Set
                If (Me.SmjenaField.Equals(value) <> true) Then
                    Me.SmjenaField = value
                    Me.RaisePropertyChanged("Smjena")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=35)>  _
        Public Property KonobarZakljucen() As Boolean
            Get
                Return Me.KonobarZakljucenField
            End Get
            Set
                If (Me.KonobarZakljucenField.Equals(value) <> true) Then
                    Me.KonobarZakljucenField = value
                    Me.RaisePropertyChanged("KonobarZakljucen")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same Decimal behaviour as Popust: an assignment that differs only in trailing zeros is
        ''' treated as no change.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=36)>  _
        Public Property Storno() As Decimal
            Get
                Return Me.StornoField
            End Get
            Set
                If (Me.StornoField.Equals(value) <> true) Then
                    Me.StornoField = value
                    Me.RaisePropertyChanged("Storno")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=37)>  _
        Public Property TipGosta() As String
            Get
                Return Me.TipGostaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipGostaField, value) <> true) Then
                    Me.TipGostaField = value
                    Me.RaisePropertyChanged("TipGosta")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=38)>  _
        Public Property Sank() As Integer
            Get
                Return Me.SankField
            End Get
            Set
                If (Me.SankField.Equals(value) <> true) Then
                    Me.SankField = value
                    Me.RaisePropertyChanged("Sank")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A non-nullable Long. The absence of a linked record can only be expressed as zero here,
        ''' never as nil.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=39)>  _
        Public Property StornoVezaID() As Long
            Get
                Return Me.StornoVezaIDField
            End Get
            Set
                If (Me.StornoVezaIDField.Equals(value) <> true) Then
                    Me.StornoVezaIDField = value
                    Me.RaisePropertyChanged("StornoVezaID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional string. When Nothing, the element is omitted entirely, and the next element a
        ''' reader sees is JIR or a later member.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=40)>  _
        Public Property ZKI() As String
            Get
                Return Me.ZKIField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZKIField, value) <> true) Then
                    Me.ZKIField = value
                    Me.RaisePropertyChanged("ZKI")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Element names come from property names, so this member appears as JIR in the XML under
        ''' the contract namespace. Renaming the property changes the wire name as well.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=41)>  _
        Public Property JIR() As String
            Get
                Return Me.JIRField
            End Get
            Set
                If (Object.ReferenceEquals(Me.JIRField, value) <> true) Then
                    Me.JIRField = value
                    Me.RaisePropertyChanged("JIR")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=42)>  _
        Public Property ParagonBrRacun() As String
            Get
                Return Me.ParagonBrRacunField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ParagonBrRacunField, value) <> true) Then
                    Me.ParagonBrRacunField = value
                    Me.RaisePropertyChanged("ParagonBrRacun")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=43)>  _
        Public Property SmartCommStatus() As Integer
            Get
                Return Me.SmartCommStatusField
            End Get
            Set
                If (Me.SmartCommStatusField.Equals(value) <> true) Then
                    Me.SmartCommStatusField = value
                    Me.RaisePropertyChanged("SmartCommStatus")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=44)>  _
        Public Property NazivStola() As String
            Get
                Return Me.NazivStolaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivStolaField, value) <> true) Then
                    Me.NazivStolaField = value
                    Me.RaisePropertyChanged("NazivStola")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=45)>  _
        Public Property USusPDV() As Boolean
            Get
                Return Me.USusPDVField
            End Get
            Set
                If (Me.USusPDVField.Equals(value) <> true) Then
                    Me.USusPDVField = value
                    Me.RaisePropertyChanged("USusPDV")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=46)>  _
        Public Property IDPoziva() As String
            Get
                Return Me.IDPozivaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDPozivaField, value) <> true) Then
                    Me.IDPozivaField = value
                    Me.RaisePropertyChanged("IDPoziva")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The element name follows this property name letter for letter, including spelling that
        ''' differs from the Loyalty member. Correcting the spelling here would stop peers' elements
        ''' from matching.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=47)>  _
        Public Property LoyalityRucnoID() As Long
            Get
                Return Me.LoyalityRucnoIDField
            End Get
            Set
                If (Me.LoyalityRucnoIDField.Equals(value) <> true) Then
                    Me.LoyalityRucnoIDField = value
                    Me.RaisePropertyChanged("LoyalityRucnoID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=48)>  _
        Public Property IDRezervacije() As Long
            Get
                Return Me.IDRezervacijeField
            End Get
            Set
                If (Me.IDRezervacijeField.Equals(value) <> true) Then
                    Me.IDRezervacijeField = value
                    Me.RaisePropertyChanged("IDRezervacije")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=49)>  _
        Public Property Predujam() As Boolean
            Get
                Return Me.PredujamField
            End Get
            Set
                If (Me.PredujamField.Equals(value) <> true) Then
                    Me.PredujamField = value
                    Me.RaisePropertyChanged("Predujam")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=50)>  _
        Public Property PDVOslID() As Integer
            Get
                Return Me.PDVOslIDField
            End Get
            Set
                If (Me.PDVOslIDField.Equals(value) <> true) Then
                    Me.PDVOslIDField = value
                    Me.RaisePropertyChanged("PDVOslID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=51)>  _
        Public Property Orderman() As Boolean
            Get
                Return Me.OrdermanField
            End Get
            Set
                If (Me.OrdermanField.Equals(value) <> true) Then
                    Me.OrdermanField = value
                    Me.RaisePropertyChanged("Orderman")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=52)>  _
        Public Property IDNovcanika() As Long
            Get
                Return Me.IDNovcanikaField
            End Get
            Set
                If (Me.IDNovcanikaField.Equals(value) <> true) Then
                    Me.IDNovcanikaField = value
                    Me.RaisePropertyChanged("IDNovcanika")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declared Long, while Operater is Nullable Integer. With Option Strict Off, assigning one
        ''' to the other compiles through an implicit conversion and can throw OverflowException at
        ''' run time when a Long value exceeds the Integer range.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=53)>  _
        Public Property OperaterFakturirao() As Long
            Get
                Return Me.OperaterFakturiraoField
            End Get
            Set
                If (Me.OperaterFakturiraoField.Equals(value) <> true) Then
                    Me.OperaterFakturiraoField = value
                    Me.RaisePropertyChanged("OperaterFakturirao")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=54)>  _
        Public Property Kupac2() As String
            Get
                Return Me.Kupac2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Kupac2Field, value) <> true) Then
                    Me.Kupac2Field = value
                    Me.RaisePropertyChanged("Kupac2")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=55)>  _
        Public Property IDOperStorno() As Long
            Get
                Return Me.IDOperStornoField
            End Get
            Set
                If (Me.IDOperStornoField.Equals(value) <> true) Then
                    Me.IDOperStornoField = value
                    Me.RaisePropertyChanged("IDOperStorno")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=56)>  _
        Public Property RazlogStorna() As String
            Get
                Return Me.RazlogStornaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RazlogStornaField, value) <> true) Then
                    Me.RazlogStornaField = value
                    Me.RaisePropertyChanged("RazlogStorna")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=57)>  _
        Public Property PDV2Dostava() As Boolean
            Get
                Return Me.PDV2DostavaField
            End Get
            Set
                If (Me.PDV2DostavaField.Equals(value) <> true) Then
                    Me.PDV2DostavaField = value
                    Me.RaisePropertyChanged("PDV2Dostava")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declared Long, while MT is Nullable Integer. Copying this value into MT relies on the
        ''' same implicit narrowing that Option Strict Off allows.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=58)>  _
        Public Property MTFakture() As Long
            Get
                Return Me.MTFaktureField
            End Get
            Set
                If (Me.MTFaktureField.Equals(value) <> true) Then
                    Me.MTFaktureField = value
                    Me.RaisePropertyChanged("MTFakture")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=59)>  _
        Public Property PrepaidStatus() As Integer
            Get
                Return Me.PrepaidStatusField
            End Get
            Set
                If (Me.PrepaidStatusField.Equals(value) <> true) Then
                    Me.PrepaidStatusField = value
                    Me.RaisePropertyChanged("PrepaidStatus")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=60)>  _
        Public Property PrepaidKartica() As String
            Get
                Return Me.PrepaidKarticaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrepaidKarticaField, value) <> true) Then
                    Me.PrepaidKarticaField = value
                    Me.RaisePropertyChanged("PrepaidKartica")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=61)>  _
        Public Property PrepaidIDPartnera() As String
            Get
                Return Me.PrepaidIDPartneraField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrepaidIDPartneraField, value) <> true) Then
                    Me.PrepaidIDPartneraField = value
                    Me.RaisePropertyChanged("PrepaidIDPartnera")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=62)>  _
        Public Property PrepaidPravniSub() As Integer
            Get
                Return Me.PrepaidPravniSubField
            End Get
            Set
                If (Me.PrepaidPravniSubField.Equals(value) <> true) Then
                    Me.PrepaidPravniSubField = value
                    Me.RaisePropertyChanged("PrepaidPravniSub")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=63)>  _
        Public Property ADCentCampaignID() As Integer
            Get
                Return Me.ADCentCampaignIDField
            End Get
            Set
                If (Me.ADCentCampaignIDField.Equals(value) <> true) Then
                    Me.ADCentCampaignIDField = value
                    Me.RaisePropertyChanged("ADCentCampaignID")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=64)>  _
        Public Property SmartSRVStatus() As Integer
            Get
                Return Me.SmartSRVStatusField
            End Get
            Set
                If (Me.SmartSRVStatusField.Equals(value) <> true) Then
                    Me.SmartSRVStatusField = value
                    Me.RaisePropertyChanged("SmartSRVStatus")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=65)>  _
        Public Property PrepaidAuthCode() As String
            Get
                Return Me.PrepaidAuthCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrepaidAuthCodeField, value) <> true) Then
                    Me.PrepaidAuthCodeField = value
                    Me.RaisePropertyChanged("PrepaidAuthCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The underscore is part of the element name, so peers must send the name exactly as
        ''' written here.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=66)>  _
        Public Property MOL_BrojTransakcije() As Integer
            Get
                Return Me.MOL_BrojTransakcijeField
            End Get
            Set
                If (Me.MOL_BrojTransakcijeField.Equals(value) <> true) Then
                    Me.MOL_BrojTransakcijeField = value
                    Me.RaisePropertyChanged("MOL_BrojTransakcije")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' EmitDefaultValue false on an array: Nothing is omitted, while an empty array is written
        ''' as an empty element. After reading, an absent element leaves the property Nothing rather
        ''' than an empty array, so loops over it must check for Nothing first.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=67)>  _
        Public Property VezanoMPRIdent() As MPRIdent()
            Get
                Return Me.VezanoMPRIdentField
            End Get
            Set
                ' Arrays are compared by reference. Assigning a new array with identical contents
                ' raises PropertyChanged, while changing elements of the current array raises
                ' nothing.
                If (Object.ReferenceEquals(Me.VezanoMPRIdentField, value) <> true) Then
                    Me.VezanoMPRIdentField = value
                    Me.RaisePropertyChanged("VezanoMPRIdent")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=68)>  _
        Public Property VezanoMPRMenu() As MPRMenu()
            Get
                Return Me.VezanoMPRMenuField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoMPRMenuField, value) <> true) Then
                    Me.VezanoMPRMenuField = value
                    Me.RaisePropertyChanged("VezanoMPRMenu")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=69)>  _
        Public Property VezanoMPRNorm() As MPRNorm()
            Get
                Return Me.VezanoMPRNormField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoMPRNormField, value) <> true) Then
                    Me.VezanoMPRNormField = value
                    Me.RaisePropertyChanged("VezanoMPRNorm")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=70)>  _
        Public Property VezanoMPRPlacanja() As MPRPlacanja()
            Get
                Return Me.VezanoMPRPlacanjaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoMPRPlacanjaField, value) <> true) Then
                    Me.VezanoMPRPlacanjaField = value
                    Me.RaisePropertyChanged("VezanoMPRPlacanja")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=71)>  _
        Public Property VezanoMPRPorezi() As MPRPorezi()
            Get
                Return Me.VezanoMPRPoreziField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoMPRPoreziField, value) <> true) Then
                    Me.VezanoMPRPoreziField = value
                    Me.RaisePropertyChanged("VezanoMPRPorezi")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 72 is the highest value, so this array is the last element of the record. A new
        ''' member appended after it would take Order 73.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=72)>  _
        Public Property VezanoMPRStavke() As MPRStavke()
            Get
                Return Me.VezanoMPRStavkeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoMPRStavkeField, value) <> true) Then
                    Me.VezanoMPRStavkeField = value
                    Me.RaisePropertyChanged("VezanoMPRStavke")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Not a DataMember, so subscriptions are never part of the XML. A freshly deserialized
        ''' record starts with no handlers attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes can raise notifications for their own members. RaiseEvent
        ''' does nothing when no handler is attached. Otherwise the handlers run synchronously on
        ''' the setter's thread, after the new value has been stored, and before the setter returns.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sends this instance as the sender, so one handler shared across many records can
            ' tell which record changed. A fresh arguments object is created for each
            ' notification.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
