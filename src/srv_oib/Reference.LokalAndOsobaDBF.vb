' Declares two data-contract classes, LokalDBF and OsobaDBF, each carrying seven string values in
' XML messages. Each class also tells data-bound views when a value changes. Both follow one
' pattern: a private backing field per value, and a public property that the
' DataContractSerializer reads and writes. Each setter stores the new value and raises
' PropertyChanged through RaisePropertyChanged. ExtensionData keeps any elements the serializer
' could not bind, so they are written back out on the next serialization. The two classes share no
' state.
Imports System.Runtime.Serialization

Namespace srv_oib
    
    ''' <summary>
    ''' The contract name LokalDBF and the empty namespace fix the XML element names the serializer
    ''' matches. Serializable, together with the OptionalField attributes on the fields, lets the
    ''' same fields also pass through the runtime's formatter-based serialization.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="LokalDBF", [Namespace]:="")>  _
    Public Class LokalDBF
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this field out of formatter-based serialization. Only the
        ''' DataContractSerializer fills it and writes it back, so unbound elements do not survive a
        ''' formatter-based copy of the object.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a formatter-based stream that lacks this field still deserialize,
        ''' leaving the field Nothing. The six fields below behave the same way.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDSQLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazivField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GradField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As String
        
        ''' <summary>
        ''' Browsable(false) hides this from property grids. While reading, the serializer stores
        ''' here every element it could not match to a member, and it writes them out again on the
        ''' next serialization. Replacing or clearing this value therefore drops those elements.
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
        ''' IDSQL, Naziv and Ulica set no Order, so the serializer puts them first, sorted
        ''' alphabetically, ahead of the members with Order 3 to 6. The resulting wire order is
        ''' IDSQL, Naziv, Ulica, Grad, Posta, Tel, Fax. EmitDefaultValue false leaves a Nothing
        ''' value out of the XML entirely instead of writing a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property IDSQL() As String
            Get
                Return Me.IDSQLField
            End Get
            Set
                ' ReferenceEquals compares string instances, not text. Assigning the instance
                ' already held raises nothing, but an equal string in a different instance counts
                ' as a change and raises PropertyChanged. Assigning Nothing over Nothing also
                ' raises nothing.
                If (Object.ReferenceEquals(Me.IDSQLField, value) <> true) Then
                    Me.IDSQLField = value
                    Me.RaisePropertyChanged("IDSQL")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Naziv() As String
            Get
                Return Me.NazivField
            End Get
            Set
                ' Same instance comparison as IDSQL: only a different string object, or a switch
                ' to or from Nothing, stores the value and notifies.
                If (Object.ReferenceEquals(Me.NazivField, value) <> true) Then
                    Me.NazivField = value
                    Me.RaisePropertyChanged("Naziv")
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
        ''' Order 3 places Grad right after the three unordered members. When reading, the
        ''' serializer expects elements in this sequence, so a sender must keep it for each element
        ''' to bind to its property.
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
        
        ''' <summary>
        ''' Order 4 follows Grad. A missing Posta element leaves the field Nothing, because
        ''' EmitDefaultValue false makes absence normal for a Nothing value.
        ''' </summary>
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
        
        ''' <summary>
        ''' Fax has the highest Order, 6, so it is always the last member element written for this
        ''' contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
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
        
        ''' <summary>
        ''' Handlers run synchronously on the thread that performs the assignment, once per
        ''' effective change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can call this
        ''' unconditionally. The name passed must match the property name exactly for bindings to
        ''' refresh that property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same contract shape as LokalDBF, with a different set of seven strings. The contract name
    ''' OsobaDBF and the empty namespace set the element names.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OsobaDBF", [Namespace]:="")>  _
    Public Class OsobaDBF
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Filled and written only by the DataContractSerializer. NonSerialized excludes it from
        ''' formatter-based copies.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField on each string field lets older formatter-based streams without it still
        ''' load, leaving the field Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDSQLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OdjelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MobField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MailField As String
        
        ''' <summary>
        ''' Receives the unmatched elements read for this object, and returns them on the next
        ''' write. Browsable(false) keeps it out of property grids.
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
        ''' IDSQL and Osoba carry no Order, so they come first, alphabetically. They are followed by
        ''' Odjel (2), Tel (3), Fax (4), Mob (5) and Mail (6), giving the wire order IDSQL, Osoba,
        ''' Odjel, Tel, Fax, Mob, Mail. A Nothing value is omitted from the XML.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property IDSQL() As String
            Get
                Return Me.IDSQLField
            End Get
            Set
                ' Instance comparison: an equal string in a new instance still raises
                ' PropertyChanged, while reassigning the held instance is ignored.
                If (Object.ReferenceEquals(Me.IDSQLField, value) <> true) Then
                    Me.IDSQLField = value
                    Me.RaisePropertyChanged("IDSQL")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Osoba() As String
            Get
                Return Me.OsobaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OsobaField, value) <> true) Then
                    Me.OsobaField = value
                    Me.RaisePropertyChanged("Osoba")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 makes Odjel the first ordered member, directly after the two unordered ones.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property Odjel() As String
            Get
                Return Me.OdjelField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OdjelField, value) <> true) Then
                    Me.OdjelField = value
                    Me.RaisePropertyChanged("Odjel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Mob() As String
            Get
                Return Me.MobField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MobField, value) <> true) Then
                    Me.MobField = value
                    Me.RaisePropertyChanged("Mob")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property Mail() As String
            Get
                Return Me.MailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MailField, value) <> true) Then
                    Me.MailField = value
                    Me.RaisePropertyChanged("Mail")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised synchronously by RaisePropertyChanged, and only when a setter actually stores a
        ''' new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent is a no-op without subscribers. The string passed is the property name that
        ''' binding clients look up.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
