' Declares a request data contract: a flat set of Integer, String and Date members that
' DataContractSerializer writes in a fixed order and that bound code can observe. Callers fill the
' properties. Each setter stores the value in its private backing field and raises PropertyChanged
' only when its comparison finds a change: value comparison for numbers and dates, reference
' comparison for strings. The serializer works through the properties marked DataMember, while
' ExtensionData keeps received members unknown to this contract so they survive a round trip.
Option Strict On
Option Explicit On


Namespace srv_lic
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Lic_Podaci_zahtjev", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class Lic_Podaci_zahtjev
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receives elements found in a deserialized message but not declared here; NonSerialized
        ''' excludes it from [Serializable]-style formatting, where it has no use.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField on this and every field below lets formatter deserialization accept a
        ''' stream that lacks the field, leaving its default: 0 for Integer, Nothing for String,
        ''' Date.MinValue for Date.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDlicenceField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MTField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OIBField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private aplikacijaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private bazaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private brkaseField As Integer
        
        ''' <summary>
        ''' Like pwdField, this is an ordinary String that is written into every serialized request
        ''' and passed to PropertyChanged listeners the same way as any other member.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private cert_pwdField As String
        
        ''' <summary>
        ''' Stays at Date.MinValue until datum is assigned, and is serialized with that value if
        ''' never set.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private datumField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private fiskaliziranoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private guidField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private hea1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private hea2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private hea3Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private hea4Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private hea5Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private pwdField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private suspdvField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private usernameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private verzija_appField As String
        
        ''' <summary>
        ''' Browsable(false) hides this from property grids; unlike the data properties, its setter
        ''' has no change check and raises no event.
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
        ''' With no Order, DataContractSerializer emits members sorted by ordinal name, so the
        ''' uppercase IDlicence, MT and OIB precede aplikacija through verzija_app. With no Name,
        ''' each property name is also the element name, so renaming a property breaks matching with
        ''' the service.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDlicence() As Integer
            Get
                Return Me.IDlicenceField
            End Get
            Set
                ' Trace: on a new instance, setting 0 raises nothing because the field already
                ' holds 0; setting 5 raises the event once; setting 5 again raises nothing.
                If (Me.IDlicenceField.Equals(value) <> true) Then
                    Me.IDlicenceField = value
                    Me.RaisePropertyChanged("IDlicence")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MT() As Integer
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OIB() As String
            Get
                Return Me.OIBField
            End Get
            Set
                ' Reference comparison means a string built at run time with the same text as the
                ' current value still counts as a change; assigning the same instance, or Nothing
                ' over Nothing, does not.
                If (Object.ReferenceEquals(Me.OIBField, value) <> true) Then
                    Me.OIBField = value
                    Me.RaisePropertyChanged("OIB")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property aplikacija() As String
            Get
                Return Me.aplikacijaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.aplikacijaField, value) <> true) Then
                    Me.aplikacijaField = value
                    Me.RaisePropertyChanged("aplikacija")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property baza() As String
            Get
                Return Me.bazaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.bazaField, value) <> true) Then
                    Me.bazaField = value
                    Me.RaisePropertyChanged("baza")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property brkase() As Integer
            Get
                Return Me.brkaseField
            End Get
            Set
                ' Same value check as IDlicence; negative and zero values are stored as given,
                ' without range checks.
                If (Me.brkaseField.Equals(value) <> true) Then
                    Me.brkaseField = value
                    Me.RaisePropertyChanged("brkase")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property cert_pwd() As String
            Get
                Return Me.cert_pwdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.cert_pwdField, value) <> true) Then
                    Me.cert_pwdField = value
                    Me.RaisePropertyChanged("cert_pwd")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
                ' DateTime.Equals compares ticks only, so a value with equal ticks but a different
                ' Kind (Local versus Utc) counts as unchanged and raises no event, even though the
                ' serializer writes the two differently.
                If (Me.datumField.Equals(value) <> true) Then
                    Me.datumField = value
                    Me.RaisePropertyChanged("datum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property fiskalizirano() As Integer
            Get
                Return Me.fiskaliziranoField
            End Get
            Set
                ' An Integer rather than a Boolean, so any number is accepted and sent as is.
                If (Me.fiskaliziranoField.Equals(value) <> true) Then
                    Me.fiskaliziranoField = value
                    Me.RaisePropertyChanged("fiskalizirano")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as String, not System.Guid, so assignment checks no format; empty or arbitrary
        ''' text is sent unchanged.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                If (Object.ReferenceEquals(Me.guidField, value) <> true) Then
                    Me.guidField = value
                    Me.RaisePropertyChanged("guid")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' hea1 to hea5 are five independent members with identical setter logic, each raising its
        ''' own property name; in serialized order they sit between guid and pwd.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property hea1() As String
            Get
                Return Me.hea1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.hea1Field, value) <> true) Then
                    Me.hea1Field = value
                    Me.RaisePropertyChanged("hea1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property hea2() As String
            Get
                Return Me.hea2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.hea2Field, value) <> true) Then
                    Me.hea2Field = value
                    Me.RaisePropertyChanged("hea2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property hea3() As String
            Get
                Return Me.hea3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.hea3Field, value) <> true) Then
                    Me.hea3Field = value
                    Me.RaisePropertyChanged("hea3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property hea4() As String
            Get
                Return Me.hea4Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.hea4Field, value) <> true) Then
                    Me.hea4Field = value
                    Me.RaisePropertyChanged("hea4")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property hea5() As String
            Get
                Return Me.hea5Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.hea5Field, value) <> true) Then
                    Me.hea5Field = value
                    Me.RaisePropertyChanged("hea5")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property pwd() As String
            Get
                Return Me.pwdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.pwdField, value) <> true) Then
                    Me.pwdField = value
                    Me.RaisePropertyChanged("pwd")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Another Integer member with the same value check and no range validation.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property suspdv() As Integer
            Get
                Return Me.suspdvField
            End Get
            Set
                If (Me.suspdvField.Equals(value) <> true) Then
                    Me.suspdvField = value
                    Me.RaisePropertyChanged("suspdv")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.usernameField, value) <> true) Then
                    Me.usernameField = value
                    Me.RaisePropertyChanged("username")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Last member in serialized order, since it sorts after every other name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property verzija_app() As String
            Get
                Return Me.verzija_appField
            End Get
            Set
                If (Object.ReferenceEquals(Me.verzija_appField, value) <> true) Then
                    Me.verzija_appField = value
                    Me.RaisePropertyChanged("verzija_app")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners are stored in the compiler-generated PropertyChangedEvent field; none are
        ''' attached by default, so setters do nothing beyond storing the value until a handler is
        ''' added.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only code in this class, including other parts of the partial class, or a
        ''' derived class can raise the event for a given name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copied to a local so that a handler detached on another thread between the check and
            ' the call cannot cause a null invocation.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                ' Handlers run synchronously inside the setter after the field already holds the
                ' new value, so a handler reading the property sees it; an exception from a
                ' handler escapes the setter and leaves the field changed.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
