Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports TelnoRoCom
Imports Xunit

''' <summary>
''' Changes the DEMO entity for a moment, so it runs apart from the parallel tests.
''' </summary>
<CollectionDefinition("Baza DEMO", DisableParallelization:=True)>
Public Class BazaDemoKolekcja
End Class

''' <summary>
''' This class joins the non-parallel collection because two tests rewrite the entity's NIP and
''' restore it in Finally, and a parallel test reading the NIP in between would see the other value.
''' </summary>
<Collection("Baza DEMO")>
Public Class WspolneTests
    Private Shared Sub Wykonaj(c As SqlConnection, sql As String, ParamArray p As Object())
        Using cmd As New SqlCommand(sql, c)
            For i = 0 To p.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(p(i)), p(i + 1))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Gives the database's entity (address type 8) another NIP.</summary>
    Private Shared Sub UstawNipPodmiotu(c As SqlConnection, nip As String)
        ' Every address row of type 8 is changed. The callers restore 111-11-11-111 in Finally so
        ' that later tests still find the demo entity.
        Wykonaj(c, "UPDATE adr__Ewid SET adr_NIP = @nip WHERE adr_TypAdresu = 8", "@nip", nip)
    End Sub

    <Fact>
    Public Sub QuotingAndDateParsing()
        ' The apostrophe is doubled in both calls. With False the literal also gets the N prefix
        ' for a Unicode string.
        Assert.Equal("N'O''Brien'", Wspolne_RALSAZA.str2sqlQuot("O'Brien", False))
        Assert.Equal("'O''Brien'", Wspolne_RALSAZA.str2sqlQuot("O'Brien", True))

        ' Wildcards typed by the user match literally in a DataTable LIKE filter.
        Dim dt As New DataTable
        dt.Columns.Add("n")
        For Each s In {"rabat 50%", "rabat 500", "kabel [2m]", "kabel 2m", "O'Brien"}
            dt.Rows.Add(s)
        Next
        ' Each filter must match exactly one row. "50%" must not also match "rabat 500", so the %
        ' has to be matched literally, and "[2m]" must not act as a character set. The apostrophe
        ' must be doubled for the filter expression to parse.
        For Each szukaj In {"50%", "[2m]", "O'B"}
            dt.DefaultView.RowFilter = "n LIKE '%" & Wspolne_RALSAZA.str2sql(szukaj) & "%'"
            Assert.Equal(1, dt.DefaultView.Count)
        Next

        Dim d = New Date(2024, 3, 15)
        Assert.Equal(d, Wspolne_RALSAZA.Str2Date("2024-03-15", Wspolne_RALSAZA.Str2DateEnum.BrakWyboru))
        Assert.Equal(d, Wspolne_RALSAZA.Str2Date("15.03.2024", Wspolne_RALSAZA.Str2DateEnum.BrakWyboru))
        ' The result equals midnight, so the time part after the date is dropped.
        Assert.Equal(d, Wspolne_RALSAZA.Str2Date("2024-03-15T10:20:00", Wspolne_RALSAZA.Str2DateEnum.yyyymmdd))
        Assert.Equal(d, Wspolne_RALSAZA.Str2Date("20240315", Wspolne_RALSAZA.Str2DateEnum.yyyymmdd))
        Assert.Equal(d, Wspolne_RALSAZA.Str2Date("15032024", Wspolne_RALSAZA.Str2DateEnum.ddmmyyyy))
        ' An impossible date and an empty string both give Date.MinValue rather than an exception,
        ' so callers test for that value.
        Assert.Equal(Date.MinValue, Wspolne_RALSAZA.Str2Date("2024-02-30", Wspolne_RALSAZA.Str2DateEnum.BrakWyboru))
        Assert.Equal(Date.MinValue, Wspolne_RALSAZA.Str2Date("", Wspolne_RALSAZA.Str2DateEnum.BrakWyboru))
    End Sub

    <Fact>
    Public Sub XmlFinders()
        Dim doc As New XmlDocument
        ' The element names differ in case from the names searched below, and the values sit in
        ' both an element and attributes.
        doc.LoadXml("<export><Seller><name>MX Solution</name></Seller><invoice number=""F/1"" netValue=""12.50"" documentDate=""2024-03-15""/></export>")
        Dim root = doc.DocumentElement

        ' Lookups ignore case: "seller" finds Seller and "Name" finds name.
        Assert.Equal("MX Solution", Wspolne_RALSAZA.FindDataXml(Wspolne_RALSAZA.FindDataSubXml(root, "seller"), "Name"))
        Assert.Null(Wspolne_RALSAZA.FindDataSubXml(root, "buyer"))
        ' A missing node passed on gives an empty string, so lookups can be chained without
        ' checking for Nothing in between.
        Assert.Equal("", Wspolne_RALSAZA.FindDataXml(Wspolne_RALSAZA.FindDataSubXml(root, "buyer"), "name"))

        Dim inv = Wspolne_RALSAZA.FindDataSubXml(root, "invoice")
        Assert.Equal("F/1", Wspolne_RALSAZA.FindDataXmlAttribute(inv, "number"))
        Assert.Equal("", Wspolne_RALSAZA.FindDataXmlAttribute(inv, "brak"))
        ' n and s start with marker values so that the test can see whether a failed read leaves
        ' the ByRef output as it was.
        Dim d As Date, n As Decimal = -1, s As String = "bez zmian"
        Assert.True(Wspolne_RALSAZA.FindDataXmlAttributeType(inv, "documentDate", d, Wspolne_RALSAZA.Str2DateEnum.yyyymmdd))
        Assert.Equal(New Date(2024, 3, 15), d)
        Assert.True(Wspolne_RALSAZA.FindDataXmlAttributeType(inv, "netValue", n))
        Assert.Equal(12.5D, n)
        ' "F/1" is not a number, so the call returns False and n keeps the 12.5 from the earlier
        ' read.
        Assert.False(Wspolne_RALSAZA.FindDataXmlAttributeType(inv, "number", n))
        Assert.Equal(12.5D, n)
        Assert.False(Wspolne_RALSAZA.FindDataXmlAttributeType(inv, "grossValue", s))
        Assert.Equal("bez zmian", s)
    End Sub

    <Fact>
    Public Sub SqlSelectChainsTheFlagAndFailsSilentlyWithoutText()
        Using c = Polacz()
            Dim dt As New DataTable, poprzednia = dt
            ' The second argument chains an earlier success flag. With False the query is not run
            ' and the result is False.
            Assert.False(Wspolne_RALSAZA.sql_Select(c, False, dt, "SELECT mag_Id FROM sl_Magazyn", "nie wykonane", Nothing, 30, Nothing))
            Assert.Same(poprzednia, dt)
            ' A failing query with no message text returns False without throwing. In every case
            ' dt stays the same DataTable object.
            Assert.False(Wspolne_RALSAZA.sql_Select(c, True, dt, "SELECT * FROM dbo.brak_tabeli", Nothing, Nothing, 30, Nothing))
            Assert.Same(poprzednia, dt)
            Assert.True(Wspolne_RALSAZA.sql_Select(c, True, dt, "SELECT mag_Id FROM sl_Magazyn", "Błąd", Nothing, 30, Nothing))
            ' The seed has two warehouses.
            Assert.Equal(2, dt.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub InsIdentReservesConsecutiveIds()
        Using c = Polacz()
            Wykonaj(c, "DELETE FROM ins_ident WHERE ido_nazwa = @n", "@n", "test_ident")
            ' The counter starts from a known value of 5, whatever earlier runs left behind.
            Wykonaj(c, "INSERT INTO ins_ident (ido_nazwa, ido_wartosc, ido_minIdValue) VALUES (@n, 5, 0)", "@n", "test_ident")
            ' Reserving 3 ids returns the first one, 6, and advances the stored value to 8, the
            ' last id reserved. The next call for 1 id then returns 9 and stores 9, as the
            ' read-back below shows.
            Assert.Equal(6, Wspolne_RALSAZA.tbl_insIdent_max_id(c, "test_ident", 3, Nothing))
            Assert.Equal(9, Wspolne_RALSAZA.tbl_insIdent_max_id(c, "test_ident", 1, Nothing))
            Dim dt As New DataTable
            Assert.True(Wspolne_RALSAZA.sql_Select(c, True, dt, "SELECT ido_wartosc FROM ins_ident WHERE ido_nazwa = 'test_ident'", "Błąd", Nothing, 30, Nothing))
            Assert.Equal(9, CInt(dt.Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub SprawdzNipComparesDigitsWithTheDemoEntity()
        Using c = Polacz()
            ' Only the digits are compared, so the grouping 3-2-2-3 and the grouping 3-3-2-2 both
            ' match, while a different last digit does not.
            Assert.True(Wspolne_RALSAZA.SprawdzNip(c, "111-11-11-111", False, Nothing))
            Assert.True(Wspolne_RALSAZA.SprawdzNip(c, "111-111-11-11", False, Nothing))
            Assert.False(Wspolne_RALSAZA.SprawdzNip(c, "111-11-11-112", False, Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceIsRefusedWithoutAValidLicence()
        Dim lic As New RALSAZALicense(6, 210, Path.GetTempPath(), "Test", -1)
        ' A path to a file that does not exist is refused.
        Assert.False(lic.ReadLicense(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".lic"), True))

        ' A licence written by hand, without the maker's signature, is refused as well.
        Dim plik = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".lic")
        File.WriteAllLines(plik, {"Program=6", "Numer=1", "Nazwa=DEMO", "NIP=111-11-11-111", "Wersja=999", "Stanowiska=1", "WaznaDo=", "Podpis=" & Convert.ToBase64String(New Byte(255) {})})
        Assert.False(lic.ReadLicense(plik, True))
        ' After a refusal the licence is not marked as read.
        Assert.False(lic.Odczytana)

        Using c = Polacz()
            ' Reading through the database with the same file is refused as well.
            Assert.False(lic.ReadLicenseDB(c, True, plik, False))
        End Using
        File.Delete(plik)
    End Sub

    <Fact>
    Public Sub TrialPastItsDateGoesOnOnlyForTheDemoEntity()
        Dim dataDemo = New Date(2016, 6, 15)
        Using c = Polacz(), lb As New Label With {.Visible = False}
            Dim demo = True, wersja = 999, dd = dataDemo, nr = 0, nip = "111-11-11-111"
            ' The trial date is long past, yet for the demo entity the check passes, shows the
            ' label and keeps demo and the date as they were.
            Assert.True(Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(6, demo, False, wersja, c, "Test", dd, nr, lb, nip, True, "", "", ""))
            Assert.True(lb.Visible)
            Assert.True(demo)
            Assert.Equal(dataDemo, dd)

            lb.Visible = False
            UstawNipPodmiotu(c, "521-000-99-99")
            Try
                ' Once the entity has another NIP, the expired trial is refused, the label stays
                ' hidden and demo stays True.
                Assert.False(Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(6, demo, False, wersja, c, "Test", dd, nr, lb, nip, True, "", "", ""))
                Assert.False(lb.Visible)
                Assert.True(demo)
            Finally
                UstawNipPodmiotu(c, "111-11-11-111")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LicenceForTheEntityGivesTheLicensedRun()
        ' RALSAZALicense.Aktualna is shared, so it is saved here and put back in Finally for the
        ' other tests.
        Dim poprzednia = RALSAZALicense.Aktualna
        Dim lic As New RALSAZALicense(6, 210, Path.GetTempPath(), "Test", -1)
        Dim ustaw = Sub(pole As String, wartosc As Object) GetType(RALSAZALicense).GetField(pole, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lic, wartosc)
        ' The state of a signed licence as ReadLicense leaves it; no key and no file.
        ustaw("_Odczytana", True) : ustaw("_Blad", "") : ustaw("_NIP", "5261040828") : ustaw("_Numer", 4711) : ustaw("_WersjaUprawnien", 215)
        Using c = Polacz(), lb As New Label With {.Visible = False}
            Dim demo = True, wersja = 999, dd = New Date(2016, 6, 15), nr = 0, nip = "111-111-11-11"
            ' The entity's NIP has the same digits as the licence's NIP, only with separators.
            UstawNipPodmiotu(c, "526-104-08-28")
            Try
                Assert.True(Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(6, demo, False, wersja, c, "Test", dd, nr, lb, nip, True, "", "", ""))
                Assert.False(demo)
                ' A licence that matches switches off demo and hands back its own NIP, number and
                ' version through the ByRef arguments.
                Assert.Equal({"5261040828", "4711", "215"}, {nip, nr.ToString, wersja.ToString})

                ' A licence for another NIP: refused as without one.
                demo = True : nip = "111-111-11-11"
                ustaw("_NIP", "5210009999")
                ' When the licence NIP differs from the entity's, the result is False and demo and
                ' nip are left as they were.
                Assert.False(Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(6, demo, False, wersja, c, "Test", dd, nr, lb, nip, True, "", "", ""))
                Assert.True(demo)
                Assert.Equal("111-111-11-11", nip)
            Finally
                UstawNipPodmiotu(c, "111-11-11-111")
                RALSAZALicense.Aktualna = poprzednia
            End Try
        End Using
    End Sub
End Class
