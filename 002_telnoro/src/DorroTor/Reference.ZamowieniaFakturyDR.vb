' Declares five data-contract classes that a DataContractSerializer maps to and from the contract
' names and XML namespace given in their attributes. Three are list wrappers that each hold one
' array property, and two are record types, ZamówienieDRType and FakturaDRType, made of scalar,
' nullable and array members. Data comes in when the serializer assigns each DataMember property
' through its setter, and goes out when it reads the getters, so the setters' change checks also
' run during deserialization. Each class follows the same pattern: a private backing field per
' property, an ExtensionData slot that carries unrecognised elements across a round trip, and a
' PropertyChanged event raised only when a setter sees a different value. Value-typed members
' compare with Equals, while strings and arrays compare by reference, and no state is shared
' between the classes.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Namespace DorroTor
    
    ''' <summary>
    ''' Wraps one array of ZamówienieDRType under the contract name ZamówieniaDRListType.
    ''' Serializable also lets field-based binary formatters handle the type, and those read the
    ''' private fields rather than the properties. DebuggerStepThrough makes the debugger step over
    ''' these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ZamówieniaDRListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class ZamówieniaDRListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements the data-contract serializer read but could not match to a DataMember, so
        ''' writing the object back out emits them again. NonSerialized leaves it out of field-based
        ''' binary serialization, which means such unknown elements do not survive that path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a binary stream that lacks this field still deserialize, leaving the
        ''' array Nothing. Nothing and a zero-length array are distinct states: the serializer
        ''' writes a nil element for the first and an empty element for the second, and readers must
        ''' handle both.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZamówieniaDRField() As ZamówienieDRType
        
        ''' <summary>
        ''' Raised only through RaisePropertyChanged, which passes the property name as a plain
        ''' string; that string must match the property name exactly for any listener that reacts by
        ''' name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The serializer reads and writes this slot directly; the setter stores the value without
        ''' raising PropertyChanged, so replacing extension data is never visible to listeners.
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
        ''' DataMember with no Name uses the property name as the element name, so renaming this
        ''' property changes the wire format and breaks matching with the other side of the
        ''' contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZamówieniaDR() As ZamówienieDRType()
            Get
                ' Returns the stored array itself, not a copy, so a caller that writes into an
                ' element slot changes this object's state with no change notification.
                Return Me.ZamówieniaDRField
            End Get
            Set
                ' Compares references, not contents: a new array with the same elements still
                ' replaces the field and raises the event, while editing an element inside the
                ' current array raises nothing because this setter never runs.
                If (Object.ReferenceEquals(Me.ZamówieniaDRField, value) <> true) Then
                    Me.ZamówieniaDRField = value
                    Me.RaisePropertyChanged("ZamówieniaDR")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Protected so a derived class can raise the event for its own members. RaiseEvent does
        ''' nothing when no handler is attached, so the calls made while the serializer fills a
        ''' freshly created object have no effect.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Record held in ZamówieniaDRListType.ZamówieniaDR: strings, nullable dates, decimals and a
    ''' nullable Boolean, plus one Guid, one plain Boolean and two nested arrays. Every property
    ''' uses the same compare-then-store-then-notify setter, keyed by its own name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ZamówienieDRType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class ZamówienieDRType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A non-nullable Guid, so an element missing from the input leaves the field at its
        ''' default and absence cannot be told apart from that default once read.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AdresWysyłkiField As System.Guid
        
        ''' <summary>
        ''' A plain Boolean, so a missing element reads as False; Częściowo, by contrast, is
        ''' Nullable and keeps "not sent" distinct from False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BlokadaField As Boolean
        
        ''' <summary>
        ''' Nullable(Of Date) fields stay Nothing when the element is missing or nil; callers must
        ''' check HasValue before reading Value, which throws on Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BlokadeZniesionoField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BlokadeZnioslField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CzęściowoField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataFakturyField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataRealizacjiField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Same element type as FakturaDRType.FakturaListyPrzewozowe, so one array object can be
        ''' assigned to both records without conversion; the setters then hold the same reference.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaListyPrzewozoweField() As FakturaListPrzewozowyType
        
        ''' <summary>
        ''' Nullable(Of Decimal) keeps the scale of the value it was given, so 5.0 and 5.00
        ''' serialize differently even though Equals treats them as the same.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdFakturyHField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KurierField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KwotaPobraniaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerFakturyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerWłasnyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OdbiorcaAdresField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OdbiorcaNazwaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SposóbZapłatyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StanField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZamówieniePozycjeField() As ZamówieniePozycjaType
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AdresWysyłki() As System.Guid
            Get
                Return Me.AdresWysyłkiField
            End Get
            Set
                ' Guid.Equals compares the full 128-bit value, so assigning an equal Guid built
                ' separately, for example parsed again from the same text, raises nothing.
                If (Me.AdresWysyłkiField.Equals(value) <> true) Then
                    Me.AdresWysyłkiField = value
                    Me.RaisePropertyChanged("AdresWysyłki")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Blokada() As Boolean
            Get
                Return Me.BlokadaField
            End Get
            Set
                ' Equals on a Boolean compares by value; on a fresh object the field already
                ' starts False, so setting False raises no event while setting True does.
                If (Me.BlokadaField.Equals(value) <> true) Then
                    Me.BlokadaField = value
                    Me.RaisePropertyChanged("Blokada")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BlokadeZniesiono() As System.Nullable(Of Date)
            Get
                Return Me.BlokadeZniesionoField
            End Get
            Set
                ' Nullable(Of Date).Equals returns True when both sides are Nothing, so clearing
                ' an empty date raises nothing. With values it compares ticks only, so the same
                ' ticks with a different DateTimeKind count as unchanged and the stored Kind is
                ' not updated.
                If (Me.BlokadeZniesionoField.Equals(value) <> true) Then
                    Me.BlokadeZniesionoField = value
                    Me.RaisePropertyChanged("BlokadeZniesiono")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BlokadeZniosl() As String
            Get
                Return Me.BlokadeZnioslField
            End Get
            Set
                ' Strings compare by reference here, so a separately built string with the same
                ' text still replaces the field and raises the event; only assigning the very same
                ' instance is skipped.
                If (Object.ReferenceEquals(Me.BlokadeZnioslField, value) <> true) Then
                    Me.BlokadeZnioslField = value
                    Me.RaisePropertyChanged("BlokadeZniosl")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Częściowo() As System.Nullable(Of Boolean)
            Get
                Return Me.CzęściowoField
            End Get
            Set
                ' Three states pass this check distinctly: Nothing, True and False. For example,
                ' going from Nothing to False raises the event, while False to False does not.
                If (Me.CzęściowoField.Equals(value) <> true) Then
                    Me.CzęściowoField = value
                    Me.RaisePropertyChanged("Częściowo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data() As System.Nullable(Of Date)
            Get
                Return Me.DataField
            End Get
            Set
                ' A plain Date can be assigned here and is widened to Nullable(Of Date) before the
                ' comparison, so Equals sees a value and not Nothing.
                If (Me.DataField.Equals(value) <> true) Then
                    Me.DataField = value
                    Me.RaisePropertyChanged("Data")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataFaktury() As System.Nullable(Of Date)
            Get
                Return Me.DataFakturyField
            End Get
            Set
                If (Me.DataFakturyField.Equals(value) <> true) Then
                    Me.DataFakturyField = value
                    Me.RaisePropertyChanged("DataFaktury")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataRealizacji() As System.Nullable(Of Date)
            Get
                Return Me.DataRealizacjiField
            End Get
            Set
                If (Me.DataRealizacjiField.Equals(value) <> true) Then
                    Me.DataRealizacjiField = value
                    Me.RaisePropertyChanged("DataRealizacji")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaListyPrzewozowe() As FakturaListPrzewozowyType()
            Get
                ' Returned by reference; a caller holding this array sees later in-place edits
                ' made by anyone else who holds it.
                Return Me.FakturaListyPrzewozoweField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FakturaListyPrzewozoweField, value) <> true) Then
                    Me.FakturaListyPrzewozoweField = value
                    Me.RaisePropertyChanged("FakturaListyPrzewozowe")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IdFakturyH() As System.Nullable(Of Decimal)
            Get
                Return Me.IdFakturyHField
            End Get
            Set
                ' Decimal equality ignores scale: with the field at 10.5, assigning 10.50 compares
                ' equal, so no event is raised and the stored value keeps scale 1, which is what
                ' gets serialized.
                If (Me.IdFakturyHField.Equals(value) <> true) Then
                    Me.IdFakturyHField = value
                    Me.RaisePropertyChanged("IdFakturyH")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Kurier() As String
            Get
                Return Me.KurierField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KurierField, value) <> true) Then
                    Me.KurierField = value
                    Me.RaisePropertyChanged("Kurier")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KwotaPobrania() As System.Nullable(Of Decimal)
            Get
                Return Me.KwotaPobraniaField
            End Get
            Set
                ' Nothing and zero are different here: moving from Nothing to 0 raises the event,
                ' because Nullable.Equals only treats two Nothing values as equal.
                If (Me.KwotaPobraniaField.Equals(value) <> true) Then
                    Me.KwotaPobraniaField = value
                    Me.RaisePropertyChanged("KwotaPobrania")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numer() As String
            Get
                Return Me.NumerField
            End Get
            Set
                ' As with every string property, an equal but separately created string raises
                ' PropertyChanged again, so listeners may see a notification with no visible
                ' change of text.
                If (Object.ReferenceEquals(Me.NumerField, value) <> true) Then
                    Me.NumerField = value
                    Me.RaisePropertyChanged("Numer")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumerFaktury() As String
            Get
                Return Me.NumerFakturyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumerFakturyField, value) <> true) Then
                    Me.NumerFakturyField = value
                    Me.RaisePropertyChanged("NumerFaktury")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumerWłasny() As String
            Get
                Return Me.NumerWłasnyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumerWłasnyField, value) <> true) Then
                    Me.NumerWłasnyField = value
                    Me.RaisePropertyChanged("NumerWłasny")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OdbiorcaAdres() As String
            Get
                Return Me.OdbiorcaAdresField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OdbiorcaAdresField, value) <> true) Then
                    Me.OdbiorcaAdresField = value
                    Me.RaisePropertyChanged("OdbiorcaAdres")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OdbiorcaNazwa() As String
            Get
                Return Me.OdbiorcaNazwaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OdbiorcaNazwaField, value) <> true) Then
                    Me.OdbiorcaNazwaField = value
                    Me.RaisePropertyChanged("OdbiorcaNazwa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SposóbZapłaty() As String
            Get
                Return Me.SposóbZapłatyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SposóbZapłatyField, value) <> true) Then
                    Me.SposóbZapłatyField = value
                    Me.RaisePropertyChanged("SposóbZapłaty")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Stan() As String
            Get
                Return Me.StanField
            End Get
            Set
                If (Object.ReferenceEquals(Me.StanField, value) <> true) Then
                    Me.StanField = value
                    Me.RaisePropertyChanged("Stan")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZamówieniePozycje() As ZamówieniePozycjaType()
            Get
                Return Me.ZamówieniePozycjeField
            End Get
            Set
                ' Same reference rule as the other arrays: resizing by building a new array raises
                ' the event, whereas changing an element of the existing array stays silent.
                If (Object.ReferenceEquals(Me.ZamówieniePozycjeField, value) <> true) Then
                    Me.ZamówieniePozycjeField = value
                    Me.RaisePropertyChanged("ZamówieniePozycje")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Builds a new PropertyChangedEventArgs on each call; listeners receive this record as
        ''' sender, not the list that holds it, so no change is reported upward to the wrapper.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps an array of FakturaDRType in the property FakturyList; apart from contract name,
    ''' element type and member name, it follows the same pattern as ZamówieniaDRListType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="FakturyDRListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class FakturyDRListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The XML element for this array takes its name from the FakturyList property, not from
        ''' the field, so the field can be renamed freely but the property cannot.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturyListField() As FakturaDRType
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the whole array is tracked; nothing propagates PropertyChanged from the
        ''' FakturaDRType elements up to this wrapper.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturyList() As FakturaDRType()
            Get
                Return Me.FakturyListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FakturyListField, value) <> true) Then
                    Me.FakturyListField = value
                    Me.RaisePropertyChanged("FakturyList")
                End If
            End Set
        End Property
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Record held in FakturyDRListType.FakturyList: nullable decimal amounts, one non-nullable
    ''' Date, several strings and two nested arrays. ZamówienieNumer and ZamówienieNumerWłasny
    ''' mirror the names of ZamówienieDRType.Numer and NumerWłasny, but nothing in these classes
    ''' links the values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="FakturaDRType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class FakturaDRType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Brutto, Netto, VAT and SaldoFaktury are stored independently; no property computes one
        ''' from another or checks that they agree, so any such rule must be enforced by callers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BruttoField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Non-nullable Date, unlike ZamówienieDRType.DataFaktury: an absent element leaves
        ''' Date.MinValue rather than Nothing, so a missing date and that minimum value look
        ''' identical after reading.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataFakturyField As Date
        
        ''' <summary>
        ''' Same element type as ZamówienieDRType.FakturaListyPrzewozowe; each record keeps its own
        ''' field, and assigning one does not update the other.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaListyPrzewozoweField() As FakturaListPrzewozowyType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaPozycjeField() As FakturaPozycjaType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KwotaPobraniaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NettoField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaldoFakturyField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TerminPłatnościField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VATField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZamówienieNumerField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZamówienieNumerWłasnyField As String
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Brutto() As System.Nullable(Of Decimal)
            Get
                Return Me.BruttoField
            End Get
            Set
                If (Me.BruttoField.Equals(value) <> true) Then
                    Me.BruttoField = value
                    Me.RaisePropertyChanged("Brutto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DataFaktury() As Date
            Get
                Return Me.DataFakturyField
            End Get
            Set
                ' The field starts at Date.MinValue, so assigning Date.MinValue to a new record
                ' raises no event; other values compare by ticks, ignoring DateTimeKind.
                If (Me.DataFakturyField.Equals(value) <> true) Then
                    Me.DataFakturyField = value
                    Me.RaisePropertyChanged("DataFaktury")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaListyPrzewozowe() As FakturaListPrzewozowyType()
            Get
                Return Me.FakturaListyPrzewozoweField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FakturaListyPrzewozoweField, value) <> true) Then
                    Me.FakturaListyPrzewozoweField = value
                    Me.RaisePropertyChanged("FakturaListyPrzewozowe")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaPozycje() As FakturaPozycjaType()
            Get
                ' FakturaPozycje and FakturaListyPrzewozowe are separate arrays with separate
                ' change names; replacing one never touches the other.
                Return Me.FakturaPozycjeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FakturaPozycjeField, value) <> true) Then
                    Me.FakturaPozycjeField = value
                    Me.RaisePropertyChanged("FakturaPozycje")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KwotaPobrania() As System.Nullable(Of Decimal)
            Get
                Return Me.KwotaPobraniaField
            End Get
            Set
                If (Me.KwotaPobraniaField.Equals(value) <> true) Then
                    Me.KwotaPobraniaField = value
                    Me.RaisePropertyChanged("KwotaPobrania")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Netto() As System.Nullable(Of Decimal)
            Get
                Return Me.NettoField
            End Get
            Set
                If (Me.NettoField.Equals(value) <> true) Then
                    Me.NettoField = value
                    Me.RaisePropertyChanged("Netto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numer() As String
            Get
                Return Me.NumerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumerField, value) <> true) Then
                    Me.NumerField = value
                    Me.RaisePropertyChanged("Numer")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaldoFaktury() As System.Nullable(Of Decimal)
            Get
                Return Me.SaldoFakturyField
            End Get
            Set
                ' Follows the same Decimal rule as the other amounts: a value that differs only in
                ' trailing zeros is treated as unchanged and keeps the earlier scale.
                If (Me.SaldoFakturyField.Equals(value) <> true) Then
                    Me.SaldoFakturyField = value
                    Me.RaisePropertyChanged("SaldoFaktury")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TerminPłatności() As System.Nullable(Of Date)
            Get
                Return Me.TerminPłatnościField
            End Get
            Set
                If (Me.TerminPłatnościField.Equals(value) <> true) Then
                    Me.TerminPłatnościField = value
                    Me.RaisePropertyChanged("TerminPłatności")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Type() As String
            Get
                ' The property is named Type, so the serialized element is named Type as well;
                ' code reading this member by reflection must not confuse it with the object's
                ' runtime type.
                Return Me.TypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TypeField, value) <> true) Then
                    Me.TypeField = value
                    Me.RaisePropertyChanged("Type")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VAT() As System.Nullable(Of Decimal)
            Get
                Return Me.VATField
            End Get
            Set
                If (Me.VATField.Equals(value) <> true) Then
                    Me.VATField = value
                    Me.RaisePropertyChanged("VAT")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZamówienieNumer() As String
            Get
                Return Me.ZamówienieNumerField
            End Get
            Set
                ' Reference comparison again: copying the text from a ZamówienieDRType.Numer
                ' string passes the same instance and raises nothing if already stored, while a
                ' rebuilt string raises the event.
                If (Object.ReferenceEquals(Me.ZamówienieNumerField, value) <> true) Then
                    Me.ZamówienieNumerField = value
                    Me.RaisePropertyChanged("ZamówienieNumer")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZamówienieNumerWłasny() As String
            Get
                Return Me.ZamówienieNumerWłasnyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZamówienieNumerWłasnyField, value) <> true) Then
                    Me.ZamówienieNumerWłasnyField = value
                    Me.RaisePropertyChanged("ZamówienieNumerWłasny")
                End If
            End Set
        End Property
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps an array of PunktOdbioruType in the property PunktyOdbioru; the contract name on the
    ''' class and the property name differ, and the serializer uses the property name for the inner
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PunktyOdbioruKurieraListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class PunktyOdbioruKurieraListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Starts as Nothing and stays Nothing when the input has no element for it, so callers
        ''' must check before looping over the points.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PunktyOdbioruField() As PunktOdbioruType
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PunktyOdbioru() As PunktOdbioruType()
            Get
                Return Me.PunktyOdbioruField
            End Get
            Set
                ' Reference comparison, as in the other wrappers: only assigning a different array
                ' object raises the event.
                If (Object.ReferenceEquals(Me.PunktyOdbioruField, value) <> true) Then
                    Me.PunktyOdbioruField = value
                    Me.RaisePropertyChanged("PunktyOdbioru")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raises with the name PunktyOdbioru only; this class has no other member that reports
        ''' changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
