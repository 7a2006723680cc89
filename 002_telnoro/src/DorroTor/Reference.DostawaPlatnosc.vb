' Declares seven data-contract classes that the DataContractSerializer maps to and from messages
' in one shared contract namespace. There is one flat record of flags, optional limits and two
' strings, three list wrappers that each hold an array of an item class, and the three item
' classes themselves. Every class follows the same pattern: private backing fields, public
' properties marked as data members that the serializer reads and writes, and setters that raise
' PropertyChanged only when the stored value differs. Each class also implements
' IExtensibleDataObject, so elements it does not recognise are kept in ExtensionData and written
' back out on re-serialization. No class holds shared or static state, and the only ordering need
' is to attach PropertyChanged handlers before the changes one wants to observe.
Imports System
Imports System.Runtime.Serialization
Imports System.ComponentModel

Namespace DorroTor

    ''' <summary>
    ''' The contract Name matches the class name, and the namespace given here must equal the one
    ''' used by the other side of the exchange, or the serializer will not match incoming elements
    ''' to this type. Serializable also allows formatter-based serialization, which works on the
    ''' fields rather than the properties. DebuggerStepThrough makes the debugger step over these
    ''' accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SposóbZapłatyOdbioruType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class SposóbZapłatyOdbioruType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' NonSerialized keeps unknown-member data out of the field-based Serializable path only.
        ''' The DataContractSerializer handles that data through the ExtensionData property instead,
        ''' so a formatter-produced copy carries no unrecognised elements.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets field-based deserialization of data that lacks this field succeed,
        ''' leaving False. The same default applies when the data-member element is absent, so an
        ''' absent flag and an explicit False look alike.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DostawyPLField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DostawyPozaPLField As Boolean

        ''' <summary>
        ''' Nothing means the value was absent or sent as nil, which callers can tell apart from an
        ''' explicit zero, unlike the Boolean fields above. The width and height fields below follow
        ''' the same rule.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaksGłębokośćPaczkiField As System.Nullable(Of Integer)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaksSzerokośćPaczkiField As System.Nullable(Of Integer)

        ''' <summary>
        ''' A Decimal keeps the scale it was received with, but the setter's equality check compares
        ''' numeric value only (see MaksWagaPaczki).
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaksWagaPaczkiField As System.Nullable(Of Decimal)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaksWysokośćPaczkiField As System.Nullable(Of Integer)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MaksymalnaKwotaPobraniaField As System.Nullable(Of Decimal)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ObsługaPunktówOdbioruField As Boolean

        ''' <summary>
        ''' Both string fields start as Nothing and stay Nothing when the element is missing. An
        ''' empty string is a distinct value, which the setter stores and announces.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SposóbOdbioruField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SposóbZapłatyField As String

        ''' <summary>
        ''' The serializer fills this during deserialization with any elements not declared as data
        ''' members and writes them back when the object is serialized again, so round-tripping
        ''' through this class keeps fields it does not know. Browsable(false) hides it from
        ''' property grids, and its setter raises no change notification.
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
        ''' Without an explicit Name or Order, the element name is the property name and the
        ''' serializer orders members alphabetically, so renaming a property changes the wire
        ''' format. The serializer goes through this setter when reading a message, but a newly
        ''' created instance has no handlers attached, so nothing observes those assignments.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DostawyPL() As Boolean
            Get
                Return Me.DostawyPLField
            End Get
            Set
                ' Raising only on a real change stops handlers from firing on repeated assignment.
                ' With the flag False, setting True fires one event and setting True again fires
                ' none.
                If (Me.DostawyPLField.Equals(value) <> true) Then
                    Me.DostawyPLField = value
                    Me.RaisePropertyChanged("DostawyPL")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DostawyPozaPL() As Boolean
            Get
                Return Me.DostawyPozaPLField
            End Get
            Set
                If (Me.DostawyPozaPLField.Equals(value) <> true) Then
                    Me.DostawyPozaPLField = value
                    Me.RaisePropertyChanged("DostawyPozaPL")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaksGłębokośćPaczki() As System.Nullable(Of Integer)
            Get
                Return Me.MaksGłębokośćPaczkiField
            End Get
            Set
                ' Nullable.Equals treats two Nothing values as equal and treats Nothing and a
                ' number as different. Going from Nothing to 0 therefore raises the event, while
                ' going from 0 to 0 does not.
                If (Me.MaksGłębokośćPaczkiField.Equals(value) <> true) Then
                    Me.MaksGłębokośćPaczkiField = value
                    Me.RaisePropertyChanged("MaksGłębokośćPaczki")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaksSzerokośćPaczki() As System.Nullable(Of Integer)
            Get
                Return Me.MaksSzerokośćPaczkiField
            End Get
            Set
                If (Me.MaksSzerokośćPaczkiField.Equals(value) <> true) Then
                    Me.MaksSzerokośćPaczkiField = value
                    Me.RaisePropertyChanged("MaksSzerokośćPaczki")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaksWagaPaczki() As System.Nullable(Of Decimal)
            Get
                Return Me.MaksWagaPaczkiField
            End Get
            Set
                ' Decimal equality ignores scale. If the stored value is 1.0 and 1.00 is assigned,
                ' Equals returns True, the field keeps 1.0 and no event fires, so the next
                ' serialization still shows the old scale.
                If (Me.MaksWagaPaczkiField.Equals(value) <> true) Then
                    Me.MaksWagaPaczkiField = value
                    Me.RaisePropertyChanged("MaksWagaPaczki")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaksWysokośćPaczki() As System.Nullable(Of Integer)
            Get
                Return Me.MaksWysokośćPaczkiField
            End Get
            Set
                If (Me.MaksWysokośćPaczkiField.Equals(value) <> true) Then
                    Me.MaksWysokośćPaczkiField = value
                    Me.RaisePropertyChanged("MaksWysokośćPaczki")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Absent and nil elements both map to Nothing. In VB, comparing an empty Nullable yields
        ''' Nothing rather than False, so callers should test HasValue before comparing this limit.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MaksymalnaKwotaPobrania() As System.Nullable(Of Decimal)
            Get
                Return Me.MaksymalnaKwotaPobraniaField
            End Get
            Set
                If (Me.MaksymalnaKwotaPobraniaField.Equals(value) <> true) Then
                    Me.MaksymalnaKwotaPobraniaField = value
                    Me.RaisePropertyChanged("MaksymalnaKwotaPobrania")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ObsługaPunktówOdbioru() As Boolean
            Get
                Return Me.ObsługaPunktówOdbioruField
            End Get
            Set
                If (Me.ObsługaPunktówOdbioruField.Equals(value) <> true) Then
                    Me.ObsługaPunktówOdbioruField = value
                    Me.RaisePropertyChanged("ObsługaPunktówOdbioru")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SposóbOdbioru() As String
            Get
                Return Me.SposóbOdbioruField
            End Get
            Set
                ' Strings are compared by reference, not content. Assigning a new string instance
                ' with the same characters stores it and raises the event, while reassigning the
                ' identical instance, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.SposóbOdbioruField, value) <> true) Then
                    Me.SposóbOdbioruField = value
                    Me.RaisePropertyChanged("SposóbOdbioru")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SposóbZapłaty() As String
            Get
                Return Me.SposóbZapłatyField
            End Get
            Set
                ' The same reference rule as SposóbOdbioru applies, so handlers for this property
                ' may receive events in which the old and new text are equal.
                If (Object.ReferenceEquals(Me.SposóbZapłatyField, value) <> true) Then
                    Me.SposóbZapłatyField = value
                    Me.RaisePropertyChanged("SposóbZapłaty")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Handlers run synchronously on whichever thread calls a setter, and they finish before
        ''' that setter returns.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters need no null check.
        ''' Because the method is Protected, a derived class can announce changes to its own
        ''' properties through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wraps a single array so the contract has a named container element. The wrapper carries no
    ''' count or other metadata of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MiejsceDostawyListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MiejsceDostawyListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' The array is Nothing when the element is absent, which differs from an empty array sent
        ''' as an empty element, so readers should check for Nothing before iterating.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiejscaDostawyField() As MiejsceDostawyType

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MiejscaDostawy() As MiejsceDostawyType()
            Get
                Return Me.MiejscaDostawyField
            End Get
            Set
                ' Arrays are compared by reference, so changing elements of the stored array in
                ' place raises no event; only assigning a different array instance does. No
                ' element's own PropertyChanged is forwarded to this list's handlers.
                If (Object.ReferenceEquals(Me.MiejscaDostawyField, value) <> true) Then
                    Me.MiejscaDostawyField = value
                    Me.RaisePropertyChanged("MiejscaDostawy")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Item class held by MiejsceDostawyListType, with one instance per element of that array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MiejsceDostawyType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MiejsceDostawyType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Non-nullable Decimal: a missing element leaves 0, so callers cannot distinguish an
        ''' absent value from an explicit zero.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KodMiejscaField As Decimal

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MiastoField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UlicaField As String

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KodMiejsca() As Decimal
            Get
                Return Me.KodMiejscaField
            End Get
            Set
                ' Decimal.Equals compares by value, so after 5 is stored, assigning 5.0 is silent
                ' and the stored scale stays unchanged.
                If (Me.KodMiejscaField.Equals(value) <> true) Then
                    Me.KodMiejscaField = value
                    Me.RaisePropertyChanged("KodMiejsca")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Miasto() As String
            Get
                Return Me.MiastoField
            End Get
            Set
                ' Miasto and Ulica both follow the reference rule for strings and remain Nothing
                ' until they are assigned or received.
                If (Object.ReferenceEquals(Me.MiastoField, value) <> true) Then
                    Me.MiastoField = value
                    Me.RaisePropertyChanged("Miasto")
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

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Has the same wrapper shape as MiejsceDostawyListType but holds MożliwyTerminDostawyType
    ''' items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MożliwyTerminDostawyListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MożliwyTerminDostawyListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MożliweTerminyDostawyField() As MożliwyTerminDostawyType

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MożliweTerminyDostawy() As MożliwyTerminDostawyType()
            Get
                Return Me.MożliweTerminyDostawyField
            End Get
            Set
                ' Editing one element in place, for example setting Data on an item, raises that
                ' item's own event, not this one.
                If (Object.ReferenceEquals(Me.MożliweTerminyDostawyField, value) <> true) Then
                    Me.MożliweTerminyDostawyField = value
                    Me.RaisePropertyChanged("MożliweTerminyDostawy")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Nothing in this class ties Data, Dni and DzieńTygodnia together, so any combination is
    ''' accepted, including all three left empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MożliwyTerminDostawyType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MożliwyTerminDostawyType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' A missing element gives Nothing. The serializer writes a Date together with its Kind, so
        ''' local, UTC and unspecified values with the same clock reading produce different text.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataField As System.Nullable(Of Date)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DniField As System.Nullable(Of Integer)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DzieńTygodniaField As String

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data() As System.Nullable(Of Date)
            Get
                Return Me.DataField
            End Get
            Set
                ' Date equality compares ticks only and ignores Kind. Replacing a local value with
                ' a UTC value that has the same ticks raises no event and keeps the old Kind.
                If (Me.DataField.Equals(value) <> true) Then
                    Me.DataField = value
                    Me.RaisePropertyChanged("Data")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Dni() As System.Nullable(Of Integer)
            Get
                Return Me.DniField
            End Get
            Set
                ' Going from Nothing to 3 fires the event, 3 to 3 does not, and 3 to Nothing fires
                ' again.
                If (Me.DniField.Equals(value) <> true) Then
                    Me.DniField = value
                    Me.RaisePropertyChanged("Dni")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DzieńTygodnia() As String
            Get
                Return Me.DzieńTygodniaField
            End Get
            Set
                ' The class does no checking of this text; any string, including an empty one, is
                ' stored as given.
                If (Object.ReferenceEquals(Me.DzieńTygodniaField, value) <> true) Then
                    Me.DzieńTygodniaField = value
                    Me.RaisePropertyChanged("DzieńTygodnia")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The array property name ends in List, and that name becomes the element name on the wire, so
    ''' it must stay as written for existing messages to match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MożliweDniPłatnościListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MożliweDniPłatnościListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MożliweDniPłatnościListField() As MożliweDniPłatnościType

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MożliweDniPłatnościList() As MożliweDniPłatnościType()
            Get
                Return Me.MożliweDniPłatnościListField
            End Get
            Set
                ' Passing Nothing clears the list, and it raises the event only if an array was
                ' stored before.
                If (Object.ReferenceEquals(Me.MożliweDniPłatnościListField, value) <> true) Then
                    Me.MożliweDniPłatnościListField = value
                    Me.RaisePropertyChanged("MożliweDniPłatnościList")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Has the same Data and Dni members as MożliwyTerminDostawyType but no DzieńTygodnia. The two
    ''' are separate contracts, and the serializer will not accept one in place of the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MożliweDniPłatnościType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class MożliweDniPłatnościType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Both members are optional Nullables, and this class treats an instance with both set to
        ''' Nothing as valid.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataField As System.Nullable(Of Date)

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DniField As System.Nullable(Of Integer)

        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Data() As System.Nullable(Of Date)
            Get
                Return Me.DataField
            End Get
            Set
                ' The same tick-only Date comparison applies here, so changing only the Kind is
                ' neither stored nor announced.
                If (Me.DataField.Equals(value) <> true) Then
                    Me.DataField = value
                    Me.RaisePropertyChanged("Data")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Dni() As System.Nullable(Of Integer)
            Get
                Return Me.DniField
            End Get
            Set
                If (Me.DniField.Equals(value) <> true) Then
                    Me.DniField = value
                    Me.RaisePropertyChanged("Dni")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each class declares its own copy of this helper and event and there is no shared base
        ''' class, so any change to notification behaviour must be repeated in all seven.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
