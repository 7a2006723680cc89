Option Strict Off
Option Explicit On

Imports System.ComponentModel

Namespace DorroTor

    ''' <summary>
    ''' The answer of GetFakturyList: the invoices as one array nested under this type's element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="FakturyListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class FakturyListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the elements that the data contract serializer reads but cannot match to any data
        ''' member, so they are written out again if this object is serialized back. NonSerialized
        ''' keeps the field out of binary serialization under SerializableAttribute.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Nothing until it is set or read from a message that carries the element. OptionalField
        ''' lets binary deserialization accept a stream that lacks it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturyListField() As FakturaType

        ''' <summary>
        ''' Browsable(False) keeps this member out of property grids and out of the columns a
        ''' DataGridView generates automatically, so only the invoice data shows.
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
        ''' The data member name defaults to the property name, so the service's message must spell
        ''' the element FakturyList for the array to be filled.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturyList() As FakturaType()
            Get
                Return Me.FakturyListField
            End Get
            Set
                ' Compares references, not contents. Assigning the same array again raises nothing
                ' even after its elements changed, while a new array with equal elements still
                ' raises the event.
                If (Object.ReferenceEquals(Me.FakturyListField, value) <> true) Then
                    Me.FakturyListField = value
                    ' The string must equal the property name exactly, because bound controls use
                    ' it to find which value to reread.
                    Me.RaisePropertyChanged("FakturyList")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Data binding attaches the handlers. When none is attached, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived class can announce changes to its own properties the same way.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' One sales invoice with its totals and lines. Members are written in alphabetical order;
    ''' FakturaPozycje is the list a BindingSource reaches by that name for the current invoice.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="FakturaType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class FakturaType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Keeps the unknown elements of one invoice through a read and write cycle, as in
        ''' FakturyListType.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Value-type fields take their defaults when the element is absent, so a missing Decimal
        ''' total reads as 0 rather than as unknown.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BruttoField As Decimal

        ''' <summary>
        ''' Stays Date.MinValue if the message carries no invoice date.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DataFakturyField As Date

        ''' <summary>
        ''' Nothing when an invoice arrives without lines, so code that walks the lines must check
        ''' for Nothing before reading Length.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FakturaPozycjeField() As FakturaPozycjaType

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NettoField As Decimal

        ''' <summary>
        ''' Nothing when the number is absent from the message.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SaldoFakturyField As Decimal

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TerminPłatnościField As Date

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VATField As Decimal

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
        ''' No data member sets Order, so the serializer expects the elements in alphabetical order
        ''' of name. An element that arrives out of that order is not matched to its member, which
        ''' then keeps its default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Brutto() As Decimal
            Get
                Return Me.BruttoField
            End Get
            Set
                ' Decimal.Equals compares value, not scale. Setting 1.00 after 1.0 counts as no
                ' change, raises nothing and leaves 1.0 stored.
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
                ' Date.Equals compares ticks and ignores Kind. A local value and a UTC value with
                ' the same ticks count as equal, and the stored Kind stays as it was.
                If (Me.DataFakturyField.Equals(value) <> true) Then
                    Me.DataFakturyField = value
                    Me.RaisePropertyChanged("DataFaktury")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FakturaPozycje() As FakturaPozycjaType()
            Get
                Return Me.FakturaPozycjeField
            End Get
            Set
                ' As with FakturyList, replacing the lines with a new array raises the event even
                ' if its contents match, while changing elements in place does not.
                If (Object.ReferenceEquals(Me.FakturaPozycjeField, value) <> true) Then
                    Me.FakturaPozycjeField = value
                    Me.RaisePropertyChanged("FakturaPozycje")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Netto() As Decimal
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
                ' Strings are compared by reference. An equal string held in another instance,
                ' such as one read from a new message, is stored and raises the event. Setting
                ' Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.NumerField, value) <> true) Then
                    Me.NumerField = value
                    Me.RaisePropertyChanged("Numer")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SaldoFaktury() As Decimal
            Get
                Return Me.SaldoFakturyField
            End Get
            Set
                If (Me.SaldoFakturyField.Equals(value) <> true) Then
                    Me.SaldoFakturyField = value
                    Me.RaisePropertyChanged("SaldoFaktury")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TerminPłatności() As Date
            Get
                Return Me.TerminPłatnościField
            End Get
            Set
                ' The same tick comparison as DataFaktury applies, so a change of Kind alone is
                ' not stored.
                If (Me.TerminPłatnościField.Equals(value) <> true) Then
                    Me.TerminPłatnościField = value
                    Me.RaisePropertyChanged("TerminPłatności")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VAT() As Decimal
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

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' One invoice line: the supplier's product code and name, net price, quantity and VAT rate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="FakturaPozycjaType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Public Class FakturaPozycjaType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Cena, Ilość and StawkaVAT default to 0 when absent, so a line that carries no rate reads
        ''' as 0% VAT.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CenaField As Decimal

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IlośćField As Decimal

        ''' <summary>
        ''' NazwaField and TowarField stay Nothing when their elements are absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StawkaVATField As Decimal

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TowarField As String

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
        Public Property Cena() As Decimal
            Get
                Return Me.CenaField
            End Get
            Set
                ' Value comparison, so a price of 5 followed by 5.0 counts as unchanged and raises
                ' nothing.
                If (Me.CenaField.Equals(value) <> true) Then
                    Me.CenaField = value
                    Me.RaisePropertyChanged("Cena")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ilość() As Decimal
            Get
                Return Me.IlośćField
            End Get
            Set
                If (Me.IlośćField.Equals(value) <> true) Then
                    Me.IlośćField = value
                    Me.RaisePropertyChanged("Ilość")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa() As String
            Get
                Return Me.NazwaField
            End Get
            Set
                ' Reference comparison, as with Numer: an equal name from a new message is still
                ' stored and announced.
                If (Object.ReferenceEquals(Me.NazwaField, value) <> true) Then
                    Me.NazwaField = value
                    Me.RaisePropertyChanged("Nazwa")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StawkaVAT() As Decimal
            Get
                Return Me.StawkaVATField
            End Get
            Set
                If (Me.StawkaVATField.Equals(value) <> true) Then
                    Me.StawkaVATField = value
                    Me.RaisePropertyChanged("StawkaVAT")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Towar() As String
            Get
                Return Me.TowarField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TowarField, value) <> true) Then
                    Me.TowarField = value
                    Me.RaisePropertyChanged("Towar")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ' The other contracts the interface and the order/invoice types name. The program reads none
    ' of their members, so only the contract names are declared.
    <System.Runtime.Serialization.DataContractAttribute(Name:="FakturaListPrzewozowyType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class FakturaListPrzewozowyType
    End Class

    ''' <summary>
    ''' Declared without IExtensibleDataObject, so whatever elements such an instance arrives with
    ''' are dropped on reading and cannot be sent back.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="ZamówieniePozycjaType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class ZamówieniePozycjaType
    End Class

    ''' <summary>
    ''' The contract name and namespace must match the service's exactly for the serializer to
    ''' accept the element as this type.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="PunktOdbioruType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class PunktOdbioruType
    End Class

    <System.Runtime.Serialization.DataContractAttribute(Name:="TowarInfoListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class TowarInfoListType
    End Class

    ''' <summary>
    ''' Deserializing one of these yields an empty instance. Any stock data in the message is
    ''' discarded.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="TowarStanyListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class TowarStanyListType
    End Class

    <System.Runtime.Serialization.DataContractAttribute(Name:="TowarParametryListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class TowarParametryListType
    End Class

    <System.Runtime.Serialization.DataContractAttribute(Name:="TransakcjeListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class TransakcjeListType
    End Class

    ''' <summary>
    ''' Like the other contracts here, an instance carries no data, and only its type can be used.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="ZamówieniaListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class ZamówieniaListType
    End Class

    <System.Runtime.Serialization.DataContractAttribute(Name:="ZamówieniaPrzetwarzaneListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class ZamówieniaPrzetwarzaneListType
    End Class

    ''' <summary>
    ''' Serializing an instance of this type writes an element with no content, whatever the service
    ''' would expect inside it.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="KoszykType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase")>  _
    Public Class KoszykType
    End Class
End Namespace
