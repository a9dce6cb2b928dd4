' Declares three data contracts: one pairs a table name with an array of name/value entries, and
' two structurally identical name/value types. Because each value is typed As Object, its concrete
' type travels on the wire with a type marker, and the serializer accepts only types it knows. The
' long KnownType lists on the two name/value classes let the listed contract types and their
' arrays be carried in a value. ZapisDodavanjaZapisa nests ParametarDodavanjaZapisa through
' Podaci. Every data property setter raises PropertyChanged only when the stored reference
' changes.
Option Strict On
Option Explicit On


Namespace srv_maticni_podaci

    ''' <summary>
    ''' Replies and requests map onto this class only if the service uses the same contract Name and
    ''' Namespace. No KnownType list is needed here because Podaci is strongly typed; the
    ''' polymorphic values live inside its elements.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Name:="ZapisDodavanjaZapisa", [Namespace]:="http://tempuri.org/"),
     System.SerializableAttribute()>
    Public Class ZapisDodavanjaZapisa
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Keeps members of an incoming message that this contract does not declare, so they are
        ''' written back out if the object is sent again. NonSerialized excludes this field from
        ''' formatter serialization, so that data is lost in a binary copy.
        ''' </summary>
        <System.NonSerializedAttribute()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' String and array members default to Nothing when absent from a message.
        ''' EmitDefaultValue:=False makes that the normal case for any value left unset.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private NazivTabliceField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private PodaciField() As ParametarDodavanjaZapisa

        <Global.System.ComponentModel.BrowsableAttribute(False)>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' EmitDefaultValue:=False omits NazivTablice from the XML when it is Nothing, so the
        ''' receiver cannot tell an explicit Nothing from an absent member. An empty string is still
        ''' written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property NazivTablice() As String
            Get
                Return Me.NazivTabliceField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.NazivTabliceField, value) <> True) Then
                    Me.NazivTabliceField = value
                    Me.RaisePropertyChanged("NazivTablice")
                End If
            End Set
        End Property

        ''' <summary>
        ''' An empty array is still emitted, whereas Nothing omits the member entirely.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property Podaci() As ParametarDodavanjaZapisa()
            Get
                Return Me.PodaciField
            End Get
            Set(ByVal value As ParametarDodavanjaZapisa())
                ' Only the array reference is compared. Changing an element in place raises
                ' nothing, while assigning a copy that holds the same elements still raises the
                ' event.
                If (Object.ReferenceEquals(Me.PodaciField, value) <> True) Then
                    Me.PodaciField = value
                    Me.RaisePropertyChanged("Podaci")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    ''' <summary>
    ''' Each KnownType names a type the serializer may meet at runtime inside Vrijednost. An array
    ''' type is distinct from its element type, which is why most entries appear twice, once bare
    ''' and once with (). RacuniG, MPRGlava, PrijavaOdjavaDjelatnika and ZapisDodavanjaZapisa appear
    ''' only in bare form, so this list covers single instances of them but not arrays. A value
    ''' whose runtime type is neither listed nor otherwise known to the serializer makes
    ''' serialization throw. Primitives such as String, Integer, Decimal and Date need no entry.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Name:="ParametarDodavanjaZapisa", [Namespace]:="http://tempuri.org/"),
     System.SerializableAttribute(),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPorezi)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniS())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniPorezi)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniPorezi())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniP)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniP())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniN)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniN())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniMenu)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniMenu())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniIdent)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniIdent())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniG)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRStavke)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRStavke())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniS)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPorezi())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPlacanja)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPlacanja())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRNorm)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRNorm())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRMenu)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRMenu())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRIdent)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRIdent())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRGlava)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PrijavaOdjavaDjelatnika)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarSQLProcedure)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarSQLProcedure())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarDodavanjaZapisa())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ZapisDodavanjaZapisa))>
    Public Class ParametarDodavanjaZapisa
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private NazivField As String

        ''' <summary>
        ''' Typed As Object, so the XML names the value's contract with a type attribute, and on
        ''' receipt the serializer rebuilds that type only if it is known. A bare 42 comes back
        ''' boxed as Integer.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private VrijednostField As Object

        <Global.System.ComponentModel.BrowsableAttribute(False)>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here checks that names are unique or non-empty, so duplicate names within one
        ''' Podaci array are sent as given.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property Naziv() As String
            Get
                Return Me.NazivField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.NazivField, value) <> True) Then
                    Me.NazivField = value
                    Me.RaisePropertyChanged("Naziv")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property Vrijednost() As Object
            Get
                Return Me.VrijednostField
            End Get
            Set(ByVal value As Object)
                ' The comparison is by reference, and each assignment of a value type boxes a new
                ' object. Setting Vrijednost to 5 and then to 5 again therefore raises
                ' PropertyChanged twice, whereas reassigning the same string instance raises it
                ' only once.
                If (Object.ReferenceEquals(Me.VrijednostField, value) <> True) Then
                    Me.VrijednostField = value
                    Me.RaisePropertyChanged("Vrijednost")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Handlers run synchronously after the field has changed; with none attached, RaiseEvent
        ''' is a no-op.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    ''' <summary>
    ''' Same shape as ParametarDodavanjaZapisa but a different contract Name, so the two are not
    ''' interchangeable on the wire. Its KnownType list holds the same types, except that each class
    ''' names the other where it would name itself, so either kind of entry can carry the other, or
    ''' an array of it, as its value.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Name:="ParametarSQLProcedure", [Namespace]:="http://tempuri.org/"),
     System.SerializableAttribute(),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniN())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarSQLProcedure())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarDodavanjaZapisa)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRNorm)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPlacanja)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniS())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniPorezi)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniPorezi())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniP)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniP())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniN)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniMenu())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniIdent)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniIdent())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniG)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRStavke)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRStavke())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPorezi)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPorezi())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniS)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRPlacanja())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RacuniMenu)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRNorm())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRMenu)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRMenu())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRIdent)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRIdent())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(MPRGlava)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PrijavaOdjavaDjelatnika)),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParametarDodavanjaZapisa())),
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ZapisDodavanjaZapisa))>
    Public Class ParametarSQLProcedure
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private NazivField As String

        ''' <summary>
        ''' This field has the same Object typing and known-type rules as Vrijednost on
        ''' ParametarDodavanjaZapisa, applied through the list on this class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private VrijednostField As Object

        <Global.System.ComponentModel.BrowsableAttribute(False)>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property Naziv() As String
            Get
                Return Me.NazivField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.NazivField, value) <> True) Then
                    Me.NazivField = value
                    Me.RaisePropertyChanged("Naziv")
                End If
            End Set
        End Property

        ''' <summary>
        ''' ParametarSQLProcedure and its array type are both listed, so a Vrijednost can hold a
        ''' whole array of further parameters and parameter lists may nest.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)>
        Public Property Vrijednost() As Object
            Get
                Return Me.VrijednostField
            End Get
            Set(ByVal value As Object)
                ' Here too, reassigning an equal number still raises the event, because each
                ' assignment boxes a new object.
                If (Object.ReferenceEquals(Me.VrijednostField, value) <> True) Then
                    Me.VrijednostField = value
                    Me.RaisePropertyChanged("Vrijednost")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent with no subscribers does nothing, so the event can go unhandled when this
        ''' type only builds a request.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
