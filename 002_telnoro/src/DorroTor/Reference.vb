' Defines six data-contract classes that DataContractSerializer reads and writes as XML types in
' the WcfServiceLibraryNetBase contract namespace, and that the Serializable attribute also opens
' to binary serialization. Three of them only wrap one array: KoszykPozycjeListType holds
' KoszykGetType items, KoszykiListType holds KoszykiType items, and SposóbZapłatyOdbioruListType
' holds SposóbZapłatyOdbioruType items. Every class repeats one pattern: a private backing field
' per member, a property setter that stores a new value and raises PropertyChanged only when it
' differs from the old one, and an ExtensionData slot that carries unknown XML members through a
' read-then-write round trip. Each class's XML type name and namespace are fixed in its
' DataContract attribute, so messages match on those strings whatever the class itself is called.
' Objects share no state; they connect only through the arrays the wrappers reference.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Namespace DorroTor
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KoszykPozycjaType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class KoszykPozycjaType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Marked NonSerialized, so binary serialization skips it; only DataContractSerializer
        ''' fills this slot, with XML members that match no DataMember of this class, and writes
        ''' them back out when the same object is serialized again.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A plain Decimal, not nullable, so a new object starts at 0. Because the property is
        ''' IsRequired, a message lacking this element makes deserialization throw rather than
        ''' leaving that 0 in place.
        ''' </summary>
        Private IlośćField As Decimal
        
        ''' <summary>
        ''' Also required in the XML; a Nothing value is still written out, as an element marked
        ''' nil, so IsRequired does not by itself make callers supply text.
        ''' </summary>
        Private SymbolField As String
        
        ''' <summary>
        ''' Hidden from property grids by Browsable(False). Unlike the data members, the setter
        ''' stores the value with no change check and raises no PropertyChanged, so listeners never
        ''' hear that extension data was replaced.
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
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property Ilość() As Decimal
            Get
                Return Me.IlośćField
            End Get
            Set
                ' Decimal.Equals compares numeric value, not scale: with the field holding 1.0,
                ' assigning 1.00 counts as equal, so the field keeps 1.0 and no event fires. A
                ' numerically different value, such as 2, is stored and announced.
                If (Me.IlośćField.Equals(value) <> true) Then
                    Me.IlośćField = value
                    ' The name is a literal string; renaming the property without changing this
                    ' text leaves bound listeners waiting on a name that is never raised.
                    Me.RaisePropertyChanged("Ilość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property Symbol() As String
            Get
                Return Me.SymbolField
            End Get
            Set
                ' Strings are compared by reference, not by text. A second String instance holding
                ' the same characters is still stored and announced, while reassigning the very
                ' same instance, or Nothing over Nothing, does neither.
                If (Object.ReferenceEquals(Me.SymbolField, value) <> true) Then
                    Me.SymbolField = value
                    Me.RaisePropertyChanged("Symbol")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Browsable(False) keeps the event out of designer lists. Subscribed handlers live in the
        ''' hidden PropertyChangedEvent field that Visual Basic declares for this event.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter of this class funnels through here; Protected lets a derived class, or
        ''' another part of this Partial class, raise the event for its own members. It does not
        ''' check that propertyName matches a real property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the handler list into a local first means a handler removed on another
            ' thread between the test and the call cannot leave a Nothing delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the setters still store their values; only the notification is
            ' skipped.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KoszykPozycjeListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class KoszykPozycjeListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds unmatched XML members for this wrapper only; each item inside the array keeps its
        ''' own extension data in its own object.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream without this field proceed instead
        ''' of failing; the array then stays Nothing. Its elements are KoszykGetType, so each XML
        ''' item follows that class's contract, not KoszykPozycjaType.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KoszykPozycjeField() As KoszykGetType
        
        ''' <summary>
        ''' Same rules as the other ExtensionData properties: stored without a change check and
        ''' never announced.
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
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KoszykPozycje() As KoszykGetType()
            Get
                ' Returns the stored array itself, so a caller writing into its elements changes
                ' this object's contents directly, and no PropertyChanged follows.
                Return Me.KoszykPozycjeField
            End Get
            Set
                ' Only a different array reference counts as a change: editing an element of the
                ' current array raises nothing, while assigning a new array, even one with
                ' identical items, raises KoszykPozycje. Nothing over Nothing is ignored.
                If (Object.ReferenceEquals(Me.KoszykPozycjeField, value) <> true) Then
                    Me.KoszykPozycjeField = value
                    Me.RaisePropertyChanged("KoszykPozycje")
                End If
            End Set
        End Property
        
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class carries its own copy of this helper, since it is an instance member bound to
        ''' that class's own event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KoszykGetType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class KoszykGetType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The extension slot is the only field here not marked OptionalField; every data field
        ''' below is, so binary streams missing any of them still load, leaving those fields
        ''' Nothing.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Every data field in this class is either nullable or a String, and no DataMember here is
        ''' IsRequired, so any element may be absent from a message; the field then stays Nothing,
        ''' which callers must tell apart from 0 or False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CenaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CzyDostępneField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CzyZamówićField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IlośćField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IlośćDostępnaField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Integer, unlike the Decimal fields around it, so an XML value with a fractional part
        ''' cannot be read into it and deserialization fails.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LpField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Nazwa, StawkaVAT, Symbol and SymbolProducenta are the String members of this class;
        ''' their setters compare by reference, while all other setters here use Nullable.Equals.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PodlegaOOField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' The Rabat groups repeat one shape: a Boolean flag plus Cena and Wartość Decimal amounts.
        ''' No code here links a flag to its amounts, so setting a flag to False does not clear them
        ''' and setting an amount does not set the flag.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatComboField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatComboCenaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatComboWartośćField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatDealField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatDealCenaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatDealWartośćField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatExtraField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatExtraCenaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatExtraWartośćField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatWspField As System.Nullable(Of Boolean)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatWspCenaField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RabatWspWartośćField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Kept as text, not a number, so nothing here parses or validates it; any string,
        ''' including Nothing, is accepted.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StawkaVATField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SymbolField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SymbolProducentaField As String
        
        ''' <summary>
        ''' WartoscZVAT is spelled without ś while Wartość and WartośćDoZamówienia use it; XML
        ''' element names come from the property names, so they differ the same way and must be
        ''' matched exactly.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WartoscZVATField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WartośćField As System.Nullable(Of Decimal)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WartośćDoZamówieniaField As System.Nullable(Of Decimal)
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cena() As System.Nullable(Of Decimal)
            Get
                Return Me.CenaField
            End Get
            Set
                ' Nullable.Equals treats two empty values as equal and an empty value as different
                ' from any set value. Traced: Cena Nothing to 0 stores 0 and fires Cena; 0 to 0.00
                ' is numerically equal and changes nothing; 0 to Nothing clears it and fires
                ' again.
                If (Me.CenaField.Equals(value) <> true) Then
                    Me.CenaField = value
                    Me.RaisePropertyChanged("Cena")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CzyDostępne() As System.Nullable(Of Boolean)
            Get
                Return Me.CzyDostępneField
            End Get
            Set
                ' A nullable Boolean has three states. Moving from Nothing to False counts as a
                ' change and fires CzyDostępne, even though False is what a plain Boolean would
                ' already hold.
                If (Me.CzyDostępneField.Equals(value) <> true) Then
                    Me.CzyDostępneField = value
                    Me.RaisePropertyChanged("CzyDostępne")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CzyZamówić() As System.Nullable(Of Boolean)
            Get
                Return Me.CzyZamówićField
            End Get
            Set
                If (Me.CzyZamówićField.Equals(value) <> true) Then
                    Me.CzyZamówićField = value
                    Me.RaisePropertyChanged("CzyZamówić")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ilość() As System.Nullable(Of Decimal)
            Get
                Return Me.IlośćField
            End Get
            Set
                ' Unlike Ilość in KoszykPozycjaType, this one is nullable and optional, so a
                ' KoszykGetType item may arrive without any quantity at all.
                If (Me.IlośćField.Equals(value) <> true) Then
                    Me.IlośćField = value
                    Me.RaisePropertyChanged("Ilość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IlośćDostępna() As System.Nullable(Of Decimal)
            Get
                Return Me.IlośćDostępnaField
            End Get
            Set
                If (Me.IlośćDostępnaField.Equals(value) <> true) Then
                    Me.IlośćDostępnaField = value
                    Me.RaisePropertyChanged("IlośćDostępna")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Lp() As System.Nullable(Of Integer)
            Get
                Return Me.LpField
            End Get
            Set
                ' Integer comparison is exact: 3 to 3 is ignored, 3 to 4 stores the value and
                ' fires Lp, and Nothing to 0 also fires.
                If (Me.LpField.Equals(value) <> true) Then
                    Me.LpField = value
                    Me.RaisePropertyChanged("Lp")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa() As String
            Get
                Return Me.NazwaField
            End Get
            Set
                ' Matching text alone does not suppress the event; a freshly deserialized or
                ' concatenated string with the same characters is a new reference and triggers
                ' Nazwa.
                If (Object.ReferenceEquals(Me.NazwaField, value) <> true) Then
                    Me.NazwaField = value
                    Me.RaisePropertyChanged("Nazwa")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PodlegaOO() As System.Nullable(Of Boolean)
            Get
                Return Me.PodlegaOOField
            End Get
            Set
                If (Me.PodlegaOOField.Equals(value) <> true) Then
                    Me.PodlegaOOField = value
                    Me.RaisePropertyChanged("PodlegaOO")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatCombo() As System.Nullable(Of Boolean)
            Get
                Return Me.RabatComboField
            End Get
            Set
                If (Me.RabatComboField.Equals(value) <> true) Then
                    Me.RabatComboField = value
                    Me.RaisePropertyChanged("RabatCombo")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatComboCena() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatComboCenaField
            End Get
            Set
                ' Each amount is checked on its own: changing RabatComboCena raises only
                ' RabatComboCena, never RabatComboWartość or RabatCombo, so listeners wanting the
                ' whole group must watch all three names.
                If (Me.RabatComboCenaField.Equals(value) <> true) Then
                    Me.RabatComboCenaField = value
                    Me.RaisePropertyChanged("RabatComboCena")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatComboWartość() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatComboWartośćField
            End Get
            Set
                If (Me.RabatComboWartośćField.Equals(value) <> true) Then
                    Me.RabatComboWartośćField = value
                    Me.RaisePropertyChanged("RabatComboWartość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatDeal() As System.Nullable(Of Boolean)
            Get
                Return Me.RabatDealField
            End Get
            Set
                If (Me.RabatDealField.Equals(value) <> true) Then
                    Me.RabatDealField = value
                    Me.RaisePropertyChanged("RabatDeal")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatDealCena() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatDealCenaField
            End Get
            Set
                If (Me.RabatDealCenaField.Equals(value) <> true) Then
                    Me.RabatDealCenaField = value
                    Me.RaisePropertyChanged("RabatDealCena")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatDealWartość() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatDealWartośćField
            End Get
            Set
                If (Me.RabatDealWartośćField.Equals(value) <> true) Then
                    Me.RabatDealWartośćField = value
                    Me.RaisePropertyChanged("RabatDealWartość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatExtra() As System.Nullable(Of Boolean)
            Get
                Return Me.RabatExtraField
            End Get
            Set
                If (Me.RabatExtraField.Equals(value) <> true) Then
                    Me.RabatExtraField = value
                    Me.RaisePropertyChanged("RabatExtra")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatExtraCena() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatExtraCenaField
            End Get
            Set
                If (Me.RabatExtraCenaField.Equals(value) <> true) Then
                    Me.RabatExtraCenaField = value
                    Me.RaisePropertyChanged("RabatExtraCena")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatExtraWartość() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatExtraWartośćField
            End Get
            Set
                If (Me.RabatExtraWartośćField.Equals(value) <> true) Then
                    Me.RabatExtraWartośćField = value
                    Me.RaisePropertyChanged("RabatExtraWartość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatWsp() As System.Nullable(Of Boolean)
            Get
                Return Me.RabatWspField
            End Get
            Set
                If (Me.RabatWspField.Equals(value) <> true) Then
                    Me.RabatWspField = value
                    Me.RaisePropertyChanged("RabatWsp")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatWspCena() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatWspCenaField
            End Get
            Set
                If (Me.RabatWspCenaField.Equals(value) <> true) Then
                    Me.RabatWspCenaField = value
                    Me.RaisePropertyChanged("RabatWspCena")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RabatWspWartość() As System.Nullable(Of Decimal)
            Get
                Return Me.RabatWspWartośćField
            End Get
            Set
                If (Me.RabatWspWartośćField.Equals(value) <> true) Then
                    Me.RabatWspWartośćField = value
                    Me.RaisePropertyChanged("RabatWspWartość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property StawkaVAT() As String
            Get
                Return Me.StawkaVATField
            End Get
            Set
                If (Object.ReferenceEquals(Me.StawkaVATField, value) <> true) Then
                    Me.StawkaVATField = value
                    Me.RaisePropertyChanged("StawkaVAT")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Symbol() As String
            Get
                Return Me.SymbolField
            End Get
            Set
                ' The same member name appears in KoszykPozycjaType, where it is required; here it
                ' is optional and may stay Nothing after deserialization.
                If (Object.ReferenceEquals(Me.SymbolField, value) <> true) Then
                    Me.SymbolField = value
                    Me.RaisePropertyChanged("Symbol")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SymbolProducenta() As String
            Get
                Return Me.SymbolProducentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SymbolProducentaField, value) <> true) Then
                    Me.SymbolProducentaField = value
                    Me.RaisePropertyChanged("SymbolProducenta")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WartoscZVAT() As System.Nullable(Of Decimal)
            Get
                Return Me.WartoscZVATField
            End Get
            Set
                ' The raised name lacks the ś, so a listener filtering on names that start with
                ' Wartość will not catch this one.
                If (Me.WartoscZVATField.Equals(value) <> true) Then
                    Me.WartoscZVATField = value
                    Me.RaisePropertyChanged("WartoscZVAT")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Wartość() As System.Nullable(Of Decimal)
            Get
                Return Me.WartośćField
            End Get
            Set
                If (Me.WartośćField.Equals(value) <> true) Then
                    Me.WartośćField = value
                    Me.RaisePropertyChanged("Wartość")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property WartośćDoZamówienia() As System.Nullable(Of Decimal)
            Get
                Return Me.WartośćDoZamówieniaField
            End Get
            Set
                If (Me.WartośćDoZamówieniaField.Equals(value) <> true) Then
                    Me.WartośćDoZamówieniaField = value
                    Me.RaisePropertyChanged("WartośćDoZamówienia")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners hear about each of the data properties separately; there is no single
        ''' notification for a batch of assignments.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run synchronously on the setter's thread, so the setter does not return
            ' until every handler has finished, and an exception thrown by a handler propagates
            ' out of the assignment.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KoszykiListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class KoszykiListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Round-trip slot for this wrapper; it is never reported through PropertyChanged.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A missing XML element leaves this Nothing rather than an empty array, so callers must
        ''' test for Nothing before looping over it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KoszykiListField() As KoszykiType
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property KoszykiList() As KoszykiType()
            Get
                Return Me.KoszykiListField
            End Get
            Set
                ' Assigning the same array back after editing its items raises nothing, because
                ' the reference is unchanged; building and assigning a new array is what gets
                ' KoszykiList announced.
                If (Object.ReferenceEquals(Me.KoszykiListField, value) <> true) Then
                    Me.KoszykiListField = value
                    Me.RaisePropertyChanged("KoszykiList")
                End If
            End Set
        End Property
        
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local snapshot of the handler list as the other classes, for the same reason.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="KoszykiType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class KoszykiType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unknown XML members of each KoszykiType item are kept here, per item, separately from
        ''' the wrapper's own slot.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The only data member of this class; optional, so a list item may carry no name and come
        ''' through with Nothing here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NazwaField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nazwa() As String
            Get
                Return Me.NazwaField
            End Get
            Set
                ' Nothing over Nothing is ignored, while any non-Nothing string replacing Nothing,
                ' or replacing a different string instance, fires Nazwa.
                If (Object.ReferenceEquals(Me.NazwaField, value) <> true) Then
                    Me.NazwaField = value
                    Me.RaisePropertyChanged("Nazwa")
                End If
            End Set
        End Property
        
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' An item with no subscribers simply stores the new name; nothing else reacts.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SposóbZapłatyOdbioruListType", [Namespace]:="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase"),  _
     System.SerializableAttribute()>  _
    Partial Public Class SposóbZapłatyOdbioruListType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Round-trip slot for this wrapper only, excluded from binary serialization like the
        ''' others.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds SposóbZapłatyOdbioruType items; this wrapper never reads or checks their members,
        ''' it only passes the array reference through.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SposóbZapłatyOdbioruField() As SposóbZapłatyOdbioruType
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SposóbZapłatyOdbioru() As SposóbZapłatyOdbioruType()
            Get
                Return Me.SposóbZapłatyOdbioruField
            End Get
            Set
                ' As with the other arrays, only a new reference raises SposóbZapłatyOdbioru;
                ' changes made to elements of the current array go unannounced.
                If (Object.ReferenceEquals(Me.SposóbZapłatyOdbioruField, value) <> true) Then
                    Me.SposóbZapłatyOdbioruField = value
                    Me.RaisePropertyChanged("SposóbZapłatyOdbioru")
                End If
            End Set
        End Property
        
        <System.ComponentModel.BrowsableAttribute(false)>  _
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no handler attached, this check makes the call a no-op, so setters work the
            ' same whether or not anything is bound.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
