' Defines two record types, MPRPorezi and MPRStavke, that a data-contract serializer maps to and
' from XML elements of those names in a single contract namespace, writing members in the numeric
' Order set on each property. Each data-member property wraps one private backing field, and its
' setter stores the value and calls RaisePropertyChanged only when the new value differs from the
' old one. As a result, bound views get one notification per real change. Each class also keeps an
' ExtensionData bag for elements its contract does not declare, so a record read from a peer with
' more members can be written back without losing them. The two classes share no state, and each
' owns its own event and notification method.
Option Strict On
Option Explicit On


Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these accessors. The DataContract Name
    ''' fixes the wire element name apart from the VB class name, so renaming the class leaves the
    ''' XML unchanged, but changing the Name value breaks matching with the other side. Serializable
    ''' also allows field-based runtime serialization, which is why backing fields below carry
    ''' NonSerialized and OptionalField markers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/", Name:="MPRPorezi"),  _
     System.SerializableAttribute()>  _
    Public Class MPRPorezi
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept out of field-based serialization by NonSerialized. Under data-contract
        ''' serialization it is filled and read through the ExtensionData property instead, so it
        ''' only carries unknown elements on that path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The backing fields are the only storage. Each is read and written through its matching
        ''' property so that change notification stays consistent. An assignment made straight to a
        ''' field inside the class would change the value without raising PropertyChanged.
        ''' </summary>
        Private IDField As Long
        
        ''' <summary>
        ''' Declared Integer here, while MPRStavke declares its BrStavke as Long. A Long value above
        ''' Integer.MaxValue copied from there into this property would overflow under Option
        ''' Strict's required explicit conversion.
        ''' </summary>
        Private BrStavkeField As Integer
        
        ''' <summary>
        ''' Nullable fields start as Nothing, while the Long, Integer and Boolean fields start at 0
        ''' or False. So only the nullable members can tell "not set" apart from a zero value on a
        ''' freshly built record.
        ''' </summary>
        Private VrstaPorezaField As System.Nullable(Of Integer)
        
        Private PorezIDField As System.Nullable(Of Integer)
        
        Private OsnovicaField As System.Nullable(Of Decimal)
        
        Private StopaField As System.Nullable(Of Decimal)
        
        Private IznosPorezaField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Plain Boolean, so it defaults to False and can never be absent from a valid message,
        ''' because its data member is required.
        ''' </summary>
        Private NeoporezivoField As Boolean
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization of a stream that lacks this field
        ''' succeed, leaving it Nothing instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NeoporNapomenaField As String
        
        ''' <summary>
        ''' On read, the serializer stores elements it does not recognise here, and on write it
        ''' emits them again. Browsable(False) keeps the bag out of property grids. Unlike the data
        ''' members, assigning it raises no PropertyChanged.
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
        ''' This member has no Order, so it keeps the default order and is written before every
        ''' numbered member. IsRequired means reading a message without an ID element throws a
        ''' SerializationException.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Long.Equals compares by value. If ID is already 5, setting 5 again raises
                ' nothing, while setting 6 stores it and raises one event named "ID". That name
                ' string must match the property name exactly, or bindings watching ID will not
                ' refresh.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' For a nullable member, IsRequired means the element must be present but may be marked
        ''' nil. A nil element loads as Nothing, while a missing element fails deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property VrstaPoreza() As System.Nullable(Of Integer)
            Get
                Return Me.VrstaPorezaField
            End Get
            Set
                ' Nullable Equals treats two empty values as equal. Going from Nothing to Nothing
                ' raises nothing, Nothing to 3 raises an event, and 3 to 3 raises nothing.
                If (Me.VrstaPorezaField.Equals(value) <> true) Then
                    Me.VrstaPorezaField = value
                    Me.RaisePropertyChanged("VrstaPoreza")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property PorezID() As System.Nullable(Of Integer)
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
        
        ''' <summary>
        ''' Osnovica, Stopa and IznosPoreza are independent stored values. No property here computes
        ''' one from the others, so a caller that changes one must update the others itself if they
        ''' are meant to agree.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Osnovica() As System.Nullable(Of Decimal)
            Get
                Return Me.OsnovicaField
            End Get
            Set
                ' Decimal equality is numeric and ignores scale. If the field holds 1.0 and 1.00
                ' is assigned, Equals returns True, no event fires and the field keeps 1.0. The
                ' value serialized afterwards therefore keeps the old scale.
                If (Me.OsnovicaField.Equals(value) <> true) Then
                    Me.OsnovicaField = value
                    Me.RaisePropertyChanged("Osnovica")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property Stopa() As System.Nullable(Of Decimal)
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
        Public Property IznosPoreza() As System.Nullable(Of Decimal)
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
        ''' EmitDefaultValue:=false leaves a Nothing string out of the output entirely. Because
        ''' IsRequired is not set, an incoming message may omit the element and the property simply
        ''' stays Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property NeoporNapomena() As String
            Get
                Return Me.NeoporNapomenaField
            End Get
            Set
                ' Strings are compared by reference, not content. Assigning the same instance
                ' again raises nothing, but assigning a different string object with the same
                ' text, such as one built by concatenation, replaces the field and raises an event
                ' even though the text did not change.
                If (Object.ReferenceEquals(Me.NeoporNapomenaField, value) <> true) Then
                    Me.NeoporNapomenaField = value
                    Me.RaisePropertyChanged("NeoporNapomena")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so a derived class can raise notifications for its own members. It is called
        ''' from each data-member setter only after the new value is already stored, so handlers
        ''' that read the property see the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the handler list to a local first. That way, a handler removed on another
            ' thread between the check and the call cannot turn the invocation into a null
            ' reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the call does nothing. Otherwise handlers run synchronously on
            ' the setter's thread. An exception from a handler reaches the setter's caller, but
            ' the field has already been updated by then.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Same contract pattern as MPRPorezi, with its own element name and a much larger member list.
    ''' The two classes are independent types and neither references the other.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/", Name:="MPRStavke"),  _
     System.SerializableAttribute()>  _
    Public Class MPRStavke
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IDField As Long
        
        ''' <summary>
        ''' Long here, unlike the Integer BrStavke of MPRPorezi, so values from this member fit
        ''' there only up to Integer.MaxValue.
        ''' </summary>
        Private BrStavkeField As Long
        
        Private IDArtiklaField As System.Nullable(Of Long)
        
        Private VrstaField As System.Nullable(Of Integer)
        
        Private KolicinaField As System.Nullable(Of Decimal)
        
        Private NCField As System.Nullable(Of Decimal)
        
        Private MPCField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Popust is a plain Decimal while the neighbouring amounts are nullable, so Popust
        ''' defaults to 0 and cannot be sent as nil.
        ''' </summary>
        Private PopustField As Decimal
        
        Private AmbalazaField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' The five OpcijaIDGrupe and OpcijaID fields form numbered pairs 1 to 5, and their data
        ''' members are ordered group then ID for each pair in turn. Each is nullable, so any slot
        ''' can be empty on its own.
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
        ''' OptionalField marks the string fields of this class. A field-based stream written
        ''' without any of them still loads, and those fields stay Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivArtiklaField As String
        
        Private IznosField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NapomenaField As String
        
        Private VrstaCijeneField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivAkcijeField As String
        
        ''' <summary>
        ''' ID_HH is a plain Integer, so it is 0 when not set and is required on the wire.
        ''' </summary>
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
        
        ''' <summary>
        ''' UkIznos, PDVStopa and PPStopa are non-nullable Decimals and default to 0. Unlike the
        ''' nullable Iznos, they cannot be nil in a message.
        ''' </summary>
        Private UkIznosField As Decimal
        
        Private PDVStopaField As Decimal
        
        Private PPStopaField As Decimal
        
        Private IDOperField As Integer
        
        ''' <summary>
        ''' Long, the same type as BrStavke, so values can move between the two without conversion.
        ''' </summary>
        Private BrStavkeVezaField As Long
        
        Private MalaPorcijaField As Boolean
        
        ''' <summary>
        ''' The fields with the 22 suffix are plain value types apart from the Naziv22 string, so
        ''' each defaults to 0 and, through its required data member, must appear in every message.
        ''' </summary>
        Private IDArtikla22Field As Long
        
        Private Kolicina22Field As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Naziv22Field As String
        
        Private MPC22Field As Decimal
        
        Private gantner_idField As Integer
        
        ''' <summary>
        ''' Holds unknown incoming elements for round-tripping, and assigning it raises no change
        ''' event, as in MPRPorezi.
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
        ''' No Order is given, so ID is written ahead of all numbered members, and a message lacking
        ''' it fails to deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Value comparison on Long means reassigning the current ID is silent, so handlers
                ' fire only when the ID really changes.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Nullable Long and required. The element must be present, but nil maps to Nothing, so
        ''' callers reading IDArtikla must check HasValue before using Value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property IDArtikla() As System.Nullable(Of Long)
            Get
                Return Me.IDArtiklaField
            End Get
            Set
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
        
        ''' <summary>
        ''' Numeric equality applies here too. Assigning 2.50 over 2.5 raises no event and keeps the
        ''' stored scale.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property Kolicina() As System.Nullable(Of Decimal)
            Get
                Return Me.KolicinaField
            End Get
            Set
                If (Me.KolicinaField.Equals(value) <> true) Then
                    Me.KolicinaField = value
                    Me.RaisePropertyChanged("Kolicina")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required but nullable. A nil element leaves NC as Nothing, and reassigning Nothing when
        ''' it is already empty raises nothing.
        ''' </summary>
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
        
        ''' <summary>
        ''' Required, and since the type is a plain Decimal, a nil or missing element fails
        ''' deserialization instead of giving Nothing.
        ''' </summary>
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
        
        ''' <summary>
        ''' Orders 9 to 18 interleave each group member with its ID member. Changing any of these
        ''' Order values changes the element sequence the other side expects.
        ''' </summary>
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
        
        ''' <summary>
        ''' Each setter in the option block notifies only its own property name. Changing a group
        ''' and its ID together therefore raises two separate events, in the order the caller
        ''' assigns them.
        ''' </summary>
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
        ''' Optional and omitted when Nothing, yet it sits at Order 19 between required members, so
        ''' its element appears in that position only when a value is set.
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
        ''' Nullable amount kept separately from UkIznos. Nothing here derives one from the other,
        ''' so callers must keep them consistent themselves.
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
                ' A reference check on strings means an equal but distinct string instance still
                ' raises a change event for Napomena.
                If (Object.ReferenceEquals(Me.NapomenaField, value) <> true) Then
                    Me.NapomenaField = value
                    Me.RaisePropertyChanged("Napomena")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Plain Integer and required, so it is 0 until assigned and must be present in every
        ''' message.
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
        ''' Opis1 to Opis5 are optional strings written only when not Nothing. Each uses the
        ''' reference comparison described above, so each raises its own event when given a new
        ''' instance.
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
        ''' Required non-nullable Decimal. Setting 10.0 over 10.00 is treated as no change because
        ''' Decimal equality ignores scale.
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
        
        ''' <summary>
        ''' PDVStopa and PPStopa are stored as given. No code here checks their range or relates
        ''' them to the amount fields.
        ''' </summary>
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=33)>  _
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
        ''' Required Long with default 0. No code here checks that it matches the BrStavke of any
        ''' other record.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=34)>  _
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
        
        ''' <summary>
        ''' Boolean defaulting to False. Only a switch between True and False raises an event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=35)>  _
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
        ''' Required Long, so a message must always carry it, even when the value is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=36)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=37)>  _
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
        ''' The only string in the 22-suffixed group. It is optional and left out of the output when
        ''' Nothing, unlike its required numeric neighbours.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=38)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=39)>  _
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
        
        ''' <summary>
        ''' Highest Order in the class, so this element is written last among the data members.
        ''' Unknown elements kept in ExtensionData are handled separately from this ordering.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=40)>  _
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
        ''' The hidden PropertyChangedEvent field behind this event belongs to each MPRStavke
        ''' instance, so subscribing to one record receives no notifications from another.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as in MPRPorezi. Every data-member setter in this class calls it after
        ''' storing its value, and the ExtensionData setter does not.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Taking a local copy keeps a concurrent unsubscribe from clearing the delegate
            ' between the Nothing check and the call below.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the calling thread with this record as sender. A
                ' handler that throws propagates the exception out of the property setter after
                ' the new value is already stored.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
