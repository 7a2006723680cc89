' Stand-in for Subiekt GT's Sfera goods objects (namespace InsERT): TowaryManager, Towar with its
' units and barcodes, and the goods list TowaryLista. A Towar is read from and written to tw__Towar,
' tw_Cena (tc_CenaNetto0 is the card price), tw_Stan (one row per warehouse for a new product) and
' tw_KodKreskowy (the extra barcodes; the primary one is tw_PodstKodKresk). The list and the card are
' plain Windows Forms windows (Okna.vb); the list's filters are kept but, as they can only be "any",
' filter nothing. No groups, features, price levels other than the card price, or packaging links.

Namespace InsERT

    ''' <summary>
    ''' TowaryManager turns a key into an id through Id: a String is matched against tw_Symbol,
    ''' anything else is converted with CInt and matched against tw_Id, and Nothing comes back when
    ''' no row matches. Istnieje, WczytajTowar and the duplicate-symbol check in Towar.Zapisz all
    ''' rely on it. The four Dodaj methods differ only in the kind number that Nowy stores. A new
    ''' Towar keeps Identyfikator as DBNull, so Zapisz inserts it and Usun does nothing. Zapisz sets
    ''' the id only after every write, and it replaces the extra barcodes by deleting them and
    ''' inserting them again. TowaryLista loads each chosen id through WczytajTowar.
    ''' </summary>
    Public Class TowaryManager
        Private ReadOnly s As Subiekt

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Public Function DodajTowar() As Towar
            Return Nowy(1)
        End Function

        Public Function DodajUsluge() As Towar
            Return Nowy(2)
        End Function

        Public Function DodajOpakowanie() As Towar
            Return Nowy(4)
        End Function

        Public Function DodajKomplet() As Towar
            Return Nowy(8)
        End Function

        ''' <summary>A new, unsaved product with the database's default VAT rate and unit "szt.".</summary>
        Private Function Nowy(rodzaj As Integer) As Towar
            Dim t As New Towar(s) With {.Rodzaj = rodzaj}
            t.Miary.Podstawowa = "szt."
            t.ZakupVatId = CInt(BazaSql.Liczba(s.Db.Wartosc("SELECT twp_StawkaVAT FROM tw_Parametr WHERE twp_Id=1")))
            t.SprzedazVatId = t.ZakupVatId
            Return t
        End Function

        ''' <summary>A String is a symbol, a number an id.</summary>
        Public Function Istnieje(klucz As Object) As Boolean
            Return Id(klucz) IsNot Nothing
        End Function

        Public Function WczytajTowar(klucz As Object) As Towar
            Dim nr = Id(klucz)
            If nr Is Nothing Then Throw New COMException("Towar " & klucz.ToString & " nie istnieje.")
            Dim t As New Towar(s)
            t.Wczytaj(CInt(nr))
            Return t
        End Function

        Public Function Wybierz() As TowaryLista
            Return New TowaryLista(s)
        End Function

        Friend Function Id(klucz As Object) As Object
            If TypeOf klucz Is String Then Return s.Db.Wartosc("SELECT tw_Id FROM tw__Towar WHERE tw_Symbol=@k", "@k", klucz)
            Return s.Db.Wartosc("SELECT tw_Id FROM tw__Towar WHERE tw_Id=@k", "@k", CInt(klucz))
        End Function
    End Class

    Public Class Towar
        Private ReadOnly s As Subiekt
        Friend Rodzaj As Integer = 1
        ''' <summary>DBNull until the product is saved.</summary>
        Public Property Identyfikator As Object = DBNull.Value
        Public Property Symbol As String = ""
        Public Property Nazwa As String = ""
        Public Property Opis As String = ""
        Public Property SymbolUDostawcy As String = ""
        Public Property Pole1 As String = ""
        Public Property Pole2 As String = ""
        Public Property Pole3 As String = ""
        Public Property Pole4 As String = ""
        Public Property Pole5 As String = ""
        Public Property Pole6 As String = ""
        Public Property Pole7 As String = ""
        Public Property Pole8 As String = ""
        Public Property SprzedazVatId As Integer
        Public Property ZakupVatId As Integer
        Public Property TowarObjetyPodzielonaPlatnoscia As Boolean
        Public Property OznaczenieJpkVat As OznaczenieTowJpkVatEnum
        Public Property CenaKartotekowa As Decimal
        Public ReadOnly Property Miary As New TwMiary
        Public ReadOnly Property KodyKreskowe As New TwKodyKreskowe

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Friend Sub Wczytaj(id As Integer)
            Dim r = s.Db.Tabela("SELECT * FROM tw__Towar WHERE tw_Id=@id", "@id", id).Rows(0)
            Identyfikator = id
            Rodzaj = CInt(r!tw_Rodzaj)
            Symbol = BazaSql.Tekst(r!tw_Symbol)
            Nazwa = BazaSql.Tekst(r!tw_Nazwa)
            Opis = BazaSql.Tekst(r!tw_Opis)
            SymbolUDostawcy = BazaSql.Tekst(r!tw_DostSymbol)
            For i = 1 To 8
                CallByName(Me, "Pole" & i, CallType.Let, BazaSql.Tekst(r("tw_Pole" & i)))
            Next
            SprzedazVatId = CInt(BazaSql.Liczba(r!tw_IdVatSp))
            ZakupVatId = CInt(BazaSql.Liczba(r!tw_IdVatZak))
            TowarObjetyPodzielonaPlatnoscia = CBool(BazaSql.Liczba(r!tw_MechanizmPodzielonejPlatnosci))
            OznaczenieJpkVat = CType(CInt(BazaSql.Liczba(r!tw_GrupaJpkVat)), OznaczenieTowJpkVatEnum)
            Miary.Podstawowa = BazaSql.Tekst(r!tw_JednMiary)
            KodyKreskowe.Podstawowy = r!tw_PodstKodKresk
            CenaKartotekowa = BazaSql.Liczba(s.Db.Wartosc("SELECT tc_CenaNetto0 FROM tw_Cena WHERE tc_IdTowar=@id", "@id", id))
            For Each k As DataRow In s.Db.Tabela("SELECT kk_Kod FROM tw_KodKreskowy WHERE kk_IdTowar=@id ORDER BY kk_Id", "@id", id).Rows
                KodyKreskowe.Dodaj(k!kk_Kod.ToString)
            Next
        End Sub

        ''' <summary>
        ''' Writes the product; a new one also gets its tw_Cena row and a tw_Stan row in every
        ''' warehouse. The symbol must be given and not used by another product.
        ''' </summary>
        Public Sub Zapisz()
            If Symbol Is Nothing OrElse Symbol.Trim = "" Then Throw New COMException("Symbol towaru nie może być pusty.")
            Dim nowy = IsDBNull(Identyfikator)
            Dim inny = s.TowaryManager.Id(Symbol)
            If inny IsNot Nothing AndAlso (nowy OrElse CInt(inny) <> CInt(Identyfikator)) Then Throw New COMException("Towar o symbolu " & Symbol & " już istnieje.")
            Dim id = If(nowy, s.Db.NoweId("tw__Towar", "tw_Id"), CInt(Identyfikator))
            Dim kod = BazaSql.Tekst(KodyKreskowe.Podstawowy)
            Dim pola = {"tw_Rodzaj", "tw_Symbol", "tw_Nazwa", "tw_Opis", "tw_DostSymbol", "tw_IdVatSp", "tw_IdVatZak", "tw_JednMiary", "tw_PodstKodKresk",
                        "tw_MechanizmPodzielonejPlatnosci", "tw_GrupaJpkVat", "tw_Pole1", "tw_Pole2", "tw_Pole3", "tw_Pole4", "tw_Pole5", "tw_Pole6", "tw_Pole7", "tw_Pole8"}
            Dim wart As Object() = {Rodzaj, Symbol, Nazwa, Opis, SymbolUDostawcy, SprzedazVatId, ZakupVatId, Miary.Podstawowa, If(kod = "", CObj(DBNull.Value), kod),
                        TowarObjetyPodzielonaPlatnoscia, CInt(OznaczenieJpkVat), Pole1, Pole2, Pole3, Pole4, Pole5, Pole6, Pole7, Pole8}
            Dim p As New List(Of Object) From {"@id", id}
            For i = 0 To pola.Length - 1
                p.Add("@" & pola(i)) : p.Add(wart(i))
            Next
            If nowy Then
                s.Db.Wykonaj("INSERT INTO tw__Towar (tw_Id, " & String.Join(", ", pola) & ") VALUES (@id, @" & String.Join(", @", pola) & ")", p.ToArray)
                s.Db.Wykonaj("INSERT INTO tw_Cena (tc_Id, tc_IdTowar, tc_CenaNetto0) VALUES (@idc, @id, @cena)", "@idc", s.Db.NoweId("tw_Cena", "tc_Id"), "@id", id, "@cena", CenaKartotekowa)
                For Each m As DataRow In s.Db.Tabela("SELECT mag_Id FROM sl_Magazyn").Rows
                    s.Db.Wykonaj("INSERT INTO tw_Stan (st_TowId, st_MagId, st_Stan) VALUES (@id, @mag, 0)", "@id", id, "@mag", m!mag_Id)
                Next
            Else
                s.Db.Wykonaj("UPDATE tw__Towar SET " & String.Join(", ", pola.Select(Function(c) c & "=@" & c)) & " WHERE tw_Id=@id", p.ToArray)
                s.Db.Wykonaj("UPDATE tw_Cena SET tc_CenaNetto0=@cena WHERE tc_IdTowar=@id", "@cena", CenaKartotekowa, "@id", id)
            End If
            s.Db.Wykonaj("DELETE FROM tw_KodKreskowy WHERE kk_IdTowar=@id", "@id", id)
            For Each k As TwKodKreskowy In KodyKreskowe
                s.Db.Wykonaj("INSERT INTO tw_KodKreskowy (kk_Id, kk_IdTowar, kk_Kod) VALUES (@idk, @id, @kod)", "@idk", s.Db.NoweId("tw_KodKreskowy", "kk_Id"), "@id", id, "@kod", k.Kod)
            Next
            Identyfikator = id
        End Sub

        ''' <summary>Deletes the product; one used on a document cannot be deleted.</summary>
        Public Sub Usun(Optional pytaj As Boolean = False)
            If IsDBNull(Identyfikator) Then Return
            If s.Db.Wartosc("SELECT ob_Id FROM dok_Pozycja WHERE ob_TowId=@id", "@id", Identyfikator) IsNot Nothing Then Throw New COMException("Towar " & Symbol & " jest użyty w dokumentach i nie może zostać usunięty.")
            For Each polecenie In {"DELETE FROM tw_KodKreskowy WHERE kk_IdTowar=@id", "DELETE FROM tw_Cena WHERE tc_IdTowar=@id", "DELETE FROM tw_Stan WHERE st_TowId=@id", "DELETE FROM tw__Towar WHERE tw_Id=@id"}
                s.Db.Wykonaj(polecenie, "@id", Identyfikator)
            Next
            Identyfikator = DBNull.Value
        End Sub

        ''' <summary>The product card; with False it can be edited and saved.</summary>
        Public Sub Wyswietl(Optional tylkoDoOdczytu As Boolean = True)
            Okna.KartaTowaru(Me, tylkoDoOdczytu)
        End Sub

        Public Sub WyswietlInformatorOTowarze()
            Okna.KartaTowaru(Me, True)
        End Sub

        Public Sub Zamknij()
        End Sub
    End Class

    Public Class TwMiary
        Public Property Podstawowa As String = ""
    End Class

    ''' <summary>The extra barcodes (enumerated) and the primary one, DBNull when there is none.</summary>
    Public Class TwKodyKreskowe
        Implements IEnumerable
        Private ReadOnly kody As New List(Of TwKodKreskowy)
        Public Property Podstawowy As Object = DBNull.Value

        Public Sub Dodaj(kod As String)
            kody.Add(New TwKodKreskowy With {.Kod = kod})
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return kody.GetEnumerator()
        End Function
    End Class

    Public Class TwKodKreskowy
        Public Property Kod As String
    End Class

    Public Class TowaryLista
        Private ReadOnly s As Subiekt
        Private ReadOnly wybrane As New List(Of Towar)
        Public Property FiltrRodzaj As FiltrTowarRodzajEnum
        Public Property FiltrGrupa As FiltrElementEnum
        Public Property FiltrCecha As FiltrElementEnum
        Public Property FiltrStan As FiltrTowarStanEnum
        Public Property MultiSelekcja As Boolean

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Public ReadOnly Property ZaznaczoneTowary As IEnumerable
            Get
                Return wybrane
            End Get
        End Property

        Public Sub Wyswietl()
            wybrane.Clear()
            Dim t = s.Db.Tabela("SELECT tw_Id AS Id, tw_Symbol AS Symbol, tw_Nazwa AS Nazwa, tw_JednMiary AS Jm FROM tw__Towar ORDER BY tw_Symbol")
            For Each id In Okna.Wybierz("Towary", t, MultiSelekcja)
                wybrane.Add(s.TowaryManager.WczytajTowar(id))
            Next
        End Sub
    End Class

End Namespace
