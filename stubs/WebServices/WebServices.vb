' Stand-in for the two suppliers' web services the program imports invoices from (neither can be had here):
'  - TORSALIN: the SOAP 1.1 operation GetFakturyList of IServiceNetBase (basicHttpBinding, action and data
'    contracts as in 002_telnoro/src/DorroTor) behind HTTP Basic authentication; wrong credentials get HTTP 401;
'  - MX Solution: the invoice list XML for a date range (<lista>/xml?to=&from=), one invoice's XML
'    (<faktura>?number=) and its PDF (<faktura>/pdf?number=); an unknown number gets the service's error text.
' One HttpListener on 127.0.0.1 serves both, with the ports, paths, login and password of ustawienia.xml, and
' builds every answer from the request and the invoice data files (dane/*.xml, read on each request).
' Run: mono WebServices.exe [folder holding ustawienia.xml]   (start.sh / stop.sh)
Imports <xmlns:s="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns:a="http://schemas.datacontract.org/2004/07/WcfServiceLibraryNetBase">

Module WebServices
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Const BladMx As String = "{""code"":}"
    Private katalog As String
    Private ust As XElement

    Class Pozycja
        Public Kod, Nazwa As String
        Public Cena, Ilosc, Stawka As Decimal
        Function Netto() As Decimal
            Return Math.Round(Cena * Ilosc, 2, MidpointRounding.AwayFromZero)
        End Function
        Function Vat() As Decimal
            Return Math.Round(Netto() * Stawka / 100D, 2, MidpointRounding.AwayFromZero)
        End Function
    End Class

    Class Faktura
        Public Numer As String
        Public Data, Termin As Date
        Public Zaplacono As Decimal
        Public Pozycje As List(Of Pozycja)
        Function Netto() As Decimal
            Return Pozycje.Sum(Function(p) p.Netto())
        End Function
        Function Vat() As Decimal
            Return Pozycje.Sum(Function(p) p.Vat())
        End Function
        Function Brutto() As Decimal
            Return Netto() + Vat()
        End Function
    End Class

    Sub Main(args As String())
        katalog = Path.GetFullPath(If(args.Length > 0, args(0), "."))
        ust = XElement.Load(Path.Combine(katalog, "ustawienia.xml"))
        Dim sl As New HttpListener
        sl.Prefixes.Add("http://127.0.0.1:" & ust.<torsalin>.@port & "/")
        sl.Prefixes.Add("http://127.0.0.1:" & ust.<mx>.@port & "/")
        sl.Start()
        Console.WriteLine("WebServices: TORSALIN http://127.0.0.1:{0}{1}, MX Solution http://127.0.0.1:{2}", ust.<torsalin>.@port, ust.<torsalin>.@sciezka, ust.<mx>.@port)
        Do
            Dim ctx = sl.GetContext()
            Try
                ' Any exception becomes a plain-text HTTP 500 carrying the exception message,
                ' whereas a WCF service reports a failure inside its operation as a SOAP fault.
                If ctx.Request.Url.Port.ToString = ust.<torsalin>.@port Then Torsalin(ctx) Else Mx(ctx)
            Catch ex As Exception
                Console.WriteLine(ex)
                Try
                    Odpowiedz(ctx, 500, "text/plain", ex.Message)
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub Odpowiedz(ctx As HttpListenerContext, kod As Integer, typ As String, tresc As Object)
        Dim b As Byte() = If(TypeOf tresc Is Byte(), tresc, Encoding.UTF8.GetBytes(tresc.ToString))
        Console.WriteLine("{0:HH:mm:ss} {1} {2} -> {3}", Now, ctx.Request.HttpMethod, ctx.Request.Url, kod)
        ctx.Response.StatusCode = kod
        ctx.Response.ContentType = typ
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    Private Function Dec(s As String) As Decimal
        Return If(String.IsNullOrEmpty(s), 0D, Decimal.Parse(s, Inv))
    End Function

    Private Function Kwota(d As Decimal) As String
        Return d.ToString("0.00", Inv)
    End Function

    ''' <summary>The service's invoices from its data file; dates are counted back from today.</summary>
    Private Function CzytajFaktury(usluga As XElement, ByRef sprzedawca As String) As List(Of Faktura)
        Dim dane = XElement.Load(Path.Combine(katalog, usluga.@dane))
        Dim dzis = Date.SpecifyKind(Date.Today, DateTimeKind.Unspecified)
        sprzedawca = dane.@sprzedawca
        ' A real service returns the dates its invoices were issued with. Here each date is today
        ' less dniTemu, and the due date is that date plus terminDni, so the same data file
        ' answers with dates one day later for each day that passes.
        Return (From f In dane.<faktura>
                Let d = dzis.AddDays(-CInt(f.@dniTemu))
                Select New Faktura With {.Numer = f.@numer, .Data = d, .Termin = d.AddDays(CInt(f.@terminDni)),
                    .Zaplacono = Dec(f.@zaplacono),
                    .Pozycje = (From p In f.<pozycja> Select New Pozycja With {.Kod = p.@kod, .Nazwa = p.@nazwa,
                        .Cena = Dec(p.@cena), .Ilosc = Dec(p.@ilosc), .Stawka = Dec(p.@stawkaVat)}).ToList}).ToList
    End Function

    Private Sub Torsalin(ctx As HttpListenerContext)
        Dim rq = ctx.Request, u = ust.<torsalin>(0), sprzedawca As String = Nothing
        If rq.HttpMethod <> "POST" OrElse Not String.Equals(rq.Url.AbsolutePath, u.@sciezka, StringComparison.OrdinalIgnoreCase) Then
            Odpowiedz(ctx, 404, "text/plain", "Not Found") : Return
        End If
        ' HTTP Basic: no or wrong credentials are refused with 401 and a challenge, as IIS does.
        Dim auth = If(rq.Headers("Authorization"), ""), zgodne = False
        If auth.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then
            Try
                zgodne = Encoding.UTF8.GetString(Convert.FromBase64String(auth.Substring(6).Trim)) = u.@login & ":" & u.@haslo
            Catch ex As FormatException
            End Try
        End If
        If Not zgodne Then
            ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""127.0.0.1""")
            Odpowiedz(ctx, 401, "text/html", "<html><body><h2>401 - Unauthorized: Access is denied due to invalid credentials.</h2></body></html>")
            Return
        End If
        Dim akcja = If(rq.Headers("SOAPAction"), "").Trim(""""c)
        Dim op = XDocument.Load(rq.InputStream).Root.<s:Body>.Elements.FirstOrDefault
        If akcja <> "http://tempuri.org/IServiceNetBase/GetFakturyList" OrElse op Is Nothing OrElse op.Name <> XName.Get("GetFakturyList", "http://tempuri.org/") Then
            ' WCF writes this ContractFilter fault with an xml:lang attribute on faultstring, and
            ' this fault has none.
            Dim blad = <s:Envelope><s:Body><s:Fault>
                           <faultcode xmlns:b="http://schemas.microsoft.com/ws/2005/05/addressing/none">b:ActionNotSupported</faultcode>
                           <faultstring>The message with Action '<%= akcja %>' cannot be processed at the receiver, due to a ContractFilter mismatch at the EndpointDispatcher.</faultstring>
                       </s:Fault></s:Body></s:Envelope>
            Odpowiedz(ctx, 500, "text/xml; charset=utf-8", blad.ToString(SaveOptions.DisableFormatting)) : Return
        End If
        ' Data members in the order DataContractSerializer writes them (ordinal, by name).
        Dim odp = <s:Envelope><s:Body><GetFakturyListResponse xmlns="http://tempuri.org/"><GetFakturyListResult>
                      <a:FakturyList><%= From f In CzytajFaktury(u, sprzedawca) Select
                          <a:FakturaType>
                              <a:Brutto><%= f.Brutto() %></a:Brutto>
                              <a:DataFaktury><%= f.Data %></a:DataFaktury>
                              <a:FakturaPozycje><%= From p In f.Pozycje Select
                                  <a:FakturaPozycjaType>
                                      <a:Cena><%= p.Cena %></a:Cena>
                                      <a:Ilość><%= p.Ilosc %></a:Ilość>
                                      <a:Nazwa><%= p.Nazwa %></a:Nazwa>
                                      <a:StawkaVAT><%= p.Stawka %></a:StawkaVAT>
                                      <a:Towar><%= p.Kod %></a:Towar>
                                  </a:FakturaPozycjaType> %></a:FakturaPozycje>
                              <a:Netto><%= f.Netto() %></a:Netto>
                              <a:Numer><%= f.Numer %></a:Numer>
                              <a:SaldoFaktury><%= f.Brutto() - f.Zaplacono %></a:SaldoFaktury>
                              <a:TerminPłatności><%= f.Termin %></a:TerminPłatności>
                              <a:VAT><%= f.Vat() %></a:VAT>
                          </a:FakturaType> %></a:FakturyList>
                  </GetFakturyListResult></GetFakturyListResponse></s:Body></s:Envelope>
        Odpowiedz(ctx, 200, "text/xml; charset=utf-8", odp.ToString(SaveOptions.DisableFormatting))
    End Sub

    Private Sub Mx(ctx As HttpListenerContext)
        Dim rq = ctx.Request, u = ust.<mx>(0), sprzedawca As String = Nothing
        Dim sciezka = rq.Url.AbsolutePath.TrimEnd("/"c)
        If rq.HttpMethod <> "GET" Then
            Odpowiedz(ctx, 405, "text/plain", "Method Not Allowed") : Return
        End If
        Dim faktury = CzytajFaktury(u, sprzedawca)
        If sciezka = u.@lista & "/xml" Then
            Dim od, do_ As Date
            If Not Date.TryParseExact(rq.QueryString("from"), "yyyy-MM-dd", Inv, DateTimeStyles.None, od) OrElse
               Not Date.TryParseExact(rq.QueryString("to"), "yyyy-MM-dd", Inv, DateTimeStyles.None, do_) OrElse od > do_ Then
                Odpowiedz(ctx, 200, "application/json", BladMx & "{""message"":""Invalid date range: from=" & rq.QueryString("from") & ", to=" & rq.QueryString("to") & """}")
                Return
            End If
            Dim lista = <export><invoices><%= From f In faktury Where f.Data >= od AndAlso f.Data <= do_ Order By f.Data Select
                            <invoice number=<%= f.Numer %> documentDate=<%= f.Data.ToString("yyyy-MM-dd") %>
                                netValue=<%= Kwota(f.Netto()) %> grossValue=<%= Kwota(f.Brutto()) %>/> %></invoices></export>
            Odpowiedz(ctx, 200, "text/xml; charset=utf-8", lista.ToString)
        ElseIf sciezka = u.@faktura OrElse sciezka = u.@faktura & "/pdf" Then
            Dim nr = rq.QueryString("number")
            Dim f = faktury.FirstOrDefault(Function(x) x.Numer = nr)
            If f Is Nothing Then
                Odpowiedz(ctx, 200, "application/json", BladMx & "{""message"":""Invoice not found: " & nr & """}")
            ElseIf sciezka.EndsWith("/pdf") Then
                Odpowiedz(ctx, 200, "application/pdf", Pdf(f, sprzedawca))
            Else
                Dim fx = <export><invoice>
                             <type>INVOICE</type>
                             <number><%= f.Numer %></number>
                             <documentDate><%= f.Data.ToString("yyyy-MM-dd") %></documentDate>
                             <dueDate><%= f.Termin.ToString("yyyy-MM-dd") %></dueDate>
                             <seller><name><%= sprzedawca %></name></seller>
                             <lines><%= From p In f.Pozycje Select
                                 <line>
                                     <code><%= p.Kod %></code>
                                     <name><%= p.Nazwa %></name>
                                     <quantity><%= p.Ilosc.ToString("0.###", Inv) %></quantity>
                                     <netPrice><%= Kwota(p.Cena) %></netPrice>
                                     <vatRate><%= p.Stawka.ToString("0.##", Inv) %>%</vatRate>
                                     <netValue><%= Kwota(p.Netto()) %></netValue>
                                     <vatValue><%= Kwota(p.Vat()) %></vatValue>
                                     <grossValue><%= Kwota(p.Netto() + p.Vat()) %></grossValue>
                                 </line> %></lines>
                             <summary>
                                 <netValue><%= Kwota(f.Netto()) %></netValue>
                                 <vatValue><%= Kwota(f.Vat()) %></vatValue>
                                 <grossValue><%= Kwota(f.Brutto()) %></grossValue>
                             </summary>
                         </invoice></export>
                Odpowiedz(ctx, 200, "text/xml; charset=utf-8", fx.ToString)
            End If
        Else
            Odpowiedz(ctx, 404, "text/plain", "Not Found")
        End If
    End Sub

    ''' <summary>A one-page PDF of the invoice (Helvetica, text without Polish diacritics).</summary>
    Private Function Pdf(f As Faktura, sprzedawca As String) As Byte()
        Dim linie As New List(Of String) From {"Faktura VAT " & f.Numer, "Sprzedawca: " & sprzedawca,
            "Data wystawienia: " & f.Data.ToString("yyyy-MM-dd") & "   Termin platnosci: " & f.Termin.ToString("yyyy-MM-dd"), ""}
        For Each p In f.Pozycje
            linie.Add(String.Format(Inv, "{0}  {1}  {2:0.###} x {3:0.00}  VAT {4:0.##}%  netto {5:0.00}", p.Kod, p.Nazwa, p.Ilosc, p.Cena, p.Stawka, p.Netto()))
        Next
        linie.Add("")
        linie.Add(String.Format(Inv, "Razem netto {0:0.00}  VAT {1:0.00}  brutto {2:0.00}", f.Netto(), f.Vat(), f.Brutto()))
        Dim tresc As New StringBuilder("BT /F1 10 Tf 14 TL 50 800 Td")
        For Each l In linie
            Dim t = New String(l.Replace("ł", "l").Replace("Ł", "L").Normalize(NormalizationForm.FormD).
                Where(Function(c) CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark).
                Select(Function(c) If(AscW(c) > 126, "?"c, c)).ToArray)
            tresc.Append(" (" & t.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
        Next
        tresc.Append(" ET")
        Dim obiekty = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>",
            "<< /Length " & tresc.Length & " >>" & vbLf & "stream" & vbLf & tresc.ToString & vbLf & "endstream"}
        Dim pdfTxt As New StringBuilder("%PDF-1.4" & vbLf), xref As New StringBuilder
        For i = 0 To obiekty.Length - 1
            xref.Append(pdfTxt.Length.ToString("0000000000") & " 00000 n " & vbLf)
            pdfTxt.Append(i + 1 & " 0 obj" & vbLf & obiekty(i) & vbLf & "endobj" & vbLf)
        Next
        Dim start = pdfTxt.Length
        pdfTxt.Append("xref" & vbLf & "0 " & obiekty.Length + 1 & vbLf & "0000000000 65535 f " & vbLf & xref.ToString &
            "trailer" & vbLf & "<< /Size " & obiekty.Length + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & start & vbLf & "%%EOF" & vbLf)
        Return Encoding.ASCII.GetBytes(pdfTxt.ToString)
    End Function
End Module
