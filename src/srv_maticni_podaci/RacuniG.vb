' Defines a data-contract record whose private backing fields are exposed as properties that
' DataContractSerializer reads and writes as XML elements under the RacuniG name, in the sequence
' set by each member's Order value. Each property setter compares the incoming value with the
' stored one. Only when they differ does it store the value and call RaisePropertyChanged, which
' fires PropertyChanged with that property's name so that bound listeners refresh. Elements
' received during deserialization that match no member are kept in ExtensionData and written back
' on the next serialization. Six array members carry related RacuniIdent, RacuniMenu, RacuniN,
' RacuniP, RacuniPorezi and RacuniS records inside the same message.
Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' The contract name and the tempuri.org namespace fix the element names on the wire, so both
    ''' sides must agree on this pair; renaming the class alone does not change what is sent.
    ''' DebuggerStepThrough makes the debugger step over these accessors, so a breakpoint inside one
    ''' is needed to stop there. Serializable additionally allows field-based binary serialization,
    ''' which is why individual fields carry NonSerialized or OptionalField.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniG", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class RacuniG
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the elements the serializer read but could not map to a member, so a
        ''' read-modify-write round trip keeps them. NonSerialized keeps it out of field-based
        ''' binary serialization, so such data survives only through the data contract path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' IDField has no Order on its member, and unordered members are written before all ordered
        ''' ones, so this element always comes first. A record whose ID was never set carries 0.
        ''' </summary>
        Private IDField As Long
        
        ''' <summary>
        ''' The Nullable fields can hold Nothing, which is distinct from 0. Setting 0 on a field
        ''' that holds Nothing therefore counts as a change and raises the event.
        ''' </summary>
        Private GodinaField As System.Nullable(Of Integer)
        
        Private MTField As System.Nullable(Of Integer)
        
        Private KasaField As System.Nullable(Of Integer)
        
        Private ZField As System.Nullable(Of Integer)
        
        Private BrRacunaField As System.Nullable(Of Long)
        
        Private DatumField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' OptionalField lets an older binary stream that lacks this field deserialize without
        ''' error, leaving the field Nothing. Every String and array field in this class carries it,
        ''' and no value-typed field does.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SatField As String
        
        Private DatumRacunaField As System.Nullable(Of Date)
        
        Private OperaterField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Unlike the Nullable fields above, KupacField is a plain Long and cannot express absence.
        ''' An unset record reads and sends 0 here.
        ''' </summary>
        Private KupacField As Long
        
        Private BrojR1Field As System.Nullable(Of Long)
        
        Private PopustField As Decimal
        
        Private StolField As System.Nullable(Of Integer)
        
        Private VrstaReprezField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LoyaltyField As String
        
        Private KonobarField As System.Nullable(Of Integer)
        
        Private VrstaCijeneField As System.Nullable(Of Integer)
        
        Private ZBOField As System.Nullable(Of Integer)
        
        Private FakturiranoField As Boolean
        
        Private BrojFaktureField As Long
        
        ''' <summary>
        ''' A plain Date that is never assigned holds DateTime.MinValue. Because its member is
        ''' required and keeps EmitDefaultValue at true, that minimum value is written to the wire
        ''' rather than omitted.
        ''' </summary>
        Private DatumFaktureField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserFaktureField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NapomenaField As String
        
        Private GodinaFaktureField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TekstField As String
        
        Private IDOrgField As Long
        
        Private DostavaField As Boolean
        
        Private DostavljacField As Integer
        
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
        ''' The related arrays are kept by reference. The setter stores the caller's array as is, so
        ''' later edits to its elements are visible here, and they raise no change event.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniIdentField() As RacuniIdent
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniMenuField() As RacuniMenu
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniNField() As RacuniN
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniPField() As RacuniP
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniPoreziField() As RacuniPorezi
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VezanoRacuniSField() As RacuniS
        
        ''' <summary>
        ''' Implements IExtensibleDataObject. DataContractSerializer fills this while reading and
        ''' emits its contents while writing. Its setter raises no PropertyChanged, unlike each data
        ''' member below, so bindings never see it change.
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
        ''' IsRequired with no Order makes ID mandatory and places it first. Deserializing a message
        ''' that lacks the ID element throws a SerializationException instead of leaving 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Long.Equals compares by value, so assigning the current ID again leaves the
                ' field untouched and sends no event.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required at Order 1. When the value is Nothing the element is still written, as an
        ''' explicit nil, because EmitDefaultValue keeps its default of true. A peer that drops the
        ''' element entirely makes deserialization fail.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property Godina() As System.Nullable(Of Integer)
            Get
                Return Me.GodinaField
            End Get
            Set
                ' Nullable.Equals treats two Nothing values as equal and Nothing versus any number
                ' as unequal. For example, moving from Nothing to 0 raises "Godina", moving from 0
                ' back to Nothing raises it again, and Nothing to Nothing raises nothing.
                If (Me.GodinaField.Equals(value) <> true) Then
                    Me.GodinaField = value
                    Me.RaisePropertyChanged("Godina")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order values, not the order of declarations in the source, fix the element sequence: MT
        ''' at 2 follows Godina at 1. A new member needs an Order that both sides of the exchange
        ''' use.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property MT() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' Required nullable member at Order 3. A missing element fails deserialization, while an
        ''' element marked nil yields Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property Kasa() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' Same nullable pattern at Order 4. The literal "Z" passed to RaisePropertyChanged must
        ''' match the property name exactly, or bindings listening for Z will not react.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Z() As System.Nullable(Of Integer)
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
        ''' Nullable Long at Order 5. Equals compares the wrapped Long by value, so replacing 42
        ''' with another 42 raises no event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property BrRacuna() As System.Nullable(Of Long)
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
        ''' Date equality compares ticks only. Assigning the same instant with a different
        ''' DateTimeKind therefore counts as no change, and the stored value keeps its earlier Kind,
        ''' which affects how it is serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property Datum() As System.Nullable(Of Date)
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
        ''' EmitDefaultValue false means a Nothing string is left out of the message entirely.
        ''' Reading a message without this element does not fail; the field simply stays Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property Sat() As String
            Get
                Return Me.SatField
            End Get
            Set
                ' Strings are compared by reference, not content. An equal string built separately
                ' counts as a change, replaces the stored instance and raises "Sat"; only the very
                ' same instance, or Nothing over Nothing, is skipped.
                If (Object.ReferenceEquals(Me.SatField, value) <> true) Then
                    Me.SatField = value
                    Me.RaisePropertyChanged("Sat")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required nullable date at Order 8. Leaving out the optional Sat element before it does
        ''' not shift its position, since position comes from the Order numbers.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=8)>  _
        Public Property DatumRacuna() As System.Nullable(Of Date)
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
        
        ''' <summary>
        ''' Nullable Integer at Order 9. As with the other nullable members, a value equal to the
        ''' stored one is filtered out by the Equals check before any event fires.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=9)>  _
        Public Property Operater() As System.Nullable(Of Integer)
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
        ''' Required plain Long at Order 10. Because it cannot be Nothing, a record built without
        ''' setting it sends 0, which a receiver cannot tell apart from a deliberate 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=10)>  _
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
        
        ''' <summary>
        ''' Nullable Long at Order 11, so unlike Kupac this member can send a nil element instead of
        ''' 0 when it has no value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=11)>  _
        Public Property BrojR1() As System.Nullable(Of Long)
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
        ''' Decimal equality ignores scale. With 1.0 stored, assigning 1.00 compares equal, so no
        ''' event fires and the field keeps its one-digit scale, which is what later formatting and
        ''' serialization will show.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=12)>  _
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
        
        ''' <summary>
        ''' Nullable at Order 13. Clearing a stored number to Nothing is a change and notifies
        ''' listeners.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=13)>  _
        Public Property Stol() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' Required nullable Integer at Order 14. It is written as nil when unset, never omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=14)>  _
        Public Property VrstaReprez() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' Optional string at Order 15. Only Nothing is omitted; any non-null string, however
        ''' short, is written as an element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=15)>  _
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
        
        ''' <summary>
        ''' The field is assigned before RaisePropertyChanged runs, so a handler reading Konobar
        ''' during the "Konobar" notification already sees the new value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=16)>  _
        Public Property Konobar() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' DataContractSerializer assigns data members through these setters during reading. A
        ''' freshly deserialized object has no handlers attached yet, so those assignments notify no
        ''' one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=17)>  _
        Public Property VrstaCijene() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' ZBO at Order 18 is the last Nullable member. From Order 19 on, value-typed members
        ''' always hold a concrete value, and only strings and arrays can be absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=18)>  _
        Public Property ZBO() As System.Nullable(Of Integer)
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
        ''' Boolean at Order 19. Assigning the current value changes nothing; only an actual flip
        ''' between True and False raises the event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=19)>  _
        Public Property Fakturirano() As Boolean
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
        ''' Required Long at Order 20. It reads as 0 until assigned, and 0 is what gets sent in that
        ''' case.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=20)>  _
        Public Property BrojFakture() As Long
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
        
        ''' <summary>
        ''' Order 21. The tick-only comparison described for Datum applies here too, but with no
        ''' Nothing state: an unset value is DateTime.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=21)>  _
        Public Property DatumFakture() As Date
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
        
        ''' <summary>
        ''' Optional string at Order 22. Because Nothing is omitted, a receiver sees the same
        ''' message for a value that was never set and one that was cleared to Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=22)>  _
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
        ''' Order 23. Replacing the text with a new string instance holding identical characters
        ''' still notifies listeners, because of the reference check in the setter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=23)>  _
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
        ''' Required Integer at Order 24. Unlike the nullable Godina, an unset value here is sent as
        ''' 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=24)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 25. Setting Nothing over a stored string raises the event once;
        ''' setting Nothing again raises nothing, since two Nothing references are equal.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=25)>  _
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
        ''' Required Long at Order 26, compared by value in the setter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=26)>  _
        Public Property IDOrg() As Long
            Get
                Return Me.IDOrgField
            End Get
            Set
                If (Me.IDOrgField.Equals(value) <> true) Then
                    Me.IDOrgField = value
                    Me.RaisePropertyChanged("IDOrg")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required Boolean at Order 27. An unset flag is False and is always written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=27)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 28, read as 0 until assigned.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=28)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 29. Its element is present in every message, whether True or
        ''' False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=29)>  _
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
        ''' Decimal at Order 30. An unset value is 0, and as with Popust, a new value that differs
        ''' only in trailing zeros is not treated as a change.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=30)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 31, dropped from the message when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=31)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 32. Removing IsRequired would let older messages without it
        ''' load with 0, but as written a missing element fails deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=32)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 33, notified only on a real change of value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=33)>  _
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
        ''' Decimal at Order 34. Equality is numeric, so 0 and 0.00 are equal and produce no
        ''' notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=34)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 35, reference-compared like every string member here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=35)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 36, sent as 0 when unset.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=36)>  _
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
        ''' Required Long at Order 37. With no Nullable wrapper, an unset value is sent as 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=37)>  _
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
        ''' Optional string at Order 38. A Nothing value is omitted, so readers must allow for this
        ''' property being Nothing after deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=38)>  _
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
        ''' Optional string at Order 39, handled the same way as ZKI.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=39)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 40. Despite the name it is held as text, so no numeric
        ''' comparison or range check applies in the setter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=40)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 41, omitted from the message when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=41)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 42.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=42)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 43. Equal text in a different string instance still counts as a
        ''' change.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=43)>  _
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
        ''' Required Long at Order 44, value-compared; the name is used as spelled in the event
        ''' string too.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=44)>  _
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
        
        ''' <summary>
        ''' Required Long at Order 45, sent as 0 when unset.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=45)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 46.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=46)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 47, value-compared before notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=47)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 48.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=48)>  _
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
        
        ''' <summary>
        ''' Required Long at Order 49, sent as 0 when never assigned.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=49)>  _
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
        ''' Required Long at Order 50. It is a separate member from the nullable Integer Operater,
        ''' with its own element and type.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=50)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 51. It is independent of the required Long Kupac, and each
        ''' raises its own notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=51)>  _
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
        
        ''' <summary>
        ''' Required Long at Order 52.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=52)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 53, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=53)>  _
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
        
        ''' <summary>
        ''' Required Boolean at Order 54.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=54)>  _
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
        ''' Required Integer at Order 55. The setter accepts any Integer, with no range check.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=55)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 56, reference-compared.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=56)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 57. Although the name suggests an identifier, it is stored and
        ''' compared as a string reference.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=57)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 58.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=58)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 59, sent as 0 when unset.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=59)>  _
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
        
        ''' <summary>
        ''' Required Integer at Order 60, value-compared.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=60)>  _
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
        
        ''' <summary>
        ''' Optional string at Order 61, left out of the message when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=61)>  _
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
        ''' Required Integer at Order 62, the last scalar member. The six arrays that follow take
        ''' Orders 63 through 68.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=62)>  _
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
        ''' Optional array at Order 63. Nothing is omitted, but an empty array is not the default
        ''' value and is written as an empty element, so readers can receive either Nothing or a
        ''' zero-length array and should handle both.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=63)>  _
        Public Property VezanoRacuniIdent() As RacuniIdent()
            Get
                Return Me.VezanoRacuniIdentField
            End Get
            Set
                ' Reference comparison: passing back the same array after editing its elements
                ' raises nothing, so a caller that needs listeners to refresh must assign a new
                ' array.
                If (Object.ReferenceEquals(Me.VezanoRacuniIdentField, value) <> true) Then
                    Me.VezanoRacuniIdentField = value
                    Me.RaisePropertyChanged("VezanoRacuniIdent")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional RacuniMenu array at Order 64, stored and compared by reference like
        ''' VezanoRacuniIdent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=64)>  _
        Public Property VezanoRacuniMenu() As RacuniMenu()
            Get
                Return Me.VezanoRacuniMenuField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoRacuniMenuField, value) <> true) Then
                    Me.VezanoRacuniMenuField = value
                    Me.RaisePropertyChanged("VezanoRacuniMenu")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional RacuniN array at Order 65. Assigning Nothing over a stored array notifies
        ''' listeners, and the element then disappears from the next message.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=65)>  _
        Public Property VezanoRacuniN() As RacuniN()
            Get
                Return Me.VezanoRacuniNField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoRacuniNField, value) <> true) Then
                    Me.VezanoRacuniNField = value
                    Me.RaisePropertyChanged("VezanoRacuniN")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional RacuniP array at Order 66, with the same reference-only change detection.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=66)>  _
        Public Property VezanoRacuniP() As RacuniP()
            Get
                Return Me.VezanoRacuniPField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoRacuniPField, value) <> true) Then
                    Me.VezanoRacuniPField = value
                    Me.RaisePropertyChanged("VezanoRacuniP")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional RacuniPorezi array at Order 67. Its element records serialize inside this
        ''' message, nested under this member's element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=67)>  _
        Public Property VezanoRacuniPorezi() As RacuniPorezi()
            Get
                Return Me.VezanoRacuniPoreziField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoRacuniPoreziField, value) <> true) Then
                    Me.VezanoRacuniPoreziField = value
                    Me.RaisePropertyChanged("VezanoRacuniPorezi")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional RacuniS array at Order 68, the final element written for each record.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=68)>  _
        Public Property VezanoRacuniS() As RacuniS()
            Get
                Return Me.VezanoRacuniSField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VezanoRacuniSField, value) <> true) Then
                    Me.VezanoRacuniSField = value
                    Me.RaisePropertyChanged("VezanoRacuniS")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the interface's PropertyChangedEventHandler. Handlers run synchronously on
        ''' whichever thread executed the setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived types can raise notifications for their own members. RaiseEvent
        ''' does nothing when no handler is attached, so setters also work on objects no one
        ''' observes. The name passed in is not checked against the real properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
