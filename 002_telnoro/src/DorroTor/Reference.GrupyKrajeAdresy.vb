' Declares serializable data-contract classes that the DataContractSerializer reads and writes
' under the namespace given in each DataContractAttribute. Four of them are list wrappers, each
' holding a single array of element objects. The others are element types whose properties carry
' the record fields. Every data property setter stores the new value and raises PropertyChanged
' only when the value differs, so bound views can follow edits. Every class keeps incoming members
' it does not declare in ExtensionData, so they are written back when the same object is
' serialized again. No class checks its values, and the wire names come from the attributes and
' property names, so these must stay in step with the other side.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace DorroTor
    
    ''' <summary>
    ''' The Name and Namespace in DataContractAttribute fix the XML element name and namespace the
    ''' serializer uses. Renaming the class leaves the wire format unchanged, but changing either
    ''' string breaks exchange with the other side. SerializableAttribute also allows
    ''' formatter-based serialization. DebuggerStepThrough makes the debugger step over these
    ''' members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GrupyTowaroweListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class GrupyTowaroweListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds members found in incoming XML that this contract does not declare, so
        ''' re-serializing the same object writes them back instead of dropping them. NonSerialized
        ''' keeps the field out of SerializableAttribute-based serialization; the
        ''' DataContractSerializer reaches it through IExtensibleDataObject instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept a stream without this field,
        ''' leaving it Nothing. With the DataContractSerializer an absent element also leaves the
        ''' array Nothing. Callers must therefore test for Nothing as well as for a zero-length
        ''' array before looping.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GrupyTowaroweField() As GrupaTowarowaType
        
        ''' <summary>
        ''' Normally only the serializer reads or writes this. Unlike the data properties, its
        ''' setter raises no PropertyChanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember without a Name uses the property name as the element name, so renaming this
        ''' property changes the wire format. Because the attribute sits on the property, the
        ''' serializer fills it through the setter below.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property GrupyTowarowe() As GrupaTowarowaType()
            Get
                Return Me.GrupyTowaroweField
            End Get
            Set
                ' Compares references, not contents. Assigning a new array with the same elements
                ' raises PropertyChanged, while changing elements inside the current array raises
                ' nothing. Code that edits the array in place must assign a new array for
                ' listeners to notice.
                If (Object.ReferenceEquals(Me.GrupyTowaroweField, value) = false) Then
                    Me.GrupyTowaroweField = value
                    ' Raised after the field is stored, so a handler reading GrupyTowarowe sees
                    ' the new array. The string must match the property name exactly, or listeners
                    ' that filter by name will not react.
                    Me.RaisePropertyChanged("GrupyTowarowe")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event. Handlers attached to a wrapper therefore do not hear
        ''' changes made to the elements inside its array.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can call this
        ''' unconditionally. It is Protected so a derived class can announce its own properties
        ''' through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Element type of the GrupyTowarowe array. Its contract name and namespace must match what the
    ''' other side sends for the items of that array, or the items cannot be read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GrupaTowarowaType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class GrupaTowarowaType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' An absent value deserializes as 0, which cannot be told apart from a real 0. IDH below
        ''' is nullable and can keep the two cases apart.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        ''' <summary>
        ''' Nullable, so a missing or nil value stays Nothing rather than becoming 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDHField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                ' Integer.Equals compares values. Setting ID from 5 to 5 raises nothing, while
                ' setting it from 5 to 6 raises PropertyChanged once.
                If (Me.IDField.Equals(value) = false) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDH() As System.Nullable(Of Integer)
            Get
                Return Me.IDHField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal and Nothing as different from
                ' any number. Setting IDH from Nothing to Nothing raises nothing, from Nothing to
                ' 0 raises PropertyChanged, and from 0 to 0 raises nothing.
                If (Me.IDHField.Equals(value) = false) Then
                    Me.IDHField = value
                    Me.RaisePropertyChanged("IDH")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                ' Strings are compared by reference. A copy made with String.Copy that holds the
                ' same text counts as a change and raises PropertyChanged, while reassigning the
                ' same instance does not.
                If (Object.ReferenceEquals(Me.NameField, value) = false) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapper whose only data member is an array of KrajType, read and written under its own
    ''' contract name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KrajeListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class KrajeListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Nothing when no list element arrives. An empty list element yields a zero-length array
        ''' instead, and both cases must be handled before indexing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KrajeListField() As KrajType
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KrajeList() As KrajType()
            Get
                Return Me.KrajeListField
            End Get
            Set
                ' Setting Nothing while the field is already Nothing raises nothing, because
                ' ReferenceEquals(Nothing, Nothing) is True. Replacing the array with any other
                ' instance raises PropertyChanged.
                If (Object.ReferenceEquals(Me.KrajeListField, value) = false) Then
                    Me.KrajeListField = value
                    Me.RaisePropertyChanged("KrajeList")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Both data members are strings with no format check, so Kod and Nazwa may arrive as Nothing,
    ''' empty or of any length.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KrajType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class KrajType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KodField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaField As String
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kod() As String
            Get
                Return Me.KodField
            End Get
            Set
                ' Changing Kod from Nothing to an empty string counts as a change, because the two
                ' are different references. The reverse assignment raises the event too.
                If (Object.ReferenceEquals(Me.KodField, value) = false) Then
                    Me.KodField = value
                    Me.RaisePropertyChanged("Kod")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa() As String
            Get
                Return Me.NazwaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazwaField, value) = false) Then
                    Me.NazwaField = value
                    Me.RaisePropertyChanged("Nazwa")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' The contract name contains a non-ASCII letter, and the serializer matches names character
    ''' for character. Rewriting the name with plain letters would break deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresyWysyłkoweListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class AdresyWysyłkoweListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds AdresWysyłkowyType objects. Each element raises its own PropertyChanged, and this
        ''' wrapper does not forward those events.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresyWysyłkoweListField() As AdresWysyłkowyType
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdresyWysyłkoweList() As AdresWysyłkowyType()
            Get
                Return Me.AdresyWysyłkoweListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AdresyWysyłkoweListField, value) = false) Then
                    Me.AdresyWysyłkoweListField = value
                    Me.RaisePropertyChanged("AdresyWysyłkoweList")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Mixes value-type members that default to False or Guid.Empty when absent with String members
    ''' that default to Nothing. An address read from sparse data therefore cannot tell a missing
    ''' flag from an explicit False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresWysyłkowyType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class AdresWysyłkowyType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaRazemZTowaremField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As System.Guid
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private JednorazowyField As Boolean
        
        ''' <summary>
        ''' No format or length is enforced on any text member; whatever the serializer reads is
        ''' stored as is.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KodPocztowyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KomentarzField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KontaktField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KrajField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiastoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZatwierdzonyField As Boolean
        
        ''' <summary>
        ''' Members the other side sends beyond those declared here are kept in this property. A
        ''' caller can read an address and send it back without losing them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaRazemZTowarem() As Boolean
            Get
                Return Me.FakturaRazemZTowaremField
            End Get
            Set
                ' Boolean comparison by value. On a fresh object the flag is False, so assigning
                ' False raises nothing and assigning True raises PropertyChanged once.
                If (Me.FakturaRazemZTowaremField.Equals(value) = false) Then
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
                ' Guid.Equals compares the full value. Reassigning an equal Guid raises nothing,
                ' and an absent ID stays Guid.Empty.
                If (Me.IDField.Equals(value) = false) Then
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
                If (Me.JednorazowyField.Equals(value) = false) Then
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
                ' Reference comparison, as in every String property here, so equal text in a
                ' different string instance is reported as a change. Listeners that care only
                ' about text changes must compare the values themselves.
                If (Object.ReferenceEquals(Me.KodPocztowyField, value) = false) Then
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
                If (Object.ReferenceEquals(Me.KomentarzField, value) = false) Then
                    Me.KomentarzField = value
                    Me.RaisePropertyChanged("Komentarz")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kontakt() As String
            Get
                Return Me.KontaktField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KontaktField, value) = false) Then
                    Me.KontaktField = value
                    Me.RaisePropertyChanged("Kontakt")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A plain string with no check against KrajType values; any value the serializer reads is
        ''' stored.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kraj() As String
            Get
                Return Me.KrajField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KrajField, value) = false) Then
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
                If (Object.ReferenceEquals(Me.MiastoField, value) = false) Then
                    Me.MiastoField = value
                    Me.RaisePropertyChanged("Miasto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa() As String
            Get
                Return Me.NazwaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NazwaField, value) = false) Then
                    Me.NazwaField = value
                    Me.RaisePropertyChanged("Nazwa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ulica() As String
            Get
                Return Me.UlicaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UlicaField, value) = false) Then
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
                ' Uses the same value test as the other flags. Listeners see only real True/False
                ' transitions, never repeated writes of the same value.
                If (Me.ZatwierdzonyField.Equals(value) = false) Then
                    Me.ZatwierdzonyField = value
                    Me.RaisePropertyChanged("Zatwierdzony")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously inside the setter that raised them, on the caller's thread. A
        ''' handler that throws makes the exception surface from the property assignment, after the
        ''' field has already changed.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A separate contract from AdresyWysyłkoweListType with its own name. The serializer never
    ''' treats one as the other, even though each holds a single array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AdresyWysyłkoweV2ListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class AdresyWysyłkoweV2ListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds AdresWysyłkowyV2Type elements and is Nothing when the element is absent from the
        ''' incoming data.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresyWysyłkoweV2ListField() As AdresWysyłkowyV2Type
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdresyWysyłkoweV2List() As AdresWysyłkowyV2Type()
            Get
                Return Me.AdresyWysyłkoweV2ListField
            End Get
            Set
                ' Replacing the array with a fresh instance always notifies, even if its content
                ' is identical. Sorting or editing the current array in place does not notify.
                If (Object.ReferenceEquals(Me.AdresyWysyłkoweV2ListField, value) = false) Then
                    Me.AdresyWysyłkoweV2ListField = value
                    Me.RaisePropertyChanged("AdresyWysyłkoweV2List")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name passed in must equal the property name, including its non-ASCII letter, or
        ''' listeners that filter by name will not refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
