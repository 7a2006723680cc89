' Stand-in for Subiekt GT's Sfera documents (namespace InsERT): SuDokumentyManager makes a purchase
' invoice (FZ, dok_Typ 1), SuDokument computes it and writes it to dok__Dokument and its items to
' dok_Pozycja. Przelicz computes each item's net (quantity x price, rounded to grosze), VAT and gross
' from the item's rate (sl_StawkaVAT; "oo" is the not-taxed rate) and one SuVat per rate with VAT
' from its net sum; with VatLiczonyAutomatycznie False the SuVat values set by the caller stand. The
' document totals are the SuVat sums. Zapisz always recalculates, so AutoPrzeliczanie is only kept.
' No discounts, currencies, warehouse documents, stock changes or payment records.

Namespace InsERT

    Public Class SuDokumentyManager
        Private ReadOnly s As Subiekt

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Public Function DodajFZ() As SuDokument
            Return New SuDokument(s)
        End Function
    End Class

    Public Class SuDokument
        Private ReadOnly s As Subiekt
        Private ReadOnly vat As New List(Of SuVat)
        Public Property AutoPrzeliczanie As Boolean = True
        Public Property DataWystawienia As Date = Today
        Public Property DataZakonczeniaDostawy As Date = Today
        Public Property DataOtrzymania As Date = Today
        Public Property DataMagazynowa As Date = Today
        Public Property KontrahentId As Integer
        ''' <summary>0 gives the next number of the year.</summary>
        Public Property Numer As Integer
        Public Property NumerOryginalny As String = ""
        Public Property PlatnoscGotowkaKwota As Decimal
        Public Property PlatnoscKredytKwota As Decimal
        Public Property PlatnoscKredytTermin As Date = Today
        Public Property TransakcjaRodzajOperacjiVat As Integer
        Public Property VatLiczonyAutomatycznie As Boolean = True
        Public ReadOnly Property Pozycje As SuPozycje

        Friend Sub New(s As Subiekt)
            Me.s = s
            Pozycje = New SuPozycje(s)
        End Sub

        Public ReadOnly Property PozycjeVat As IEnumerable
            Get
                Return vat
            End Get
        End Property

        Public ReadOnly Property WartoscNetto As Decimal
            Get
                Return vat.Sum(Function(v) v.WartoscNetto)
            End Get
        End Property

        Public ReadOnly Property WartoscVat As Decimal
            Get
                Return vat.Sum(Function(v) v.WartoscVat)
            End Get
        End Property

        Public ReadOnly Property WartoscBrutto As Decimal
            Get
                Return vat.Sum(Function(v) v.WartoscBrutto)
            End Get
        End Property

        Public Sub Przelicz()
            For Each p In Pozycje.Lista
                p.Przelicz()
            Next
            If Not VatLiczonyAutomatycznie Then Return
            vat.Clear()
            For Each g In Pozycje.Lista.GroupBy(Function(p) p.IdVat)
                Dim netto = g.Sum(Function(p) p.WartoscNetto)
                Dim v = Math.Round(netto * g.First.Stawka / 100, 2, MidpointRounding.AwayFromZero)
                vat.Add(New SuVat With {.VatId = g.Key, .WartoscNetto = netto, .WartoscVat = v, .WartoscBrutto = netto + v})
            Next
        End Sub

        ''' <summary>Writes the FZ (numbered "FZ n/year") and its items; a document without items is refused.</summary>
        Public Sub Zapisz()
            If Pozycje.Lista.Count = 0 Then Throw New COMException("Dokument nie zawiera pozycji.")
            Przelicz()
            Dim rok = DataWystawienia.Year.ToString
            Dim nr = If(Numer > 0, Numer, CInt(BazaSql.Liczba(s.Db.Wartosc("SELECT MAX(dok_Nr) FROM dok__Dokument WHERE dok_Typ=1 AND dok_NrPelny LIKE @w", "@w", "FZ %/" & rok))) + 1)
            Dim id = s.Db.NoweId("dok__Dokument", "dok_Id")
            s.Db.Wykonaj("INSERT INTO dok__Dokument (dok_Id, dok_Typ, dok_Podtyp, dok_MagId, dok_Nr, dok_NrPelny, dok_NrPelnyOryg, dok_OdbiorcaId, dok_PlatnikId, " &
                         "dok_DataWyst, dok_DataMag, dok_DataOtrzym, dok_DataZakonczenia, dok_WartNetto, dok_WartVat, dok_WartBrutto, dok_KwGotowka, dok_KwKredyt, " &
                         "dok_PlatTermin, dok_TransakcjaRodzajOperacjiVat, dok_Wystawil) VALUES (@id, 1, 0, @mag, @nr, @nrp, @nro, @kh, @kh, @dw, @dm, @do, @dz, @n, @v, @b, @g, @k, @t, @rov, @wyst)",
                         "@id", id, "@mag", s.MagazynId, "@nr", nr, "@nrp", "FZ " & nr & "/" & rok, "@nro", NumerOryginalny, "@kh", KontrahentId,
                         "@dw", DataWystawienia, "@dm", DataMagazynowa, "@do", DataOtrzymania, "@dz", DataZakonczeniaDostawy,
                         "@n", WartoscNetto, "@v", WartoscVat, "@b", WartoscBrutto, "@g", PlatnoscGotowkaKwota, "@k", PlatnoscKredytKwota,
                         "@t", If(PlatnoscKredytKwota = 0, CObj(DBNull.Value), PlatnoscKredytTermin), "@rov", TransakcjaRodzajOperacjiVat,
                         "@wyst", s.OperatorNazwa)
            Dim lp = 1
            For Each p In Pozycje.Lista
                s.Db.Wykonaj("INSERT INTO dok_Pozycja (ob_Id, ob_DokHanId, ob_DokHanLp, ob_TowId, ob_TowRodzaj, ob_Ilosc, ob_Jm, ob_CenaNetto, ob_CenaBrutto, " &
                             "ob_WartNetto, ob_WartVat, ob_WartBrutto, ob_VatId, ob_VatProc, ob_MagId, ob_Znak) VALUES (@id, @dok, @lp, @tw, @rodzaj, @il, @jm, @cn, @cb, @n, @v, @b, @vat, @st, @mag, 1)",
                             "@id", s.Db.NoweId("dok_Pozycja", "ob_Id"), "@dok", id, "@lp", lp, "@tw", p.TowId, "@rodzaj", p.Rodzaj, "@il", p.IloscJm, "@jm", p.Jm,
                             "@cn", p.CenaNettoPrzedRabatem, "@cb", Math.Round(p.CenaNettoPrzedRabatem * (1 + p.Stawka / 100), 2, MidpointRounding.AwayFromZero),
                             "@n", p.WartoscNetto, "@v", p.WartoscVat, "@b", p.WartoscNetto + p.WartoscVat, "@vat", p.IdVat, "@st", p.Stawka, "@mag", s.MagazynId)
                lp += 1
            Next
        End Sub

        Public Sub Zamknij()
        End Sub
    End Class

    Public Class SuPozycje
        Private ReadOnly s As Subiekt
        Friend ReadOnly Lista As New List(Of SuPozycja)

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        ''' <summary>An item of the product (id) with quantity 1, its price and its purchase VAT rate.</summary>
        Public Function Dodaj(towarId As Object) As SuPozycja
            Dim tw = s.TowaryManager.WczytajTowar(CInt(towarId))
            Dim p As New SuPozycja(s) With {.TowId = CInt(towarId), .Rodzaj = tw.Rodzaj, .Jm = tw.Miary.Podstawowa, .VatId = tw.ZakupVatId, .CenaNettoPrzedRabatem = tw.CenaKartotekowa}
            Lista.Add(p)
            Return p
        End Function
    End Class

    Public Class SuPozycja
        Private ReadOnly s As Subiekt
        Friend TowId, Rodzaj, IdVat As Integer
        Friend Jm As String
        Friend Stawka, WartoscNetto, WartoscVat As Decimal
        Public Property IloscJm As Decimal = 1
        Public Property CenaNettoPrzedRabatem As Decimal
        ''' <summary>A rate id, or a rate symbol such as "oo".</summary>
        Public Property VatId As Object

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Friend Sub Przelicz()
            Dim t = s.Db.Tabela("SELECT vat_Id, vat_Stawka FROM sl_StawkaVAT WHERE " & If(TypeOf VatId Is String, "vat_Symbol=@v", "vat_Id=@v"), "@v", VatId)
            If t.Rows.Count = 0 Then Throw New COMException("Nieznana stawka VAT: " & VatId.ToString)
            IdVat = CInt(t.Rows(0)!vat_Id)
            Stawka = BazaSql.Liczba(t.Rows(0)!vat_Stawka)
            WartoscNetto = Math.Round(IloscJm * CenaNettoPrzedRabatem, 2, MidpointRounding.AwayFromZero)
            WartoscVat = Math.Round(WartoscNetto * Stawka / 100, 2, MidpointRounding.AwayFromZero)
        End Sub
    End Class

    Public Class SuVat
        Friend VatId As Integer
        Public Property WartoscNetto As Decimal
        Public Property WartoscVat As Decimal
        Public Property WartoscBrutto As Decimal
    End Class

End Namespace
