Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports telnoro
Imports Xunit

''' <summary>
''' The web imports run from the main window against the stand-ins of stubs/WebServices: TORSALIN's
''' SOAP service (bt_web_torsalin), MX Solution's service with the invoice PDF (bt_MXSolution_Web)
''' and MX Solution's text pasted into fm_Dodaj_MaxComp (bt_max).
''' </summary>
Public Class WebImportTests
    ' The stand-in's supplier codes have no mapping in the seed: the user matches each in
    ' fm_DobierzTtowarInstynkt to a product, for this import only.
    Private Shared ReadOnly Towary As New Dictionary(Of String, String) From {
        {"TOR-CF259A", "TUSZ-CZ"}, {"TOR-PAP-A4", "USB-64"}, {"MX-SSD-500", "SSD-500"}, {"MX-RAM-16", "USB-64"},
        {"MX-K120", "KLAW-USB"}, {"MX-UPS-650", "ZAS-650"}}
    Private Shared ReadOnly Okna As New List(Of String)
    Private Shared ReadOnly Katalog As String = Path.Combine(Path.GetTempPath(), "WebImportTests")
    ' MaxPDFDIR, c:\Moje dokumenty\EFaktura\MX Solution, is this folder in the folder the program runs in.
    Private Shared ReadOnly KatalogPdf As String = Path.Combine(Katalog, "c:", "Moje dokumenty", "EFaktura", "MX Solution")

    ''' <summary>The program reads its WCF endpoint from its app.config; run without an application domain of
    ''' its own (-noappdomain) the process has the runner's, so it is pointed at Tests.dll.config (Mono).</summary>
    Shared Sub New()
        Dim ustawienia = DirectCast(GetType(AppDomain).GetMethod("getSetup", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(AppDomain.CurrentDomain, Nothing), AppDomainSetup)
        ustawienia.ConfigurationFile = GetType(WebImportTests).Assembly.Location & ".config"
        Dim system = Pole(Type.GetType("System.Configuration.ConfigurationManager, System.Configuration, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), "configSystem")
        system.GetType.GetField("cfg", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(system, Nothing)
        ' Without a sound device each warning sound (TipShowUni) holds a pool thread for seconds here, which the
        ' WCF call then waits for.
        Threading.ThreadPool.SetMinThreads(16, 16)
    End Sub

    ''' <summary>Runs a job on the UI thread with the settings that reach the stand-ins (changed by zmiana) and
    ''' an empty grid, answering its windows as the user: ticks the invoices numery in fm_WybierzFakturyWeb,
    ''' matches each supplier code to its product, pastes wklej into fm_Dodaj_MaxComp.</summary>
    Private Shared Sub Wykonaj(f As Form1, akcja As Action, Optional numery As String() = Nothing, Optional wklej As String = Nothing, Optional zmiana As Action = Nothing)
        Okna.Clear()
        Dialog = Sub(okno As Form)
                     Okna.Add(okno.GetType.Name)
                     If TypeOf okno Is fm_WybierzFakturyWeb Then
                         Dim w = DirectCast(okno, fm_WybierzFakturyWeb)
                         For Each r As DataGridViewRow In w.fs.Rows
                             r.Cells("fa_wybr").Value = numery.Contains(r.Cells("fa_NrOryg").Value.ToString)
                         Next
                         w.bt_ok.PerformClick()
                     ElseIf TypeOf okno Is fm_DobierzTtowarInstynkt Then
                         Dim d = DirectCast(okno, fm_DobierzTtowarInstynkt)
                         d.sb_symbol.Text = Towary(d.tx_SymbolTwZw.Text)
                         d.sb_temp.Checked = True
                         d.bt_OK.PerformClick()
                     ElseIf TypeOf okno Is fm_Dodaj_MaxComp Then
                         Dim m = DirectCast(okno, fm_Dodaj_MaxComp)
                         m.tx_dane.Text = wklej
                         m.bt_ok.PerformClick()
                     End If
                 End Sub
        Try
            NaUI(Sub()
                     ' The Polish culture Form1_Shown sets before the licence checks, which the start skips.
                     GetType(Form1).GetField("culture", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Globalization.CultureInfo.CreateSpecificCulture("pl-PL"))
                     Form1.Torsalin_userName = "dystrybutor" : Form1.Torsalin_password = "Torsalin2025"
                     Form1.MAX_ListaFS = "http://127.0.0.1:18732/api/invoices" : Form1.MAX_Faktura = "http://127.0.0.1:18732/api/invoice"
                     Form1.torsalin_symbol = "TORSALIN" : Form1.max_symbol = "MAXCOMP"
                     If zmiana IsNot Nothing Then zmiana()
                     Komunikaty.Clear()
                     Form1.DtDokumenty.Clear()
                     Form1.DtPozycje.Clear()
                     akcja()
                 End Sub)
        Finally
            Dialog = Nothing
        End Try
    End Sub

    ''' <summary>Clicks a button of the main window; bt_max, which the designer hides (Form1.MXSolutionWeb.vb) and nothing
    ''' shows, is shown for the click.</summary>
    Private Shared Sub Kliknij(b As Button)
        Dim widoczny = b.Visible
        b.Visible = True
        b.PerformClick()
        b.Visible = widoczny
    End Sub

    Private Shared Function Pozycje() As IEnumerable(Of String)
        Return Form1.DtPozycje.Rows.Cast(Of DataRow).Select(Function(r) FormattableString.Invariant($"{r("ob_doid")} {r("ob_twkod")} {r("ob_il")} {r("ob_CNetto")}"))
    End Function

    <Fact>
    Public Sub TorsalinWebService_ImportsTheTickedInvoices()
        Dim f = Uruchom()
        Wykonaj(f, Sub() Kliknij(f.bt_web_torsalin), {"FS/101", "FS/103"})
        Assert.Empty(Komunikaty)
        Assert.Equal({"fm_WybierzFakturyWeb", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt"}, Okna)
        Assert.Equal(3, Form1.DtFs_web.Rows.Count)
        Dim d = Form1.DtDokumenty.Rows
        Assert.Equal({"FS/101", "FS/103"}, d.Cast(Of DataRow).Select(Function(r) r("do_NrOryg").ToString))
        Assert.Equal("TORSALIN", d(0)("do_fikod"))
        Assert.Equal({Date.Today.AddDays(-12), Date.Today.AddDays(2)}, {CDate(d(0)("do_DataWyst")), CDate(d(0)("do_TerminPl"))})
        Assert.Equal(757D, CDec(d(0)("do_WartNetto")))
        ' The gross amount is the invoice's own, though FS000103 is paid in part.
        Assert.Equal(355.47D, CDec(d(1)("do_WartBrutto")))
        Assert.Equal({$"{d(0)("do_id")} TUSZ-CZ 2 289.00", $"{d(0)("do_id")} USB-64 10 17.90", $"{d(1)("do_id")} TUSZ-CZ 1 289.00"}, Pozycje())
    End Sub

    <Fact>
    Public Sub MxSolutionWebService_ImportsTheTickedInvoicesAndSavesTheirPdf()
        Dim f = Uruchom()
        Dim biezacy = Environment.CurrentDirectory
        If Directory.Exists(Katalog) Then Directory.Delete(Katalog, True)
        Directory.CreateDirectory(KatalogPdf)
        Try
            Environment.CurrentDirectory = Katalog
            Wykonaj(f, Sub() Kliknij(f.bt_MXSolution_Web), {"FVS/101/MX", "FVS/103/MX"})
        Finally
            Environment.CurrentDirectory = biezacy
        End Try
        Assert.Empty(Komunikaty)
        Assert.Equal({"fm_WybierzFakturyWeb", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt"}, Okna)
        ' The list holds the last 30 days' invoices.
        Assert.Equal({"FVS/101/MX", "FVS/102/MX", "FVS/103/MX"}, Form1.DtFs_web.Rows.Cast(Of DataRow).Select(Function(r) r("fa_NrOryg").ToString))
        Dim d = Form1.DtDokumenty.Rows
        Assert.Equal({"FVS/101/MX", "FVS/103/MX"}, d.Cast(Of DataRow).Select(Function(r) r("do_NrOryg").ToString))
        Assert.Equal("MAXCOMP", d(0)("do_fikod"))
        Assert.Equal({Date.Today.AddDays(-20), Date.Today.AddDays(-6)}, {CDate(d(0)("do_DataWyst")), CDate(d(0)("do_TerminPl"))})
        Assert.Equal({936D, 215.28D, 1151.28D}, {CDec(d(0)("do_WartNetto")), CDec(d(0)("do_WartVAT")), CDec(d(0)("do_WartBrutto"))})
        Assert.Equal({$"{d(0)("do_id")} SSD-500 2 189.00", $"{d(0)("do_id")} USB-64 4 139.50", $"{d(1)("do_id")} SSD-500 1 189.00", $"{d(1)("do_id")} ZAS-650 1 259.00"}, Pozycje())
        For Each pdf In {(Date.Today.AddDays(-20), "FVS_101_MX.pdf"), (Date.Today.AddDays(-2), "FVS_103_MX.pdf")}
            Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(KatalogPdf, pdf.Item1.ToString("yyyy"), pdf.Item1.ToString("MM"), pdf.Item2)))
        Next
        Directory.Delete(Katalog, True)
    End Sub

    <Fact>
    Public Sub MxSolutionPastedText_ImportsItsInvoices()
        Dim f = Uruchom()
        Dim tekst = String.Join(vbCrLf, "Sprzedawca: MX Solution Sp. Z o.o.", "Numer dokumentu: FV/MX/401", "Data dokumentu: 20-11-2026",
            "Termin płatności: 04-12-2026", "RAZEM:" & vbTab & "2" & vbTab & "423,00" & vbTab & "97,29" & vbTab & "520,29",
            "MX-SSD-500" & vbTab & "Dysk SSD 500 GB" & vbTab & "189,00" & vbTab & "1" & vbTab & "23%" & vbTab & "189,00",
            "MX-K120" & vbTab & "Klawiatura USB K120" & vbTab & "39,00" & vbTab & "6" & vbTab & "23%" & vbTab & "234,00", "",
            "Numer dokumentu: FV/MX/402", "Data dokumentu: 21-11-2026", "Termin płatności: 05-12-2026",
            "RAZEM:" & vbTab & "1" & vbTab & "259,00" & vbTab & "59,57" & vbTab & "318,57",
            "MX-UPS-650" & vbTab & "Zasilacz UPS 650 VA" & vbTab & "259,00" & vbTab & "1" & vbTab & "23%" & vbTab & "259,00", "")
        Wykonaj(f, Sub() Kliknij(f.bt_max), wklej:=tekst)
        Assert.Empty(Komunikaty)
        Assert.Equal({"fm_Dodaj_MaxComp", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt", "fm_DobierzTtowarInstynkt"}, Okna)
        Dim d = Form1.DtDokumenty.Rows
        Assert.Equal({"FV/MX/401", "FV/MX/402"}, d.Cast(Of DataRow).Select(Function(r) r("do_NrOryg").ToString))
        Assert.Equal("MAXCOMP", d(1)("do_fikod"))
        Assert.Equal(New Date(2026, 11, 21), CDate(d(1)("do_DataWyst")))
        Assert.Equal({423D, 97.29D, 520.29D}, {CDec(d(0)("do_WartNetto")), CDec(d(0)("do_WartVAT")), CDec(d(0)("do_WartBrutto"))})
        Assert.Equal({$"{d(0)("do_id")} SSD-500 1 189", $"{d(0)("do_id")} KLAW-USB 6 39", $"{d(1)("do_id")} ZAS-650 1 259"}, Pozycje())
    End Sub

    <Fact>
    Public Sub WrongTorsalinPassword_IsRefused()
        Dim f = Uruchom()
        Wykonaj(f, Sub() Kliknij(f.bt_web_torsalin), {"FS/101"}, zmiana:=Sub() Form1.Torsalin_password = "Torsalin2024")
        Assert.StartsWith("Błąd pobrania danych faktur", Assert.Single(Komunikaty))
        Assert.Empty(Okna)
        Assert.Empty(Form1.DtDokumenty.Rows)
    End Sub

    ''' <summary>Without a login, a symbol or the MX links a job stops before the service, with a hint.</summary>
    <Fact>
    Public Sub MissingSettings_StopTheJobsBeforeTheService()
        Dim f = Uruchom()
        For Each p In New(Zmiana As Action, Przycisk As Button, Podpowiedz As String)() {
                (Sub() Form1.Torsalin_userName = "", f.bt_web_torsalin, Nothing),
                (Sub() Form1.torsalin_symbol = "", f.bt_web_torsalin, Nothing),
                (Sub() Form1.MAX_Faktura = "", f.bt_MXSolution_Web, "Nie ustawione linki do pobrania faktury w WebService"),
                (Sub() Form1.max_symbol = "", f.bt_MXSolution_Web, "Nie ustawione parametry symbolu firmy MX Solution"),
                (Sub() Form1.max_symbol = "", f.bt_max, "Nie ustawione parametry symbolu firmy MX Solution")}
            Form1.client = Nothing
            Wykonaj(f, Sub() Kliknij(p.Przycisk), {"FS/101", "FVS/101/MX"}, "Sprzedawca: MX Solution Sp. Z o.o.", p.Zmiana)
            Assert.Empty(Komunikaty)
            Assert.Empty(Okna)
            Assert.Null(Form1.client)
            If p.Podpowiedz IsNot Nothing Then Assert.Equal(p.Podpowiedz, CType(Pole(f.ToolTip1, "tooltip_window"), Control).Text)
        Next
    End Sub

    ''' <summary>The service's error text for an invoice (asked here at the list's link, which the user put in
    ''' the invoice link's place) stops the import with that text.</summary>
    <Fact>
    Public Sub MxErrorReply_StopsTheImportWithTheServicesText()
        Dim f = Uruchom()
        Wykonaj(f, Sub() Kliknij(f.bt_MXSolution_Web), {"FVS/101/MX", "FVS/103/MX"}, zmiana:=Sub() Form1.MAX_Faktura = "http://127.0.0.1:18732/api/invoices/xml")
        Assert.Equal({"fm_WybierzFakturyWeb"}, Okna)
        Dim k = Assert.Single(Komunikaty)
        Assert.StartsWith("Bład pobrania faktury: FVS/101/MX", k)
        Assert.Contains("{""code"":}{""message"":""Invalid date range", k)
        Assert.Empty(Form1.DtDokumenty.Rows)
    End Sub

    ''' <summary>DownloadPDFmax writes nothing without the PDF folder; with it, a number's separators become "_",
    ''' so the PDF stays in the invoice's year/month folder.</summary>
    <Fact>
    Public Sub InvoicePdf_StaysInTheMonthFolder()
        Dim f = Uruchom()
        Dim biezacy = Environment.CurrentDirectory
        If Directory.Exists(Katalog) Then Directory.Delete(Katalog, True)
        Directory.CreateDirectory(Katalog)
        Try
            Environment.CurrentDirectory = Katalog
            Wykonaj(f, Sub()
                           Assert.True(CBool(Wywolaj(f, "DownloadPDFmax", "FVS/102/MX", New Date(2026, 3, 9))))
                           Assert.Empty(Directory.GetFileSystemEntries(Katalog))
                           Directory.CreateDirectory(KatalogPdf)
                           Assert.True(CBool(Wywolaj(f, "DownloadPDFmax", "../../..\FVS/102/MX", New Date(2026, 3, 9))))
                       End Sub)
        Finally
            Environment.CurrentDirectory = biezacy
        End Try
        Assert.Empty(Komunikaty)
        Assert.Equal({Path.Combine(KatalogPdf, "2026", "03", ".._.._.._FVS_102_MX.pdf")}, Directory.GetFiles(Katalog, "*", SearchOption.AllDirectories))
        Directory.Delete(Katalog, True)
    End Sub
End Class
