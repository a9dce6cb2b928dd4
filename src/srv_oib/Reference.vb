' Defines two data contracts: OdgovorDTO carries a PartnerDBF and a Poruka string, and PartnerDBF
' groups three nested objects named Autorizacija, JavniPodaci and PrivatniPodaci. Both classes are
' marked for data contract serialization and for binary serialization, and keep incoming XML
' elements they do not recognise in ExtensionData so those elements can be written back out. Every
' data member setter compares the new value with the stored one by reference. Only when they
' differ does it store the value and then call RaisePropertyChanged with the property's name, so
' listeners are told only after the field already holds the new value.
Option Strict On
Option Explicit On


Namespace srv_oib
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OdgovorDTO", [Namespace]:="")>  _
    Partial Public Class OdgovorDTO
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Not serialized by binary serialization because ExtensionDataObject is not serializable;
        ''' the data contract serializer still fills it with elements it does not recognise so they
        ''' survive a round trip.
        ''' </summary>
        <System.NonSerialized()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Lets binary deserialization accept data written without this field.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PartnerDBFField As SmartPOS.srv_oib.PartnerDBF
        
        ''' <summary>
        ''' Like PartnerDBFField, this is optional for binary deserialization, so data written
        ''' without it still loads and the field stays Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PorukaField As String
        
        ''' <summary>
        ''' Hidden from property grids and data-binding designers.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Unlike the data members, this setter does no reference check and raises no
                ' PropertyChanged.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No Order is given, so members are written alphabetically: PartnerDBF before Poruka. The
        ''' empty contract namespace leaves elements unqualified.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property PartnerDBF() As SmartPOS.srv_oib.PartnerDBF
            Get
                Return Me.PartnerDBFField
            End Get
            Set
                ' Only a different instance raises PropertyChanged; assigning the same object
                ' again is silent.
                If (Object.ReferenceEquals(Me.PartnerDBFField, value) <> true) Then
                    Me.PartnerDBFField = value
                    Me.RaisePropertyChanged("PartnerDBF")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Poruka of Nothing is left out of the output entirely
        ''' rather than written as a nil element, but an empty string is not the default value and
        ''' is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Poruka() As String
            Get
                Return Me.PorukaField
            End Get
            Set
                ' Compares references, so an equal string held in a different instance still
                ' raises the event.
                If (Object.ReferenceEquals(Me.PorukaField, value) <> true) Then
                    Me.PorukaField = value
                    ' The event fires after the field is updated, so a handler that reads Poruka
                    ' sees the new text.
                    Me.RaisePropertyChanged("Poruka")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached through the INotifyPropertyChanged interface are added to this same
        ''' event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Any string is accepted as the name; it is not checked against the real property names.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' With no subscribers RaiseEvent does nothing.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PartnerDBF", [Namespace]:="")>  _
    Partial Public Class PartnerDBF
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in OdgovorDTO, binary serialization skips this field, while the data contract
        ''' serializer fills it with elements it does not recognise.
        ''' </summary>
        <System.NonSerialized()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' All three nested parts may be absent from binary data and start out as Nothing, so code
        ''' that reads them must test each one before use.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AutorizacijaField As SmartPOS.srv_oib.PodaciPartneraZahtjev
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private JavniPodaciField As SmartPOS.srv_oib.JavniPodaciPartneraDBF
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrivatniPodaciField As SmartPOS.srv_oib.PrivatniPodaciPartneraDBF
        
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
        ''' Without Order the elements go alphabetically: Autorizacija, JavniPodaci, PrivatniPodaci.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Autorizacija() As SmartPOS.srv_oib.PodaciPartneraZahtjev
            Get
                Return Me.AutorizacijaField
            End Get
            Set
                ' Reassigning the same instance raises no PropertyChanged.
                If (Object.ReferenceEquals(Me.AutorizacijaField, value) <> true) Then
                    ' Example: replacing one object with another raises a single event named
                    ' Autorizacija, while assigning Nothing when the field is already Nothing
                    ' raises none, because ReferenceEquals(Nothing, Nothing) is True.
                    Me.AutorizacijaField = value
                    Me.RaisePropertyChanged("Autorizacija")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property JavniPodaci() As SmartPOS.srv_oib.JavniPodaciPartneraDBF
            Get
                Return Me.JavniPodaciField
            End Get
            Set
                ' Going from an object to Nothing counts as a change and notifies, and with
                ' EmitDefaultValue false the element is then omitted when serialized.
                If (Object.ReferenceEquals(Me.JavniPodaciField, value) <> true) Then
                    Me.JavniPodaciField = value
                    Me.RaisePropertyChanged("JavniPodaci")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property PrivatniPodaci() As SmartPOS.srv_oib.PrivatniPodaciPartneraDBF
            Get
                Return Me.PrivatniPodaciField
            End Get
            Set
                ' Changing a property inside the referenced object does not pass through this
                ' setter, so it raises no PrivatniPodaci notification here.
                If (Object.ReferenceEquals(Me.PrivatniPodaciField, value) <> true) Then
                    Me.PrivatniPodaciField = value
                    Me.RaisePropertyChanged("PrivatniPodaci")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run on the calling thread, in the order they were attached, before the
            ' setter that called this method returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
