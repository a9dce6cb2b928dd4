' Four serializable data contracts carry Racuni lines, payments and PrijavaOdjavaDjelatnika rows
' to and from a web service through DataContractSerializer. Each class keeps private backing
' fields and exposes them through properties whose setters store a changed value and then raise
' PropertyChanged. Each also keeps any XML elements it does not declare in ExtensionData, so they
' survive being read and sent back. The DataMember attributes fix the wire shape: Order sets
' element sequence, IsRequired makes a missing element fail deserialization, and EmitDefaultValue
' false leaves a Nothing string out of the XML. The classes share no state and need no call order.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

' The contract types that RacuniG (VezanoRacuniIdent/Menu/N/P) and the
' SinkronizirajPrijavaOdjavaDjelatnika request refer to. The Racuni* lines of an open receipt have
' the columns of their tables, the same as the MPR* lines of a closed one (MPRIdent, MPRMenu,
' MPRNorm, MPRPlacanja); PrijavaOdjavaDjelatnika has the columns of its table.
Namespace srv_maticni_podaci
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniIdent", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RacuniIdent
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The NonSerialized mark keeps extension data out of the binary form that
        ''' SerializableAttribute allows; only DataContractSerializer fills and writes it, through
        ''' the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Required Long with no Order, so it is written ahead of every ordered member; a value
        ''' beyond Integer range fits here, unlike IDGrupe and IdentID below.
        ''' </summary>
        Private IDField As Long
        
        Private BrStavkeField As Long
        
        Private IDArtiklaField As Long
        
        Private IDGrupeField As Integer
        
        ''' <summary>
        ''' OptionalField lets a binary stream that lacks this field still deserialize, leaving the
        ''' name Nothing instead of throwing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivGrupeField As String
        
        Private IdentIDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivIdentField As String
        
        ''' <summary>
        ''' Browsable false hides this from property grids and bound designers; the serializer sets
        ''' it when it meets undeclared elements and writes them back on the next send, so a newer
        ''' service's extra columns are not lost in a round trip.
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
        ''' Members with no Order sort ahead of those with one, so the element sequence is ID, then
        ''' BrStavke at 1 through NazivIdent at 6; the service must expect the same sequence.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ID() As Long
            Get
                Return Me.IDField
            End Get
            Set
                ' Equals on the value type means assigning the same number again, e.g. 7 over 7,
                ' skips both the store and the event; only a real change notifies listeners.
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
        ''' With EmitDefaultValue false, a Nothing name writes no element, and a message without it
        ''' deserializes to Nothing; an empty string is not the default and is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property NazivGrupe() As String
            Get
                Return Me.NazivGrupeField
            End Get
            Set
                ' Strings are compared by reference, not content, so assigning an equal string
                ' that is a different instance, e.g. one read back from a message, still counts as
                ' a change and raises the event.
                If (Object.ReferenceEquals(Me.NazivGrupeField, value) <> true) Then
                    Me.NazivGrupeField = value
                    Me.RaisePropertyChanged("NazivGrupe")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IdentID and IDGrupe are Integer, so a message value beyond Integer range makes
        ''' deserialization fail rather than truncate.
        ''' </summary>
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
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler detached on another thread
            ' between the check and the call cannot leave a Nothing delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the notification is simply skipped.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniMenu", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RacuniMenu
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from binary serialization for the same reason as in RacuniIdent; only the data
        ''' contract path uses it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IDField As Long
        
        Private BrStavkeField As Long
        
        ''' <summary>
        ''' All nine data members of this class are required, so a message missing any of them,
        ''' RBMenu and MenuGrupa included, fails to deserialize.
        ''' </summary>
        Private RBMenuField As Integer
        
        Private MenuGrupaField As Integer
        
        Private IDMenuField As Long
        
        Private IDArtiklaField As Long
        
        ''' <summary>
        ''' Decimal keeps quantities such as 0.5 or 1.25 exact, with no binary rounding, and travels
        ''' as an XML decimal.
        ''' </summary>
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
        
        ''' <summary>
        ''' Orders 1 to 8 follow the unordered ID, giving the sequence ID, BrStavke, RBMenu,
        ''' MenuGrupa, IDMenu, IDArtikla, Kolicina, PDVID, PPID.
        ''' </summary>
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
                ' Decimal.Equals compares value, not scale, so setting 2.00 over 2.0 counts as no
                ' change: nothing is stored and the old scale stays.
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
            ' Same local copy as in RacuniIdent guards against a handler removed between check and
            ' call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniN", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RacuniN
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private IDField As Long
        
        ''' <summary>
        ''' Every member after ID is Nullable, so any of these columns may carry no value, while ID
        ''' must always hold a number.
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
        ''' IsRequired on a Nullable member demands the element be present but lets it be nil; a
        ''' message that omits it fails, one that sends nil gives Nothing, and Nothing is written
        ''' out as nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property BrStavke() As System.Nullable(Of Long)
            Get
                Return Me.BrStavkeField
            End Get
            Set
                ' Nullable Equals treats two empty values as equal and an empty one as unequal to
                ' any number, so Nothing to 3 raises the event and Nothing to Nothing does not.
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
        
        ''' <summary>
        ''' Normativ and NC are Nullable decimals, so an absent value stays Nothing and is not
        ''' turned into zero.
        ''' </summary>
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
            ' Same local-copy pattern as the other classes; one PropertyChangedEventArgs is built
            ' per actual change.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RacuniP", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RacuniP
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Unlike the other classes, ID here is Nullable too, so a payment can be built and sent
        ''' without one.
        ''' </summary>
        Private IDField As System.Nullable(Of Long)
        
        Private IDPlacanjaField As System.Nullable(Of Integer)
        
        Private IznosField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Datum is a plain Date, so an unset value is Date.MinValue rather than Nothing, and being
        ''' required it is always written.
        ''' </summary>
        Private DatumField As Date
        
        ''' <summary>
        ''' The six string members from Sifra to Odgoda are all optional for binary streams and left
        ''' out of the XML when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SifraField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojKarticeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojPotvrdeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BrojOdobrenjaField As String
        
        ''' <summary>
        ''' BrojRata and Odgoda are held as strings, so no numeric or date check happens on them
        ''' here; any text is accepted and sent as is.
        ''' </summary>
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
        ''' ID, IDPlacanja and Iznos have no Order and come first sorted by name, so the sequence is
        ''' ID, IDPlacanja, Iznos, then Datum at 3 and the strings at 4 to 9; orders 1 and 2 are
        ''' simply unused.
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
        
        ''' <summary>
        ''' Iznos as Nullable Decimal keeps an amount such as 12.35 exact, and Nothing marks a
        ''' payment with no amount set rather than zero.
        ''' </summary>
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property Datum() As Date
            Get
                Return Me.DatumField
            End Get
            Set
                ' Date.Equals compares ticks only, not Kind, so a value differing only in Local
                ' versus Utc kind counts as unchanged and raises nothing.
                If (Me.DatumField.Equals(value) <> true) Then
                    Me.DatumField = value
                    Me.RaisePropertyChanged("Datum")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false a Nothing code is omitted from the XML; an empty string is
        ''' still written as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property Sifra() As String
            Get
                Return Me.SifraField
            End Get
            Set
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
        ''' Raises the change event with the property's name, as the other classes do; no event
        ''' fires for ExtensionData.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrijavaOdjavaDjelatnika", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class PrijavaOdjavaDjelatnika
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' All eight data members are required and none is Nullable, so every row must carry a
        ''' value for each, with no empty state.
        ''' </summary>
        Private IDField As Long
        
        ''' <summary>
        ''' MT and Kasa are Long here, so Integer values passed in widen without loss.
        ''' </summary>
        Private MTField As Long
        
        Private KasaField As Long
        
        Private IDOperField As Long
        
        ''' <summary>
        ''' FiskalniDatum, Prijava and Odjava are plain Dates: one never set stays Date.MinValue and
        ''' is still sent, since a required non-nullable Date cannot be left out.
        ''' </summary>
        Private FiskalniDatumField As Date
        
        Private PrijavaField As Date
        
        Private OdjavaField As Date
        
        Private SmartSRVStatusField As Integer
        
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
        ''' Orders 1 to 7 follow the unordered ID, so the sequence is ID, MT, Kasa, IDOper,
        ''' FiskalniDatum, Prijava, Odjava, SmartSRVStatus.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property MT() As Long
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property Kasa() As Long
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property IDOper() As Long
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property FiskalniDatum() As Date
            Get
                Return Me.FiskalniDatumField
            End Get
            Set
                If (Me.FiskalniDatumField.Equals(value) <> true) Then
                    Me.FiskalniDatumField = value
                    Me.RaisePropertyChanged("FiskalniDatum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property Prijava() As Date
            Get
                Return Me.PrijavaField
            End Get
            Set
                If (Me.PrijavaField.Equals(value) <> true) Then
                    Me.PrijavaField = value
                    Me.RaisePropertyChanged("Prijava")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property Odjava() As Date
            Get
                Return Me.OdjavaField
            End Get
            Set
                If (Me.OdjavaField.Equals(value) <> true) Then
                    Me.OdjavaField = value
                    ' Odjava must always hold some date; the class has no way to send it empty, so
                    ' a caller has to decide what value an unset one carries.
                    Me.RaisePropertyChanged("Odjava")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' SmartSRVStatus is stored and sent as given; the setter checks no range.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=7)>  _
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy as elsewhere, so a handler detached concurrently cannot cause a call
            ' on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
