' Turns supplier invoice XML in three layouts into rows of the shared DtImport table, and maps a
' supplier product code to an internal item code. Each import function clears DtImport and reads
' the invoice number, dates and totals. It then adds one row per invoice line, copying those
' invoice-level values into every row. On any exception it reports through blad, clears DtImport
' again and returns False, so callers get either every row of one invoice or none.
' ZnajdzKodSubiekt works on one item at a time: it uses the stored code mapping, falls back to a
' selection dialog that hands its choice back through wn_towar, and can copy the invoice EAN onto
' the item.
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports InsERT

Partial Public Class Form1
    Inherits Form

#Region "Deklaracje lokalne"
#End Region


    ''' <summary>
    ''' Reads a layout where the invoice reference and dates sit in typed
    ''' DocumentReference/DateStamp nodes and the totals are typed MonetaryAmount nodes in Summary.
    ''' Rows are produced only when the invoice passes the date and net-total checks further down;
    ''' otherwise DtImport stays empty while the function still reports success.
    ''' </summary>
    Private Function import_also(ByVal DocInfo As XmlNode, ByVal Header As XmlNode, ByVal Lines As XmlNodeList, ByVal Summary As XmlNode)
        DtImport.Clear()

        Dim nr_fa, dt_msc As String : nr_fa = "" : dt_msc = ""
        Dim dt_ksi As String
        Dim InvoiceCurrencyCode As String

        Dim KodTwr, sEAN, NazwaTwr, GRUPY_CN_SZT, sKod As String
        Dim ilosc_X, StawkaVat2 As String
        Dim CenaNet2, ilosc, dVat As Decimal
        Dim MyRow As DataRow

        Dim wartnetto, wartvat, wartbrutto As Decimal
        Dim dtfa, dt_plat As Date

        Dim fakturaNetto, fakturaVat, fakturaBrutto As String

        Try
            ' Several DocumentReference nodes can exist, so the first non-empty invoice number and
            ' first non-empty invoice date are kept separately, and the loop stops once both are
            ' found.
            For Each INode As XmlNode In Header.SelectNodes("DocumentReference")
                If String.IsNullOrEmpty(nr_fa) Then nr_fa = FindDataXmlNodeAtrr(INode, "DocumentNumber", "type", "Invoice")
                If String.IsNullOrEmpty(dt_msc) Then dt_msc = FindDataXmlNodeAtrr(INode, "DateStamp", "type", "Invoice")
                If Not String.IsNullOrEmpty(nr_fa) AndAlso Not String.IsNullOrEmpty(dt_msc) Then Exit For
            Next

            ' The payment date is taken from the Due-typed DateStamp directly under Header, not
            ' from the DocumentReference nodes.
            dt_ksi = FindDataXmlNodeAtrr(Header, "DateStamp", "type", "Due")
            InvoiceCurrencyCode = FindDataXml(Header, "Currency")

            fakturaNetto = FindDataXmlNodeAtrr(Summary, "MonetaryAmount", "type", "SumNet")
            fakturaVat = FindDataXmlNodeAtrr(Summary, "MonetaryAmount", "type", "SumVAT")
            fakturaBrutto = FindDataXmlNodeAtrr(Summary, "MonetaryAmount", "type", "SumGros")

            wartnetto = 0 : wartbrutto = 0 : wartvat = 0
            dtfa = New Date(1900, 1, 1)
            dt_plat = New Date(1900, 1, 1)
            ' Dots are turned into commas before parsing with culture, so "1234.56" is handed over
            ' as "1234,56". AllowDecimalPoint alone permits no sign, whitespace or thousands
            ' separators, so a value like "-5" fails and the total becomes 0.
            If String.IsNullOrEmpty(fakturaNetto) OrElse Not Decimal.TryParse(fakturaNetto.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartnetto) Then
                wartnetto = 0
            End If

            If String.IsNullOrEmpty(fakturaVat) OrElse Not Decimal.TryParse(fakturaVat.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartvat) Then
                wartvat = 0
            End If

            If String.IsNullOrEmpty(fakturaBrutto) OrElse Not Decimal.TryParse(fakturaBrutto.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartbrutto) Then
                wartbrutto = 0
            End If

            ' The 1900-01-01 defaults set above are overwritten here by whatever Str2Date returns
            ' for the yyyymmdd strings.
            dtfa = Str2Date(dt_msc, Str2DateEnum.yyyymmdd)
            dt_plat = Str2Date(dt_ksi, Str2DateEnum.yyyymmdd)

            ' Three gates must all hold before any line is read: invoice date after 2020-01-01,
            ' payment date not before the invoice date, and a positive net total. An invoice dated
            ' 2019-12-31, or one whose net total failed to parse, yields no rows but still returns
            ' True.
            If dtfa > New Date(2020, 1, 1) Then
                If dt_plat >= dtfa Then
                    If wartnetto > 0 Then

                        For Each node As XmlNode In Lines
                            NazwaTwr = FindDataXmlNodeAtrr(node, "ProductDescription", "type", "Distributor").Trim()
                            KodTwr = FindDataXmlNodeAtrr(node, "ProductNumber", "type", "Distributor").Trim()
                            sEAN = FindDataXmlNodeAtrr(node, "ProductNumber", "type", "EAN").Trim()
                            GRUPY_CN_SZT = FindDataXmlNodeAtrr(node, "ProductNumber", "type", "Manufacturer").Trim()

                            ilosc_X = FindDataXmlNodeAtrr(node, "Quantity", "type", "Invoiced").Trim()
                            StawkaVat2 = FindDataXml(node, "VAT").Trim()
                            Dim cena_str As String = FindDataXmlNodeAtrr(node, "MonetaryAmount", "type", "NetCustomer").Trim()

                            ' The item code falls back from distributor number to manufacturer
                            ' number to description and is cut to 20 characters. With an empty
                            ' distributor number and manufacturer number "AB-1", sKod is "AB-1".
                            sKod = Strings.Left(If(String.IsNullOrEmpty(KodTwr), If(String.IsNullOrEmpty(GRUPY_CN_SZT), NazwaTwr, GRUPY_CN_SZT), KodTwr), 20)

                            If Not Decimal.TryParse(cena_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, CenaNet2) Then
                                CenaNet2 = 0
                            End If
                            If Not Decimal.TryParse(ilosc_X.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, ilosc) Then
                                ilosc = 0
                            End If
                            ' An unreadable VAT rate on a line is taken as 23, unlike the quantity
                            ' and price, which fall back to 0.
                            If Not Decimal.TryParse(StawkaVat2.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, dVat) Then
                                dVat = 23
                            End If

                            MyRow = DtImport.NewRow()
                            MyRow("NR_FA") = nr_fa
                            MyRow("DT_FA") = dtfa
                            MyRow("TWKOD") = sKod
                            MyRow("TWNAZWA") = NazwaTwr
                            MyRow("TWEAN") = sEAN
                            MyRow("TWCENA") = CenaNet2
                            MyRow("TWILOSC") = ilosc
                            MyRow("TWSTVAT") = dVat
                            ' Every row from this layout gets 24 in TWGW; the layout carries no
                            ' per-line value for it.
                            MyRow("TWGW") = 24
                            MyRow("DT_PLA") = dt_plat
                            ' The invoice totals are repeated on every line row, so a reader
                            ' should take them from any single row rather than summing them.
                            MyRow("DT_NETTO") = wartnetto
                            MyRow("DT_VAT") = wartvat
                            MyRow("DT_BRUTTO") = wartbrutto
                            DtImport.Rows.Add(MyRow)

                        Next
                    End If


                End If

            End If
            ' Success means only that no exception occurred; the row count may be zero.
            import_also = True

        Catch ex As Exception
            ' Any failure discards the rows added so far, so a partly read invoice never remains
            ' in DtImport.
            blad("Bład w przetwarzaniu faktury " & nr_fa, ex)
            DtImport.Clear()
            import_also = False
        End Try

    End Function

    ''' <summary>
    ''' Reads a layout with flat header fields (nbr, inv_date, pay_date, totals) and separate
    ''' containers for product lines and optional extra charges. Both containers add rows to the
    ''' same table, so extra charges appear as ordinary item rows after the products.
    ''' </summary>
    Private Function import_ab_sa(ByVal FsXML As XmlNode, ByVal Lines As XmlNode, ByVal Extras As XmlNode)
        DtImport.Clear()

        Dim nr_fa As String : nr_fa = ""
        Dim dt_ksi, dt_msc As String
        Dim nazwa_dost As String

        Dim fakturaNetto, fakturaBrutto As String

        Dim CenaNet_str, Wart_vat_str As String

        Dim wartnetto, wartvat, wartbrutto As Decimal
        Dim dtfa, dt_plat As Date
        Dim i As Integer

        Dim KodTwr, sEAN, NazwaTwr, LPOZ_EDI, GRUPY_CN_SZT, sKod As String
        Dim ilosc_X As String
        Dim CenaNet2, dVat, ilosc As Decimal
        Dim iGW As Integer
        Dim MyRow As DataRow

        Try
            nr_fa = FindDataXml(FsXML, "nbr")
            dt_msc = FindDataXml(FsXML, "inv_date")
            dt_ksi = FindDataXml(FsXML, "pay_date")

            nazwa_dost = FindDataXml(FindDataSubXml(FsXML, "seller"), "Name")

            fakturaNetto = FindDataXml(FsXML, "total_netto")
            fakturaBrutto = FindDataXml(FsXML, "total_brutto")

            wartnetto = 0 : wartbrutto = 0 : wartvat = 0

            dtfa = New Date()
            dt_plat = New Date()

            ' Val reads only a leading number with a dot as decimal separator, regardless of
            ' culture: "1234.56" gives 1234.56, while "1234,56" gives 1234.
            wartnetto = Val(fakturaNetto)
            wartbrutto = Val(fakturaBrutto)
            ' This layout has no VAT total, so it is derived from gross minus net: a gross of
            ' 123.00 and a net of 100.00 give 23.00.
            wartvat = wartbrutto - wartnetto

            ' Unlike import_also, there is no date or amount gate here; every line is imported
            ' whatever the dates parse to.
            dtfa = Str2Date(dt_msc, Str2DateEnum.BrakWyboru)
            dt_plat = Str2Date(dt_ksi, Str2DateEnum.BrakWyboru)

            ' Only direct children named "line" become rows; any other child nodes under Lines are
            ' skipped.
            For i = 0 To Lines.ChildNodes.Count - 1
                If Lines.ChildNodes(i).Name = "line" Then
                    Dim oLine As XmlNode = Lines.ChildNodes(i)

                    NazwaTwr = FindDataXml(oLine, "product_name").Trim()
                    KodTwr = FindDataXml(oLine, "product_pn").Trim()
                    GRUPY_CN_SZT = FindDataXml(oLine, "vendor_pn").Trim()
                    sEAN = FindDataXml(oLine, "ean").Trim()

                    ilosc_X = FindDataXml(oLine, "qty").Trim()
                    CenaNet_str = FindDataXml(oLine, "price_netto").Trim()
                    Wart_vat_str = FindDataXml(oLine, "vat").Trim()
                    LPOZ_EDI = ""

                    ' The same fallback chain as import_also applies: product_pn, then vendor_pn,
                    ' then the product name, cut to 20 characters.
                    sKod = Strings.Left(If(String.IsNullOrEmpty(KodTwr), If(String.IsNullOrEmpty(GRUPY_CN_SZT), NazwaTwr, GRUPY_CN_SZT), KodTwr), 20)

                    If Not Decimal.TryParse(CenaNet_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, CenaNet2) Then
                        CenaNet2 = 0
                    End If

                    ' Here an unreadable line VAT value becomes 0, whereas import_also falls back
                    ' to 23.
                    If Not Decimal.TryParse(Wart_vat_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, dVat) Then
                        dVat = 0
                    End If

                    If Not Decimal.TryParse(ilosc_X.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, ilosc) Then
                        ilosc = 0
                    End If

                    ' LPOZ_EDI is set to an empty string just above, so this block yields 24 for
                    ' product lines.
                    Try
                        If Not String.IsNullOrEmpty(LPOZ_EDI) Then
                            iGW = CInt(Val(LPOZ_EDI))
                        Else
                            iGW = 24
                        End If
                    Catch ex As Exception
                        iGW = 24
                    End Try

                    MyRow = DtImport.NewRow()
                    MyRow("NR_FA") = nr_fa
                    MyRow("DT_FA") = dtfa
                    MyRow("TWKOD") = sKod
                    MyRow("TWNAZWA") = NazwaTwr
                    MyRow("TWCENA") = CenaNet2
                    MyRow("TWILOSC") = ilosc
                    MyRow("TWGW") = iGW
                    MyRow("TWSTVAT") = dVat
                    ' The EAN is cut to 20 characters here; the extra-charge rows below always
                    ' store an empty EAN.
                    MyRow("TWEAN") = Strings.Left(sEAN, 20)
                    MyRow("DT_PLA") = dt_plat
                    MyRow("DT_NETTO") = wartnetto
                    MyRow("DT_VAT") = wartvat
                    MyRow("DT_BRUTTO") = wartbrutto
                    DtImport.Rows.Add(MyRow)

                End If
            Next

            ' Extras is optional; with Nothing passed, only the product lines are imported.
            If Not Extras Is Nothing Then
                For i = 0 To Extras.ChildNodes.Count - 1
                    If Extras.ChildNodes(i).Name = "extra" Then
                        Dim oExtra As XmlNode = Extras.ChildNodes(i)

                        NazwaTwr = FindDataXml(oExtra, "name").Trim()
                        ' An extra charge has only a name, so the name also fills the code fields,
                        ' and sKod becomes its first 20 characters.
                        KodTwr = FindDataXml(oExtra, "name").Trim()
                        GRUPY_CN_SZT = FindDataXml(oExtra, "name").Trim()
                        sEAN = ""

                        CenaNet_str = FindDataXml(oExtra, "value").Trim()
                        Wart_vat_str = FindDataXml(oExtra, "vat").Trim()
                        LPOZ_EDI = ""

                        sKod = Strings.Left(If(String.IsNullOrEmpty(KodTwr), If(String.IsNullOrEmpty(GRUPY_CN_SZT), NazwaTwr, GRUPY_CN_SZT), KodTwr), 20)

                        If Not Decimal.TryParse(CenaNet_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, CenaNet2) Then
                            CenaNet2 = 0
                        End If

                        If Not Decimal.TryParse(Wart_vat_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, dVat) Then
                            dVat = 0
                        End If

                        Try
                            If Not String.IsNullOrEmpty(LPOZ_EDI) Then
                                iGW = CInt(Val(LPOZ_EDI))
                            Else
                                ' Extra-charge rows get 0 in TWGW, which sets them apart from
                                ' product rows, which get 24.
                                iGW = 0
                            End If
                        Catch ex As Exception
                            iGW = 0
                        End Try

                        ' The quantity is fixed at 1, so the parsed value is the whole charge and
                        ' acts as the unit price.
                        ilosc = 1

                        MyRow = DtImport.NewRow()
                        MyRow("NR_FA") = nr_fa
                        MyRow("DT_FA") = dtfa
                        MyRow("TWKOD") = sKod
                        MyRow("TWNAZWA") = NazwaTwr
                        MyRow("TWCENA") = CenaNet2
                        MyRow("TWILOSC") = ilosc
                        MyRow("TWGW") = iGW
                        MyRow("TWSTVAT") = dVat
                        MyRow("TWEAN") = sEAN
                        MyRow("DT_PLA") = dt_plat
                        MyRow("DT_NETTO") = wartnetto
                        MyRow("DT_VAT") = wartvat
                        MyRow("DT_BRUTTO") = wartbrutto
                        DtImport.Rows.Add(MyRow)

                    End If
                Next
            End If

            import_ab_sa = True

        Catch ex As Exception
            blad("Bład w przetwarzaniu faktury " & nr_fa, ex)
            DtImport.Clear()
            import_ab_sa = False
        End Try

    End Function

    ''' <summary>
    ''' Reads a layout where the header fields and a nested "lines" container sit under DocInfo and
    ''' the totals sit in Summary. All three totals are read directly rather than derived from each
    ''' other.
    ''' </summary>
    Private Function import_max_xml(ByVal DocInfo As XmlNode, ByVal Summary As XmlNode)
        DtImport.Clear()

        Dim nr_fa As String : nr_fa = ""
        Dim dt_ksi, dt_msc As String

        Dim fakturaNetto, fakturaVat, fakturaBrutto As String

        Dim CenaNet_str, Wart_vat_str As String

        Dim wartnetto, wartvat, wartbrutto As Decimal
        Dim dtfa, dt_plat As Date
        Dim i As Integer

        Dim KodTwr, sKod, NazwaTwr, LPOZ_EDI As String
        Dim ilosc_X As String
        Dim CenaNet2, dVat, dStawka, ilosc As Decimal
        Dim iGW As Integer
        Dim MyRow As DataRow

        Try
            nr_fa = FindDataXml(DocInfo, "number")
            dt_msc = FindDataXml(DocInfo, "documentDate")
            dt_ksi = FindDataXml(DocInfo, "dueDate")

            fakturaNetto = FindDataXml(Summary, "netValue")
            fakturaVat = FindDataXml(Summary, "vatValue")
            fakturaBrutto = FindDataXml(Summary, "grossValue")

            wartnetto = 0 : wartbrutto = 0 : wartvat = 0

            dtfa = New Date()
            dt_plat = New Date()

            If Not Decimal.TryParse(fakturaNetto.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartnetto) Then
                wartnetto = 0
            End If

            If Not Decimal.TryParse(fakturaVat.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartvat) Then
                wartvat = 0
            End If

            If Not Decimal.TryParse(fakturaBrutto.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, wartbrutto) Then
                wartbrutto = 0
            End If

            dtfa = Str2Date(dt_msc, Str2DateEnum.BrakWyboru)
            dt_plat = Str2Date(dt_ksi, Str2DateEnum.BrakWyboru)

            ' When DocInfo has no "lines" child, no rows are added and the function still returns
            ' True.
            Dim invoiceLines As XmlNode = FindDataSubXml(DocInfo, "lines")
            If Not invoiceLines Is Nothing Then
                For i = 0 To invoiceLines.ChildNodes.Count - 1
                    If invoiceLines.ChildNodes(i).Name = "line" Then
                        Dim oLine As XmlNode = invoiceLines.ChildNodes(i)

                        NazwaTwr = FindDataXml(oLine, "name").Trim()
                        KodTwr = FindDataXml(oLine, "code").Trim()

                        ilosc_X = FindDataXml(oLine, "quantity").Trim()
                        CenaNet_str = ""
                        CenaNet_str = FindDataXml(oLine, "netPrice").Trim()
                        ' The rate may come as "23%"; stripping "%" leaves "23", which parses to
                        ' 23.
                        LPOZ_EDI = FindDataXml(oLine, "vatRate").Replace("%", "")
                        Wart_vat_str = FindDataXml(oLine, "vatValue")

                        ' This layout falls back from code to name only and allows 50 characters,
                        ' more than the 20 used by the other two layouts.
                        sKod = Strings.Left(If(String.IsNullOrEmpty(KodTwr), NazwaTwr, KodTwr), 50)

                        If Not Decimal.TryParse(Wart_vat_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, dVat) Then
                            dVat = 0
                        End If

                        If Not Decimal.TryParse(CenaNet_str.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, CenaNet2) Then
                            CenaNet2 = 0
                        End If

                        ' An unreadable quantity becomes 1 here, not 0 as in the other layouts.
                        If Not Decimal.TryParse(ilosc_X.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, ilosc) Then
                            ilosc = 1
                        End If


                        ' A non-numeric rate is resolved from context: a rate text containing
                        ' "oo", or a line VAT amount of 0, gives rate 0, and anything else gives
                        ' 23. For example, text "np" with VAT amount 4.60 gives 23.
                        If Not Decimal.TryParse(LPOZ_EDI.Replace(".", ","), Globalization.NumberStyles.AllowDecimalPoint, culture, dStawka) Then
                            If LPOZ_EDI.Contains("oo") OrElse dVat = 0 Then
                                dStawka = 0
                            Else
                                dStawka = 23
                            End If
                        End If

                        iGW = 24

                        MyRow = DtImport.NewRow()
                        MyRow("NR_FA") = nr_fa
                        MyRow("DT_FA") = dtfa
                        MyRow("TWKOD") = sKod
                        MyRow("TWNAZWA") = NazwaTwr
                        MyRow("TWCENA") = CenaNet2
                        ' TWSTVAT receives the rate dStawka, not the parsed VAT amount dVat; dVat
                        ' serves only to choose the fallback rate. No TWEAN is set for this
                        ' layout.
                        MyRow("TWSTVAT") = dStawka
                        MyRow("TWILOSC") = ilosc
                        MyRow("TWGW") = iGW
                        MyRow("DT_PLA") = dt_plat
                        MyRow("DT_NETTO") = wartnetto
                        MyRow("DT_VAT") = wartvat
                        MyRow("DT_BRUTTO") = wartbrutto
                        DtImport.Rows.Add(MyRow)

                    End If
                Next
            End If

            import_max_xml = True

        Catch ex As Exception
            blad("Bład w przetwarzaniu faktury " & nr_fa, ex)
            DtImport.Clear()
            import_max_xml = False
        End Try

    End Function


    ''' <summary>
    ''' Returns the internal item code for one invoice line: taken straight from the mapping when
    ''' exactly one match exists, otherwise chosen by the user in a dialog. When enabled, the line's
    ''' EAN is also attached to that item.
    ''' </summary>
    Private Function ZnajdzKodSubiekt(ByVal sKodZewn As String, ByVal sNazwa As String, ByVal dCena As Decimal, ByVal gw As String, ByVal sEan As String) As String
        Dim dtKod As New DataTable
        Dim dt_KodzSubiekta As DataTable
        Dim sKodSubiekta As String
        Dim inp_subiekt As InsERT.Towar
        Dim istnieje As Boolean
        Dim sqlSelect As String

        ' The lookup uses the trimmed external code and the EAN, in the mode given by the
        ' configuration default.
        dt_KodzSubiekta = PodajMapowanieKodowZewnetrznych(sKodZewn.Trim(), sEan, eMapowanieTowarow.DomyslneWgKonfiguracja)
        ' Both no match and an ambiguous match go to the dialog; the label telling the user there
        ' are several candidates is shown only in the second case.
        If dt_KodzSubiekta.Rows.Count = 0 OrElse dt_KodzSubiekta.Rows.Count > 1 Then

            Dim PodCap As New fm_DobierzTtowarInstynkt
            If dt_KodzSubiekta.Rows.Count > 1 Then PodCap.lb_WiecejPasujacychTowarow.Visible = True Else PodCap.lb_WiecejPasujacychTowarow.Visible = False

            ' wn_towar is cleared before the dialog opens, so closing it without a choice returns
            ' an empty code rather than the previous item's code.
            wn_towar = ""
            ' The spaces in the pattern are literal group separators, and Trim removes the ones
            ' left before a short number. For example, 1234.5 shows as "1 234" followed by the
            ' current culture's decimal separator and "50".
            PodCap.tx_CenaTwZw.Text = dCena.ToString("### ### ### ##0.00").Trim
            PodCap.tx_NazwaTwZw.Text = sNazwa
            PodCap.tx_SymbolTwZw.Text = sKodZewn
            PodCap.tx_EanTwZw.Text = sEan
            PodCap.tx_gw_init.Text = gw
            PodCap.ShowDialog(Me)
            sKodSubiekta = wn_towar
            PodCap.Dispose()

        Else
            ' Exactly one mapping row: its SUB_KOD is used and no dialog is shown.
            sKodSubiekta = dt_KodzSubiekta.Rows(0).Item("SUB_KOD")
        End If

        ' ---------------------------------------------------------------
        ' przepisz kod EAN z faktury do towaru w subiekcie, jesli podano
        ' ---------------------------------------------------------------
        If PrzepisywanieEAN AndAlso sEan.Trim.Length > 0 AndAlso sKodSubiekta.Trim.Length > 0 Then
            'dodaj kod kreskowy EAN do towaru
            inp_subiekt = Nothing
            ' The EAN step is wrapped on its own so that a failure is reported without stopping
            ' the invoice import.
            Try

                If oSGT.TowaryManager.Istnieje(sKodSubiekta) Then
                    inp_subiekt = oSGT.TowaryManager.WczytajTowar(sKodSubiekta)
                    ' sprawdz czy wogole ma niezbedny kod
                    istnieje = False
                    ' The EAN counts as present if it equals the primary barcode or any entry in
                    ' the item's barcode collection; only then is the database check skipped.
                    If Not IsDBNull(inp_subiekt.KodyKreskowe.Podstawowy) AndAlso inp_subiekt.KodyKreskowe.Podstawowy IsNot Nothing AndAlso inp_subiekt.KodyKreskowe.Podstawowy.ToString() = sEan Then
                        istnieje = True
                    Else
                        For Each oKod As InsERT.TwKodKreskowy In inp_subiekt.KodyKreskowe
                            If oKod.Kod = sEan Then
                                istnieje = True
                                Exit For
                            End If
                        Next oKod
                    End If

                    ' gdy wczesniej nie ma
                    If istnieje = False Then
                        'sprawdz wykorzystanie nowego EAN-a
                        sqlSelect = "SELECT kk_Kod, tw_Symbol, tw_Nazwa FROM (SELECT kk_IdTowar, kk_kod FROM dbo.tw_KodKreskowy UNION SELECT tw_id as kk_IdTowar, tw_PodstKodKresk as kk_Kod FROM dbo.tw__Towar WHERE LEN(tw_PodstKodKresk)>0) K LEFT JOIN dbo.tw__Towar T ON K.kk_IdTowar=T.tw_id " & vbCrLf
                        ' The query unions the extra-barcode table with the primary barcode column
                        ' and compares trimmed stored codes, so any item already holding this EAN
                        ' in either place is found.
                        sqlSelect += "WHERE LTRIM (RTRIM (kk_Kod))=" + str2sqlQuot(sEan, False)
                        ' If any item already holds this EAN, it is not added, and the user sees
                        ' which items hold it. If the check fails, it is not added either.
                        Dim sprawdzono As Boolean = sql_Select(Myconn.SqlConn, True, dtKod, sqlSelect, "Błąd sprawdzania wykorzystania kodu EAN", Nothing, 1500, Nothing)
                        If sprawdzono AndAlso dtKod.Rows.Count > 0 Then
                            'nie dodaj EAN-a
                            sqlSelect = "Nie można dodać kodu kreskowego EAN: " + sEan + vbCrLf
                            sqlSelect += "do towaru: " + inp_subiekt.Nazwa + vbCrLf + "        (" + inp_subiekt.Symbol + ")" + vbCrLf + vbCrLf
                            sqlSelect += "Podany kod kreskowy jest już przypisany do następujących towarów:" + vbCrLf
                            For Each oRowKod As DataRow In dtKod.Rows
                                sqlSelect += oRowKod.Item("tw_Nazwa") + vbCrLf + "        (" + oRowKod.Item("tw_symbol") + ")" + vbCrLf
                            Next
                            blad(sqlSelect, Nothing)
                        ElseIf sprawdzono Then
                            'dodaj kod tylko jesli towar nie posiada podstawowego
                            If IsDBNull(inp_subiekt.KodyKreskowe.Podstawowy) OrElse inp_subiekt.KodyKreskowe.Podstawowy Is Nothing OrElse inp_subiekt.KodyKreskowe.Podstawowy.ToString.Length = 0 Then
                                inp_subiekt.KodyKreskowe.Podstawowy = sEan
                            Else
                                inp_subiekt.KodyKreskowe.Dodaj(sEan)
                            End If
                            ' Nothing is written to the item until this call, so a failure before
                            ' it leaves the stored item unchanged.
                            inp_subiekt.Zapisz()
                        End If
                    End If
                End If

            Catch ex As Exception
                blad("Błąd dodania kodu kreskowego EAN: " + sEan + " do towaru: " + sKodSubiekta + vbCrLf + "Import będzie kontynuowany", ex)
            End Try
            ' Closing runs in its own Try after the EAN step, so a loaded item is closed even if
            ' loading its codes or saving failed; errors from the close itself are ignored.
            Try
                If Not inp_subiekt Is Nothing Then inp_subiekt.Zamknij()
            Catch ex As Exception
            End Try
        End If

        ' The result can be an empty string when the user made no choice in the dialog; in that
        ' case the EAN step above is skipped.
        Return sKodSubiekta
    End Function

End Class
