' Declares a WCF service contract with one request-reply SOAP operation per method, which a client
' channel or generated proxy implements to call the remote service. The server dispatches each
' call on its Action string. The method names and parameter names also shape the message body, so
' all three must match the server exactly. The SetZamówienie and address operations come in
' numbered variants that exist side by side as separate actions, each later variant taking more or
' different parameters. The address identifiers returned by SetAdresWysyłkowy and
' SetAdresWysyłkowyV2 are Guids, the same type that the delete, deactivate and V2-and-later order
' calls accept.
Option Strict On
Option Explicit On


Namespace DorroTor
    
    ''' <summary>
    ''' An endpoint's contract entry in the application configuration must use this
    ''' ConfigurationName, so renaming it breaks configured endpoints even if the interface name
    ''' stays the same. No Namespace is set, so WCF's default namespace applies, and it is also the
    ''' prefix of every Action string below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="dorrotor.IServiceNetBase")>  _
    Public Interface IServiceNetBase
        
        ''' <summary>
        ''' Action is sent in the request header and used by the server for dispatch, and
        ''' ReplyAction is expected on the response. No Name is set, so the method name also becomes
        ''' the request wrapper element, and renaming the method changes the message even though
        ''' Action is fixed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetTowaryInfoList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetTowaryInfoListResponse")>  _
        Function GetTowaryInfoList() As TowarInfoListType
        
        ''' <summary>
        ''' Takes no parameters, like GetTowaryInfoList, but its reply deserializes into a separate
        ''' list type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetTowaryStanList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetTowaryStanListResponse")>  _
        Function GetTowaryStanList() As TowarStanyListType
        
        ''' <summary>
        ''' Returns the same TowarInfoListType as GetTowaryInfoList, so one code path can consume
        ''' both results. IdGrupy is a plain Integer and is always sent, unlike the Nullable IDH of
        ''' GetGrupyTowaroweList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetTowaryGrupaInfoList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetTowaryGrupaInfoListResponse")>  _
        Function GetTowaryGrupaInfoList(ByVal IdGrupy As Integer) As TowarInfoListType
        
        ''' <summary>
        ''' Parameter names such as Towar become element names in the request body. Renaming one
        ''' changes the wire format unless a MessageParameter attribute keeps the old name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetTowarParametry", ReplyAction:="http://tempuri.org/IServiceNetBase/GetTowarParametryResponse")>  _
        Function GetTowarParametry(ByVal Towar As String) As TowarParametryListType
        
        ''' <summary>
        ''' Takes no parameters, while GetFakturyDRList narrows by a Numer string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetFakturyList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetFakturyListResponse")>  _
        Function GetFakturyList() As FakturyListType
        
        ''' <summary>
        ''' Rodzaj is passed through as free text, with no enumeration type to constrain it on the
        ''' client side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetTransakcjeList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetTransakcjeListResponse")>  _
        Function GetTransakcjeList(ByVal Rodzaj As String) As TransakcjeListType
        
        ''' <summary>
        ''' A Boolean cannot be left out, so every call sends an explicit True or False for
        ''' Realizacja.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetZamówieniaList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetZamówieniaListResponse")>  _
        Function GetZamówieniaList(ByVal Realizacja As Boolean) As ZamówieniaListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetZamówieniaPrzetwarzaneList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetZamówieniaPrzetwarzaneListResponse")>  _
        Function GetZamówieniaPrzetwarzaneList() As ZamówieniaPrzetwarzaneListType
        
        ''' <summary>
        ''' Declared as a Sub without IsOneWay, so it is still request-reply. The caller blocks
        ''' until an empty reply arrives, and server faults surface as exceptions. The same holds
        ''' for DelKoszyk and DelAdresWysyłkowy.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetKoszyk", ReplyAction:="http://tempuri.org/IServiceNetBase/SetKoszykResponse")>  _
        Sub SetKoszyk(ByVal Koszyk As KoszykType)
        
        ''' <summary>
        ''' Both arguments are always sent, since DniTerminuPłatności is a non-nullable Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetKoszykPozycjeList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetKoszykPozycjeListResponse")>  _
        Function GetKoszykPozycjeList(ByVal Nazwa As String, ByVal DniTerminuPłatności As Integer) As KoszykPozycjeListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetKoszykiList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetKoszykiListResponse")>  _
        Function GetKoszykiList() As KoszykiListType
        
        ''' <summary>
        ''' Takes no parameters and returns its own list type, as do the other lookup calls that
        ''' follow.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetSposóbZapłatyOdbioruList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetSposóbZapłatyOdbioruListResponse")>  _
        Function GetSposóbZapłatyOdbioruList() As SposóbZapłatyOdbioruListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetMiejscaDostawyList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetMiejscaDostawyListResponse")>  _
        Function GetMiejscaDostawyList() As MiejsceDostawyListType
        
        ''' <summary>
        ''' Takes the same SposóbOdbioru string parameter as GetPunktyOdbioruKurieraList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetMożliwyTerminDostawyList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetMożliwyTerminDostawyListResponse")>  _
        Function GetMożliwyTerminDostawyList(ByVal SposóbOdbioru As String) As MożliwyTerminDostawyListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetMożliweDniPłatnościList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetMożliweDniPłatnościListResponse")>  _
        Function GetMożliweDniPłatnościList() As MożliweDniPłatnościListType
        
        ''' <summary>
        ''' Nine parameters, with the target identified by MiejsceWysyłki as a Decimal.
        ''' DniTerminuDostawy is Nullable and may be sent empty, while DniTerminuPłatności is always
        ''' sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetZamówienie", ReplyAction:="http://tempuri.org/IServiceNetBase/SetZamówienieResponse")>  _
        Function SetZamówienie(ByVal Koszyk As String, ByVal NumerZamówienia As String, ByVal Uwaga As String, ByVal Częściowo As Boolean, ByVal DniTerminuDostawy As System.Nullable(Of Integer), ByVal DniTerminuPłatności As Integer, ByVal SposóbZapłaty As String, ByVal SposóbDostawy As String, ByVal MiejsceWysyłki As Decimal) As Integer
        
        ''' <summary>
        ''' Same nine parameters in the same order as SetZamówienie, except that the Decimal
        ''' MiejsceWysyłki is replaced by the Guid AdresDostawy. A different Action means the server
        ''' must expose this variant separately.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetZamówienieV2", ReplyAction:="http://tempuri.org/IServiceNetBase/SetZamówienieV2Response")>  _
        Function SetZamówienieV2(ByVal Koszyk As String, ByVal NumerZamówienia As String, ByVal Uwaga As String, ByVal Częściowo As Boolean, ByVal DniTerminuDostawy As System.Nullable(Of Integer), ByVal DniTerminuPłatności As Integer, ByVal SposóbZapłaty As String, ByVal SposóbDostawy As String, ByVal AdresDostawy As System.Guid) As Integer
        
        ''' <summary>
        ''' Extends V2 to eleven parameters by appending KwotaPobrania, a Nullable Decimal that can
        ''' be sent empty, and the Boolean Blokada.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetZamówienieV3", ReplyAction:="http://tempuri.org/IServiceNetBase/SetZamówienieV3Response")>  _
        Function SetZamówienieV3(ByVal Koszyk As String, ByVal NumerZamówienia As String, ByVal Uwaga As String, ByVal Częściowo As Boolean, ByVal DniTerminuDostawy As System.Nullable(Of Integer), ByVal DniTerminuPłatności As Integer, ByVal SposóbZapłaty As String, ByVal SposóbDostawy As String, ByVal AdresDostawy As System.Guid, ByVal KwotaPobrania As System.Nullable(Of Decimal), ByVal Blokada As Boolean) As Integer
        
        ''' <summary>
        ''' Extends V3 to sixteen parameters by appending four strings and the Boolean DostawaDoPO.
        ''' Most are positional Strings, so passing them in the wrong order compiles under Option
        ''' Strict but sends the wrong fields.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetZamówienieV4", ReplyAction:="http://tempuri.org/IServiceNetBase/SetZamówienieV4Response")>  _
        Function SetZamówienieV4(ByVal Koszyk As String, ByVal NumerZamówienia As String, ByVal Uwaga As String, ByVal Częściowo As Boolean, ByVal DniTerminuDostawy As System.Nullable(Of Integer), ByVal DniTerminuPłatności As Integer, ByVal SposóbZapłaty As String, ByVal SposóbDostawy As String, ByVal AdresDostawy As System.Guid, ByVal KwotaPobrania As System.Nullable(Of Decimal), ByVal Blokada As Boolean, ByVal PunktOdbioru As String, ByVal EmailOdbioru As String, ByVal TelOdbioru As String, ByVal ImieINazwiskoOdbioru As String, ByVal DostawaDoPO As Boolean) As Integer
        
        ''' <summary>
        ''' Identifies the item by the same Nazwa string that GetKoszykPozycjeList takes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/DelKoszyk", ReplyAction:="http://tempuri.org/IServiceNetBase/DelKoszykResponse")>  _
        Sub DelKoszyk(ByVal Nazwa As String)
        
        ''' <summary>
        ''' IDH is Nullable(Of Integer), so Nothing is sent as an empty value, which is distinct
        ''' from sending 0.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetGrupyTowaroweList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetGrupyTowaroweListResponse")>  _
        Function GetGrupyTowaroweList(ByVal IDH As System.Nullable(Of Integer)) As GrupyTowaroweListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetKrajeList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetKrajeListResponse")>  _
        Function GetKrajeList() As KrajeListType
        
        ''' <summary>
        ''' Returns AdresyWysyłkoweListType, which is not the type returned by
        ''' GetAdresyWysyłkoweListV2, so replies from the two versions cannot be handled
        ''' interchangeably.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweListResponse")>  _
        Function GetAdresyWysyłkoweList() As AdresyWysyłkoweListType
        
        ''' <summary>
        ''' Returns nothing, whereas SetAdresyWysyłkoweNieAktywnyV2 takes the same Guid and returns
        ''' an Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/DelAdresWysyłkowy", ReplyAction:="http://tempuri.org/IServiceNetBase/DelAdresWysyłkowyResponse")>  _
        Sub DelAdresWysyłkowy(ByVal ID As System.Guid)
        
        ''' <summary>
        ''' Nine parameters, returning the new address as a Guid.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetAdresWysyłkowy", ReplyAction:="http://tempuri.org/IServiceNetBase/SetAdresWysyłkowyResponse")>  _
        Function SetAdresWysyłkowy(ByVal Nazwa As String, ByVal Miasto As String, ByVal KodPocztowy As String, ByVal Ulica As String, ByVal Kraj As String, ByVal Jednorazowy As Boolean, ByVal Komentarz As String, ByVal Kontakt As String, ByVal FakturaRazemZTowarem As Boolean) As System.Guid
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweListV2", ReplyAction:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweListV2Response")>  _
        Function GetAdresyWysyłkoweListV2() As AdresyWysyłkoweV2ListType
        
        ''' <summary>
        ''' Compared with SetAdresWysyłkowy, Nazwa becomes two strings (EtykietaAdresu and
        ''' NazwaMiejscaWysyłki), Kontakt becomes OsobaKontaktowa, and Telefon and EMail are
        ''' appended, for twelve parameters in all. Callers moving to this variant must re-map
        ''' arguments by position.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetAdresWysyłkowyV2", ReplyAction:="http://tempuri.org/IServiceNetBase/SetAdresWysyłkowyV2Response")>  _
        Function SetAdresWysyłkowyV2(ByVal EtykietaAdresu As String, ByVal NazwaMiejscaWysyłki As String, ByVal Miasto As String, ByVal KodPocztowy As String, ByVal Ulica As String, ByVal Kraj As String, ByVal Jednorazowy As Boolean, ByVal Komentarz As String, ByVal OsobaKontaktowa As String, ByVal FakturaRazemZTowarem As Boolean, ByVal Telefon As String, ByVal EMail As String) As System.Guid
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweHistListV2", ReplyAction:="http://tempuri.org/IServiceNetBase/GetAdresyWysyłkoweHistListV2Response")>  _
        Function GetAdresyWysyłkoweHistListV2() As AdresyWysyłkoweHistV2ListType
        
        ''' <summary>
        ''' Takes the same Guid type that SetAdresWysyłkowyV2 returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetAdresyWysyłkoweNieAktywnyV2", ReplyAction:="http://tempuri.org/IServiceNetBase/SetAdresyWysyłkoweNieAktywnyV2Response")>  _
        Function SetAdresyWysyłkoweNieAktywnyV2(ByVal ID As System.Guid) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetOswiadczenieVATList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetOswiadczenieVATListResponse")>  _
        Function GetOswiadczenieVATList() As OswiadczeniaVATListType
        
        ''' <summary>
        ''' Takes no parameters, so the call carries no data beyond its Action and whatever the
        ''' binding adds.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetOswiadczenieCzynnyPodatnikVAT", ReplyAction:="http://tempuri.org/IServiceNetBase/SetOswiadczenieCzynnyPodatnikVATResponse")>  _
        Function SetOswiadczenieCzynnyPodatnikVAT() As Integer
        
        ''' <summary>
        ''' Combines the Realizacja flag of GetZamówieniaList with a Numer string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetZamówieniaDRList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetZamówieniaDRListResponse")>  _
        Function GetZamówieniaDRList(ByVal Realizacja As Boolean, ByVal Numer As String) As ZamówieniaDRListType
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetFakturyDRList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetFakturyDRListResponse")>  _
        Function GetFakturyDRList(ByVal Numer As String) As FakturyDRListType
        
        ''' <summary>
        ''' Takes the Numer string, the same parameter used by GetZamówieniaDRList and
        ''' GetFakturyDRList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/SetZamówienieDRZnieśBlokadę", ReplyAction:="http://tempuri.org/IServiceNetBase/SetZamówienieDRZnieśBlokadęResponse")>  _
        Function SetZamówienieDRZnieśBlokadę(ByVal Numer As String) As Integer
        
        ''' <summary>
        ''' Takes two strings in a fixed order, SposóbZapłaty before SposóbOdbioru, and swapping
        ''' them still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServiceNetBase/GetPunktyOdbioruKurieraList", ReplyAction:="http://tempuri.org/IServiceNetBase/GetPunktyOdbioruKurieraListResponse")>  _
        Function GetPunktyOdbioruKurieraList(ByVal SposóbZapłaty As String, ByVal SposóbOdbioru As String) As PunktyOdbioruKurieraListType
    End Interface
End Namespace
