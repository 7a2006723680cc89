' Defines data-contract classes that carry shipping-address records (AdresWysyłkowyV2Type), their
' history entries (AdresWysyłkowyHistV2Type) and OswiadczeniaVATType records between this client
' and a remote service, plus two wrapper classes that each hold one array of records. Each class
' keeps its values in private backing fields and exposes them through properties that the
' serializer reads and writes. Each setter raises PropertyChanged only when the new value differs
' from the stored one. Every class also keeps unrecognised incoming XML in ExtensionData so it is
' sent back unchanged. The classes share no state; the wrappers only reference element instances
' through their arrays.
Imports System.Runtime.Serialization

Namespace DorroTor
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresWysyłkowyV2Type", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class AdresWysyłkowyV2Type
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this field out of binary (Serializable) serialization; only the
        ''' data-contract serializer fills it, through the ExtensionData property below, with
        ''' elements this class has no member for.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream that lacks this field succeed and
        ''' leave it at its default (False here), instead of failing; every data field in this file
        ''' carries the same marker.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresDoKorespondencjiField As Boolean
        
        ''' <summary>
        ''' Holds the value behind DomyślnyAdresWysyłkowy; like every Boolean here, a missing
        ''' element leaves it False, so "absent" and "explicitly false" cannot be told apart after
        ''' deserialization.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DomyślnyAdresWysyłkowyField As Boolean
        
        ''' <summary>
        ''' String fields start as Nothing and stay Nothing when the element is absent, so callers
        ''' that format or compare these values must allow for Nothing as well as an empty string.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EtykietaAdresuField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaRazemZTowaremField As Boolean
        
        ''' <summary>
        ''' A Guid field cannot be Nothing; when the element is absent it stays Guid.Empty, which is
        ''' the only way to see that no identifier was received.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As System.Guid
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private JednorazowyField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KodPocztowyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KomentarzField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KrajField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiastoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaMiejscaWysyłkiField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobaKontaktowaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelefonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZatwierdzonyField As Boolean
        
        ''' <summary>
        ''' Browsable(False) hides this property from designers and property grids. Its setter
        ''' stores whatever the serializer supplies and, unlike the data members, raises no
        ''' PropertyChanged, so binding code never sees it change.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' The serializer reads this object on output and writes back the elements it
                ' holds, so keeping the instance intact through a read-modify-send cycle preserves
                ' fields this class does not declare.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember on the property makes the serializer get and set the value through this
        ''' getter and setter, using the property name as the element name; with no Order given,
        ''' members go on the wire in alphabetical order, so renaming a property changes both name
        ''' and position.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdresDoKorespondencji() As Boolean
            Get
                Return Me.AdresDoKorespondencjiField
            End Get
            Set
                ' Boolean.Equals compares by value, so assigning True to a field that already
                ' holds True raises nothing; only a real flip from False to True or back reaches
                ' the assignment and the event.
                If (Me.AdresDoKorespondencjiField.Equals(value) <> true) Then
                    Me.AdresDoKorespondencjiField = value
                    Me.RaisePropertyChanged("AdresDoKorespondencji")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DomyślnyAdresWysyłkowy() As Boolean
            Get
                Return Me.DomyślnyAdresWysyłkowyField
            End Get
            Set
                ' Same value check as above; the event name passed on the next lines must match
                ' the property name exactly, including the Polish letters, or bound views will not
                ' refresh.
                If (Me.DomyślnyAdresWysyłkowyField.Equals(value) <> true) Then
                    Me.DomyślnyAdresWysyłkowyField = value
                    Me.RaisePropertyChanged("DomyślnyAdresWysyłkowy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                ' Strings are compared by reference, not by content: assigning a new string
                ' instance with the same text as the stored one still counts as a change and
                ' raises PropertyChanged, while assigning the same instance or Nothing over
                ' Nothing raises nothing.
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    ' RaisePropertyChanged runs after the field is updated, so a handler reading
                    ' Email inside the event already sees the new value.
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EtykietaAdresu() As String
            Get
                Return Me.EtykietaAdresuField
            End Get
            Set
                ' Same reference comparison as Email; for example, the text "Dom" built twice by
                ' concatenation gives two instances, and the second assignment fires the event
                ' even though the label text is unchanged.
                If (Object.ReferenceEquals(Me.EtykietaAdresuField, value) <> true) Then
                    Me.EtykietaAdresuField = value
                    Me.RaisePropertyChanged("EtykietaAdresu")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaRazemZTowarem() As Boolean
            Get
                Return Me.FakturaRazemZTowaremField
            End Get
            Set
                ' Value comparison on Boolean, as for the other flag properties; the event fires
                ' only on an actual change of the flag.
                If (Me.FakturaRazemZTowaremField.Equals(value) <> true) Then
                    Me.FakturaRazemZTowaremField = value
                    Me.RaisePropertyChanged("FakturaRazemZTowarem")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.IDField
            End Get
            Set
                ' Guid.Equals compares the full 128-bit value, so assigning a different Guid
                ' instance that holds the same identifier does not raise PropertyChanged.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Jednorazowy() As Boolean
            Get
                Return Me.JednorazowyField
            End Get
            Set
                ' The flag changes only when the new value differs, so repeated assignments of the
                ' same value during deserialization or data entry raise no duplicate
                ' notifications.
                If (Me.JednorazowyField.Equals(value) <> true) Then
                    Me.JednorazowyField = value
                    Me.RaisePropertyChanged("Jednorazowy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KodPocztowy() As String
            Get
                Return Me.KodPocztowyField
            End Get
            Set
                ' Reference comparison as for every string property here; content-equal strings
                ' from different sources still raise PropertyChanged.
                If (Object.ReferenceEquals(Me.KodPocztowyField, value) <> true) Then
                    Me.KodPocztowyField = value
                    Me.RaisePropertyChanged("KodPocztowy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Komentarz() As String
            Get
                Return Me.KomentarzField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KomentarzField, value) <> true) Then
                    Me.KomentarzField = value
                    Me.RaisePropertyChanged("Komentarz")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kraj() As String
            Get
                Return Me.KrajField
            End Get
            Set
                ' Kraj, like every string property here, is stored as given with no trimming,
                ' validation or normalisation; whatever text the caller or the service supplies is
                ' passed through unchanged.
                If (Object.ReferenceEquals(Me.KrajField, value) <> true) Then
                    Me.KrajField = value
                    Me.RaisePropertyChanged("Kraj")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Miasto() As String
            Get
                Return Me.MiastoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MiastoField, value) <> true) Then
                    Me.MiastoField = value
                    Me.RaisePropertyChanged("Miasto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NazwaMiejscaWysyłki() As String
            Get
                Return Me.NazwaMiejscaWysyłkiField
            End Get
            Set
                ' Reference check and event name follow the same pattern; the event name string is
                ' written by hand, so it must be updated together with any rename of the property.
                If (Object.ReferenceEquals(Me.NazwaMiejscaWysyłkiField, value) <> true) Then
                    Me.NazwaMiejscaWysyłkiField = value
                    Me.RaisePropertyChanged("NazwaMiejscaWysyłki")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OsobaKontaktowa() As String
            Get
                Return Me.OsobaKontaktowaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OsobaKontaktowaField, value) <> true) Then
                    Me.OsobaKontaktowaField = value
                    Me.RaisePropertyChanged("OsobaKontaktowa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Telefon() As String
            Get
                Return Me.TelefonField
            End Get
            Set
                ' Telefon is free text with no format check in this class; any value, including
                ' Nothing, is accepted and forwarded.
                If (Object.ReferenceEquals(Me.TelefonField, value) <> true) Then
                    Me.TelefonField = value
                    Me.RaisePropertyChanged("Telefon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zatwierdzony() As Boolean
            Get
                Return Me.ZatwierdzonyField
            End Get
            Set
                ' Zatwierdzony uses the same value comparison as the other Boolean properties, so
                ' only a real change notifies listeners.
                If (Me.ZatwierdzonyField.Equals(value) <> true) Then
                    Me.ZatwierdzonyField = value
                    Me.RaisePropertyChanged("Zatwierdzony")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create a hidden PropertyChangedEvent delegate
        ''' field, which RaisePropertyChanged reads directly; it is Nothing while no handler is
        ''' attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Blok ogłaszający Propery Changed Event.
        '''</summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local before testing it means a handler removed on another
            ' thread between the check and the call cannot leave a Nothing reference to be
            ' invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the method returns without doing anything, so setters are cheap
            ' when nothing is bound.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is always this instance and the argument carries only the property
                ' name; listeners must read the new value back from the property themselves.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresyWysyłkoweHistV2ListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class AdresyWysyłkoweHistV2ListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Excluded from binary serialization for the same reason as in AdresWysyłkowyV2Type; only
        ''' the data-contract path fills it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds the history entries as a plain array; it is Nothing when the list element is
        ''' absent and an empty array when the element is present with no items, so callers should
        ''' check both cases before indexing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresyWysyłkoweHistV2ListField() As AdresWysyłkowyHistV2Type
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' Returns the stored ExtensionDataObject so the serializer can write back any
                ' unrecognised elements it received for this wrapper.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdresyWysyłkoweHistV2List() As AdresWysyłkowyHistV2Type()
            Get
                Return Me.AdresyWysyłkoweHistV2ListField
            End Get
            Set
                ' The array is compared by reference, so changing, adding or replacing items
                ' inside the existing array raises no PropertyChanged; to notify listeners a new
                ' array must be assigned.
                If (Object.ReferenceEquals(Me.AdresyWysyłkoweHistV2ListField, value) <> true) Then
                    Me.AdresyWysyłkoweHistV2ListField = value
                    ' The event reports the whole list as changed; listeners get no indication of
                    ' which items differ.
                    Me.RaisePropertyChanged("AdresyWysyłkoweHistV2List")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Blok ogłaszający Propery Changed Event.
        '''</summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy of the delegate as in AdresWysyłkowyV2Type, protecting the call from
            ' a concurrent unsubscribe.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Invokes every attached handler in turn with this wrapper as sender.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresWysyłkowyHistV2Type", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class AdresWysyłkowyHistV2Type
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Extension data for the history entry, not written by binary serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' AdresWysyłkowyHistV2Type declares the same fields as AdresWysyłkowyV2Type except
        ''' AdresDoKorespondencji and DomyślnyAdresWysyłkowy, so code copying between the two must
        ''' supply or drop those two flags itself.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EtykietaAdresuField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaRazemZTowaremField As Boolean
        
        ''' <summary>
        ''' As in AdresWysyłkowyV2Type, a missing identifier leaves Guid.Empty rather than Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As System.Guid
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private JednorazowyField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KodPocztowyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KomentarzField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KrajField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiastoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaMiejscaWysyłkiField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OsobaKontaktowaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelefonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZatwierdzonyField As Boolean
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' Gives the serializer back the unrecognised elements captured for this history
                ' entry.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                ' Reference comparison on strings: an equal but separate string instance still
                ' raises PropertyChanged.
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EtykietaAdresu() As String
            Get
                Return Me.EtykietaAdresuField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EtykietaAdresuField, value) <> true) Then
                    Me.EtykietaAdresuField = value
                    Me.RaisePropertyChanged("EtykietaAdresu")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaRazemZTowarem() As Boolean
            Get
                Return Me.FakturaRazemZTowaremField
            End Get
            Set
                ' Value comparison on the flag; no event when the same value is assigned again.
                If (Me.FakturaRazemZTowaremField.Equals(value) <> true) Then
                    Me.FakturaRazemZTowaremField = value
                    Me.RaisePropertyChanged("FakturaRazemZTowarem")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.IDField
            End Get
            Set
                ' Guid value comparison; reassigning the same identifier is silent.
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Jednorazowy() As Boolean
            Get
                Return Me.JednorazowyField
            End Get
            Set
                ' Same Boolean change check as the other flags in this class.
                If (Me.JednorazowyField.Equals(value) <> true) Then
                    Me.JednorazowyField = value
                    Me.RaisePropertyChanged("Jednorazowy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KodPocztowy() As String
            Get
                Return Me.KodPocztowyField
            End Get
            Set
                ' Reference check on the string; setting Nothing when the field already holds
                ' Nothing raises nothing.
                If (Object.ReferenceEquals(Me.KodPocztowyField, value) <> true) Then
                    Me.KodPocztowyField = value
                    Me.RaisePropertyChanged("KodPocztowy")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Komentarz() As String
            Get
                Return Me.KomentarzField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KomentarzField, value) <> true) Then
                    Me.KomentarzField = value
                    Me.RaisePropertyChanged("Komentarz")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kraj() As String
            Get
                Return Me.KrajField
            End Get
            Set
                ' Same reference-based change check as the other string properties.
                If (Object.ReferenceEquals(Me.KrajField, value) <> true) Then
                    Me.KrajField = value
                    Me.RaisePropertyChanged("Kraj")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Miasto() As String
            Get
                Return Me.MiastoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MiastoField, value) <> true) Then
                    Me.MiastoField = value
                    Me.RaisePropertyChanged("Miasto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NazwaMiejscaWysyłki() As String
            Get
                Return Me.NazwaMiejscaWysyłkiField
            End Get
            Set
                ' Event name must stay identical to the property name, including its Polish
                ' letters, for bindings to match it.
                If (Object.ReferenceEquals(Me.NazwaMiejscaWysyłkiField, value) <> true) Then
                    Me.NazwaMiejscaWysyłkiField = value
                    Me.RaisePropertyChanged("NazwaMiejscaWysyłki")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OsobaKontaktowa() As String
            Get
                Return Me.OsobaKontaktowaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OsobaKontaktowaField, value) <> true) Then
                    Me.OsobaKontaktowaField = value
                    Me.RaisePropertyChanged("OsobaKontaktowa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Telefon() As String
            Get
                Return Me.TelefonField
            End Get
            Set
                ' Telefon in the history entry is free text, stored without any format check.
                If (Object.ReferenceEquals(Me.TelefonField, value) <> true) Then
                    Me.TelefonField = value
                    Me.RaisePropertyChanged("Telefon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zatwierdzony() As Boolean
            Get
                Return Me.ZatwierdzonyField
            End Get
            Set
                ' Zatwierdzony is the last data member in alphabetical order and so is written
                ' last when no Order is set.
                If (Me.ZatwierdzonyField.Equals(value) <> true) Then
                    Me.ZatwierdzonyField = value
                    Me.RaisePropertyChanged("Zatwierdzony")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Blok ogłaszający Propery Changed Event.
        '''</summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the event delegate so the null check and the call use the same reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Raises the event with this history entry as sender and the changed property's
                ' name.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OswiadczeniaVATListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class OswiadczeniaVATListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Extension data for the wrapper, kept out of binary serialization like the other
        ''' extensionDataField fields.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Array of OswiadczeniaVATType records; Nothing when the element is missing, empty when
        ''' present with no items.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OswiadczeniaVATListField() As OswiadczeniaVATType
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' Returned to the serializer so unknown elements around the list survive a round
                ' trip.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OswiadczeniaVATList() As OswiadczeniaVATType()
            Get
                Return Me.OswiadczeniaVATListField
            End Get
            Set
                ' Reference comparison on the array: editing items in place is invisible to
                ' listeners, and only assigning a different array instance raises PropertyChanged.
                If (Object.ReferenceEquals(Me.OswiadczeniaVATListField, value) <> true) Then
                    Me.OswiadczeniaVATListField = value
                    Me.RaisePropertyChanged("OswiadczeniaVATList")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Blok ogłaszający Propery Changed Event.
        '''</summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same defensive local copy of the delegate as in the other classes.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Notifies each handler that the whole list property changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OswiadczeniaVATType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class OswiadczeniaVATType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Extension data for a single OswiadczeniaVATType record.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Nullable(Of Date) lets an absent or nil date stay Nothing instead of Date.MinValue, so
        ''' "no date" can be told apart from a real one.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Data_waznosciField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Nazwa_rodzajuField As String
        
        ''' <summary>
        ''' A Byte holds 0 to 255 and stays 0 when the element is absent; this class does not tie it
        ''' to the text in Nazwa_rodzaju, so the two can disagree.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RodzajField As Byte
        
        ''' <summary>
        ''' Nullable date like Data_waznosci; Nothing means no value was received.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZlozonoField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZlozylField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                ' Returns captured unknown elements so they are written back on the next send.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data_waznosci() As System.Nullable(Of Date)
            Get
                Return Me.Data_waznosciField
            End Get
            Set
                ' Nullable.Equals treats two Nothing values as equal and Nothing against a date as
                ' different; two dates compare by Date equality, so storing the same date twice is
                ' silent, while clearing a set date to Nothing raises PropertyChanged.
                If (Me.Data_waznosciField.Equals(value) <> true) Then
                    Me.Data_waznosciField = value
                    Me.RaisePropertyChanged("Data_waznosci")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa_rodzaju() As String
            Get
                Return Me.Nazwa_rodzajuField
            End Get
            Set
                ' Reference comparison on the string name, as elsewhere in this file.
                If (Object.ReferenceEquals(Me.Nazwa_rodzajuField, value) <> true) Then
                    Me.Nazwa_rodzajuField = value
                    Me.RaisePropertyChanged("Nazwa_rodzaju")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Rodzaj() As Byte
            Get
                Return Me.RodzajField
            End Get
            Set
                ' Byte.Equals compares by value; for example, setting Rodzaj to 3 when it already
                ' holds 3 raises nothing, while changing it from 0 to 3 raises the event once.
                If (Me.RodzajField.Equals(value) <> true) Then
                    Me.RodzajField = value
                    Me.RaisePropertyChanged("Rodzaj")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zlozono() As System.Nullable(Of Date)
            Get
                Return Me.ZlozonoField
            End Get
            Set
                ' Same Nullable comparison as Data_waznosci: a change between Nothing and a date,
                ' or between two different dates, raises the event.
                If (Me.ZlozonoField.Equals(value) <> true) Then
                    Me.ZlozonoField = value
                    Me.RaisePropertyChanged("Zlozono")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Zlozyl() As String
            Get
                Return Me.ZlozylField
            End Get
            Set
                ' Zlozyl is compared by reference, so a content-equal string from a fresh source
                ' still raises PropertyChanged.
                If (Object.ReferenceEquals(Me.ZlozylField, value) <> true) Then
                    Me.ZlozylField = value
                    Me.RaisePropertyChanged("Zlozyl")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Backing delegate field PropertyChangedEvent is created for this event and is Nothing
        ''' until a handler is attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        '''Blok ogłaszający Propery Changed Event.
        '''</summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Local copy guards against a handler being removed between the check and the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Raises the event with this record as sender; the name string comes from the
                ' calling setter and must match its property.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
