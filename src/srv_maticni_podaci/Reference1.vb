' Defines four data-contract classes exchanged with a service under the tempuri.org XML namespace:
' MPRIdent, MPRMenu, MPRNorm and MPRPlacanja. Each class keeps its values in private backing
' fields and exposes them as properties tagged for DataContractSerializer. Each class also carries
' an ExtensionData bag, so elements it does not declare survive a read-then-write round trip.
' Every setter compares the incoming value with the stored one, and only when they differ does it
' store the value and call the class's own RaisePropertyChanged. That call fires PropertyChanged
' for bound UI or other listeners. The classes share no state with one another, and each instance
' stands alone.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' Item record with long and integer keys and two optional names; the four non-string members
    ''' are required on the wire, while the two strings may be absent. Serialized element order is
    ''' ID first, since it has no Order, then BrStavke, IDArtikla, IDGrupe, NazivGrupe, IdentID and
    ''' NazivIdent by their Order values 1 through 6.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MPRIdent", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class MPRIdent
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements the contract does not declare, filled by DataContractSerializer on
        ''' read and written back on write. NonSerialized excludes it from binary serialization, so
        ''' a BinaryFormatter round trip drops those elements.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IDField As Long
        
        Private BrStavkeField As Long
        
        Private IDArtiklaField As Long
        
        Private IDGrupeField As Integer
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream that lacks this field succeed,
        ''' leaving it Nothing; it has no effect on the data-contract XML.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivGrupeField As String
        
        Private IdentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivIdentField As String
        
        ''' <summary>
        ''' Browsable(False) hides the bag from property grids. The serializer reads and writes it
        ''' through IExtensibleDataObject, so code that rebuilds an instance from another must copy
        ''' this value across to keep unknown elements.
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
        ''' IsRequired makes deserialization throw when the ID element is missing, instead of
        ''' silently leaving 0. With no Order it belongs to the default group and is written before
        ''' every ordered member.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Long.Equals compares by value, so assigning 5 over a stored 5 stores nothing and
                ' raises no event; only a different number such as 6 notifies listeners.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order values fix the element sequence after the unordered members. On read,
        ''' DataContractSerializer expects that sequence, so an element arriving out of place is
        ''' treated as unknown and a required member then counts as missing.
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
        Public Property IDArtikla() As Long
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
        Public Property IDGrupe() As Integer
            Get
                Return Me.IDGrupeField
            End Get
            Set
                If (Me.IDGrupeField.Equals(value) <> true) Then
                    Me.IDGrupeField = value
                    Me.RaisePropertyChanged("IDGrupe")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' EmitDefaultValue:=False leaves a Nothing name out of the XML entirely instead of writing
        ''' a nil element. On read, a missing element leaves the field Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property NazivGrupe() As String
            Get
                Return Me.NazivGrupeField
            End Get
            Set
                ' Strings are compared by reference, not content. A different String instance with
                ' the same text, e.g. a freshly built "A" replacing a stored "A", passes this
                ' check, is stored and raises PropertyChanged. Setting Nothing over Nothing raises
                ' nothing.
                If (Object.ReferenceEquals(Me.NazivGrupeField, value) <> true) Then
                    Me.NazivGrupeField = value
                    Me.RaisePropertyChanged("NazivGrupe")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property IdentID() As Integer
            Get
                Return Me.IdentIDField
            End Get
            Set
                If (Me.IdentIDField.Equals(value) <> true) Then
                    Me.IdentIDField = value
                    Me.RaisePropertyChanged("IdentID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property NazivIdent() As String
            Get
                Return Me.NazivIdentField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazivIdentField, value) <> true) Then
                    Me.NazivIdentField = value
                    Me.RaisePropertyChanged("NazivIdent")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners subscribe here. VB keeps the combined delegate in a hidden
        ''' PropertyChangedEvent field, which RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter of this class goes through this helper. The name passed must match the
        ''' property name exactly, because binding frameworks look the property up by this string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local first, so a handler removed on another thread between
            ' the check and the call cannot leave Nothing to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the call is skipped, so setters
            ' still work on instances nobody observes.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Menu line record with nine required members: ID first (no Order), then BrStavke, RBMenu,
    ''' MenuGrupa, IDMenu, IDArtikla, Kolicina, PDVID and PPID by Order 1 through 8. It has no
    ''' string or nullable members, so every element must appear when deserializing or the read
    ''' fails.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MPRMenu", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class MPRMenu
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' All nine backing fields are value types, so a fresh instance serializes zeros, not nils,
        ''' for every member until it is set.
        ''' </summary>
        Private IDField As Long
        
        Private BrStavkeField As Long
        
        Private RBMenuField As Integer
        
        Private MenuGrupaField As Integer
        
        Private IDMenuField As Long
        
        Private IDArtiklaField As Long
        
        Private KolicinaField As Decimal
        
        Private PDVIDField As Integer
        
        Private PPIDField As Integer
        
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
        Public Property RBMenu() As Integer
            Get
                Return Me.RBMenuField
            End Get
            Set
                If (Me.RBMenuField.Equals(value) <> true) Then
                    Me.RBMenuField = value
                    Me.RaisePropertyChanged("RBMenu")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property MenuGrupa() As Integer
            Get
                Return Me.MenuGrupaField
            End Get
            Set
                If (Me.MenuGrupaField.Equals(value) <> true) Then
                    Me.MenuGrupaField = value
                    Me.RaisePropertyChanged("MenuGrupa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property IDMenu() As Long
            Get
                Return Me.IDMenuField
            End Get
            Set
                If (Me.IDMenuField.Equals(value) <> true) Then
                    Me.IDMenuField = value
                    Me.RaisePropertyChanged("IDMenu")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property IDArtikla() As Long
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property Kolicina() As Decimal
            Get
                Return Me.KolicinaField
            End Get
            Set
                ' Decimal.Equals ignores scale, so 1.0 and 1.00 are equal. Setting 1.00 over a
                ' stored 1.0 raises no event, and the field keeps 1.0, which is serialized with
                ' its original digits.
                If (Me.KolicinaField.Equals(value) <> true) Then
                    Me.KolicinaField = value
                    Me.RaisePropertyChanged("Kolicina")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=7)>  _
        Public Property PDVID() As Integer
            Get
                Return Me.PDVIDField
            End Get
            Set
                If (Me.PDVIDField.Equals(value) <> true) Then
                    Me.PDVIDField = value
                    Me.RaisePropertyChanged("PDVID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=8)>  _
        Public Property PPID() As Integer
            Get
                Return Me.PPIDField
            End Get
            Set
                If (Me.PPIDField.Equals(value) <> true) Then
                    Me.PPIDField = value
                    Me.RaisePropertyChanged("PPID")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Norm record where only Id is a plain Long; the other six values are nullable and marked
    ''' required. Each of those elements must be present in the XML but may be nil to carry no
    ''' value. Order is Id, then BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ and NC by Order
    ''' 1 through 6.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MPRNorm", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class MPRNorm
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IdField As Long
        
        ''' <summary>
        ''' Nullable(Of Long) lets the member hold Nothing. Combined with IsRequired, the serializer
        ''' writes Nothing as a nil element rather than omitting it.
        ''' </summary>
        Private BrStavkeField As System.Nullable(Of Long)
        
        Private KolicinaField As System.Nullable(Of Decimal)
        
        Private IDArtiklaField As System.Nullable(Of Long)
        
        Private IDSastojkaField As System.Nullable(Of Long)
        
        Private NormativField As System.Nullable(Of Decimal)
        
        Private NCField As System.Nullable(Of Decimal)
        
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
        Public Property Id() As Long
            Get
                Return Me.IdField
            End Get
            Set
                If (Me.IdField.Equals(value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged("Id")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property BrStavke() As System.Nullable(Of Long)
            Get
                Return Me.BrStavkeField
            End Get
            Set
                ' Nullable.Equals treats two Nothing values as equal and compares the values when
                ' both are set. So Nothing over Nothing is silent, while Nothing to 0 counts as a
                ' change and notifies.
                If (Me.BrStavkeField.Equals(value) <> true) Then
                    Me.BrStavkeField = value
                    Me.RaisePropertyChanged("BrStavke")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property Kolicina() As System.Nullable(Of Decimal)
            Get
                Return Me.KolicinaField
            End Get
            Set
                ' The comparison uses Decimal equality on the wrapped value, so a scale-only
                ' change such as 2.5 to 2.50 is ignored here as well.
                If (Me.KolicinaField.Equals(value) <> true) Then
                    Me.KolicinaField = value
                    Me.RaisePropertyChanged("Kolicina")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property IDSastojka() As System.Nullable(Of Long)
            Get
                Return Me.IDSastojkaField
            End Get
            Set
                If (Me.IDSastojkaField.Equals(value) <> true) Then
                    Me.IDSastojkaField = value
                    Me.RaisePropertyChanged("IDSastojka")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property Normativ() As System.Nullable(Of Decimal)
            Get
                Return Me.NormativField
            End Get
            Set
                If (Me.NormativField.Equals(value) <> true) Then
                    Me.NormativField = value
                    Me.RaisePropertyChanged("Normativ")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Payment record: ID, IDPlacanja and Iznos are nullable and required, Datum is a required
    ''' date, and six optional strings follow. The first three members carry no Order, so they are
    ''' written first in name order (ID, IDPlacanja, Iznos). Datum follows at Order 3, then Sifra
    ''' through Odgoda at Orders 4 to 9.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MPRPlacanja", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class MPRPlacanja
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Nothing here is sent as a nil element. Because the member is required, the element
        ''' itself must still be present when reading.
        ''' </summary>
        Private IDField As System.Nullable(Of Long)
        
        Private IDPlacanjaField As System.Nullable(Of Integer)
        
        Private IznosField As System.Nullable(Of Decimal)
        
        Private DatumField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SifraField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojKarticeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojPotvrdeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojOdobrenjaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojRataField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OdgodaField As String
        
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
        ''' ID, IDPlacanja and Iznos all use IsRequired without Order, so their relative position on
        ''' the wire comes from sorting their names. Renaming one through the Name setting could
        ''' change the sequence a reader expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As System.Nullable(Of Long)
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property IDPlacanja() As System.Nullable(Of Integer)
            Get
                Return Me.IDPlacanjaField
            End Get
            Set
                If (Me.IDPlacanjaField.Equals(value) <> true) Then
                    Me.IDPlacanjaField = value
                    Me.RaisePropertyChanged("IDPlacanja")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        ''' <summary>
        ''' Date is a value type, so an unset Datum is never omitted or nil; it serializes as
        ''' DateTime.MinValue. The element is required when reading.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property Datum() As Date
            Get
                Return Me.DatumField
            End Get
            Set
                ' DateTime.Equals compares only Ticks and ignores Kind. Replacing a Local value
                ' with a Utc value of the same ticks therefore keeps the old Kind and raises no
                ' event.
                If (Me.DatumField.Equals(value) <> true) Then
                    Me.DatumField = value
                    Me.RaisePropertyChanged("Datum")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The six strings from here on follow one optional pattern. Nothing is omitted from the
        ''' XML, a missing element reads back as Nothing, and OptionalField on their backing fields
        ''' covers binary streams that lack them.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property Sifra() As String
            Get
                Return Me.SifraField
            End Get
            Set
                ' Reference comparison, as in the other string setters: equal text in a new String
                ' instance still counts as a change and raises PropertyChanged.
                If (Object.ReferenceEquals(Me.SifraField, value) <> true) Then
                    Me.SifraField = value
                    Me.RaisePropertyChanged("Sifra")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property BrojKartice() As String
            Get
                Return Me.BrojKarticeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrojKarticeField, value) <> true) Then
                    Me.BrojKarticeField = value
                    Me.RaisePropertyChanged("BrojKartice")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property BrojPotvrde() As String
            Get
                Return Me.BrojPotvrdeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrojPotvrdeField, value) <> true) Then
                    Me.BrojPotvrdeField = value
                    Me.RaisePropertyChanged("BrojPotvrde")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property BrojOdobrenja() As String
            Get
                Return Me.BrojOdobrenjaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrojOdobrenjaField, value) <> true) Then
                    Me.BrojOdobrenjaField = value
                    Me.RaisePropertyChanged("BrojOdobrenja")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property BrojRata() As String
            Get
                Return Me.BrojRataField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BrojRataField, value) <> true) Then
                    Me.BrojRataField = value
                    Me.RaisePropertyChanged("BrojRata")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=9)>  _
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Works the same as the helpers in the other three classes. Each class needs its own copy,
        ''' because the event and its hidden delegate field belong to that class alone.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
