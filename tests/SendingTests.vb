Imports System.Data.SqlClient
Imports telnoro
Imports Xunit

''' <summary>Sending the invoices of the grid to Subiekt GT (bt_epp, gen_sfera) through the Sfera stand-in.</summary>
Public Class SendingTests
    Private ReadOnly f As Form1 = Uruchom()

    ''' <summary>An invoice line as the ACTION import builds it; the header totals -1 mean "sum the lines".</summary>
    Private Shared Sub Linia(nr As String, ean As String, cena As Decimal, ilosc As Integer, platnosc As Date, Optional netto As Decimal = -1, Optional vat As Decimal = -1, Optional brutto As Decimal = -1)
        Form1.DtImport.Rows.Add(nr, Date.Today, "KOD-" & ean, Nothing, "Towar " & ean, ean, cena, ilosc, 23D, 24, platnosc, netto, vat, brutto)
    End Sub

    ''' <summary>A row with its numbers as Decimal.</summary>
    Private Shared Function Wiersz(r As DataRow) As Object()
        Return r.ItemArray.Select(Function(x) If(TypeOf x Is String OrElse TypeOf x Is Date OrElse IsDBNull(x), x, CDec(x))).ToArray
    End Function

    <Fact>
    Public Sub InvoicesBecomeFzDocumentsWithTheDemoLimit()
        Dim b = "FA/" & DateTime.Now.Ticks.ToString().Substring(9), a = b & "A"
        MatchingTests.Ustaw(mapujEan:=1)
        Try
            NaUI(Sub()
                     Form1.DtDokumenty.Clear() : Form1.DtPozycje.Clear() : Form1.DtImport.Clear()
                     Assert.True(f.load_initial_data(3))
                     ' B, first in the grid: two lines, paid in cash, the wholesaler's VAT 0.01 above the
                     ' computed one. A: three lines, due date from ACTION's payment form (14 days).
                     Linia(b, "5901234006668", 9.5D, 4, Date.Today, 60D, 13.81D, 73.81D)
                     Linia(b, "5901234007771", 22D, 1, Date.Today, 60D, 13.81D, 73.81D)
                     Linia(a, "5901234001113", 250D, 2, #1/1/1990#)
                     Linia(a, "5901234003339", 40D, 1, #1/1/1990#)
                     Linia(a, "5901234004442", 35D, 3, #1/1/1990#)
                     Assert.True(CBool(Wywolaj(f, "przetworz_import", "ACTION")))
                     Wywolaj(f, "ustaw_dane")
                     Komunikaty.Clear()
                     f.bt_epp.PerformClick()
                 End Sub)
        Finally
            MatchingTests.Ustaw()
        End Try
        ' Demo mode: only the first two lines of A, and the program says so; B, not last, is whole.
        Assert.Equal({"Przeniesiono tylko 2 pierwsze pozycje z faktury " & a}, Komunikaty)
        Using c As New SqlConnection(Polaczenie), k As New SqlCommand("SELECT dok_NrPelnyOryg, dok_Typ, dok_PlatnikId, dok_WartNetto, dok_WartVat, dok_WartBrutto, dok_KwGotowka, dok_KwKredyt, dok_PlatTermin, " &
                "(SELECT COUNT(*) FROM dok_Pozycja WHERE ob_DokHanId=dok_Id), (SELECT SUM(ob_Ilosc) FROM dok_Pozycja WHERE ob_DokHanId=dok_Id) FROM dok__Dokument WHERE dok_NrPelnyOryg IN (@a, @b) ORDER BY dok_NrPelnyOryg DESC", c)
            c.Open()
            k.Parameters.AddWithValue("@a", a) : k.Parameters.AddWithValue("@b", b)
            Dim t As New DataTable
            t.Load(k.ExecuteReader())
            Assert.Equal(2, t.Rows.Count)
            ' A: FZ of ACTION, its two items computed by Sfera, on credit for the whole invoice's gross.
            Assert.Equal({a, 1D, 1D, 540D, 124.2D, 664.2D, 0D, 793.35D, Date.Today.AddDays(14), 2D, 3D}, Wiersz(t.Rows(0)))
            ' B: one VAT rate, so the wholesaler's totals stand; paid in cash.
            Assert.Equal({b, 1D, 1D, 60D, 13.81D, 73.81D, 73.81D, 0D, DBNull.Value, 2D, 5D}, Wiersz(t.Rows(1)))
        End Using
    End Sub
End Class
