Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports telnoro
Imports Xunit

''' <summary>
''' Invoice files imported the way the user imports them: "Dodaj Fakturę z pliku", the file picked in the
''' open-file dialog, unknown goods picked in the matching dialog; then the invoices in the grid and deleting them.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    Private Shared ReadOnly Dane As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ImportTests).Assembly.Location), "..", "..", "dane"))
    ''' <summary>The Subiekt product the user picks in the matching dialog for each supplier code of the samples.</summary>
    Private Shared ReadOnly Dobor As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"AC-SSD1T", "SSD-1TB"}, {"AC-SSD500", "SSD-500"}, {"TS-M01", "MYSZ-BT"}, {"TS-K01", "KLAW-USB"}, {"MX-MON24", "MON-24"},
        {"YA-HD2", "HDMI-2M"}, {"AL-USB64", "USB-64"}, {"AB-PSU650", "ZAS-650"}, {"Transport", "USL-MONTAZ"}}

    ''' <summary>Settings file with the distributors' symbols and EAN matching on (so lines with an EAN match at once), then an empty grid.</summary>
    Private Shared Function Przygotuj(Optional zamien As String = Nothing, Optional na As String = Nothing) As Form1
        Dim f = Uruchom()
        ZapiszUstawienia()
        Dim tekst = File.ReadAllText(PlikUstawien).Replace("<TowaryMapujEAN>0", "<TowaryMapujEAN>1")
        File.WriteAllText(PlikUstawien, If(zamien Is Nothing, tekst, tekst.Replace(zamien, na)))
        NaUI(Sub()
                 telnoro.My.MyProject.Forms.fm_konfiguracja.ReadConfigKey(0)
                 Form1.DtDokumenty.Clear()
                 Form1.DtPozycje.Clear()
             End Sub)
        Komunikaty.Clear()
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ZapiszUstawienia()
        NaUI(Sub() telnoro.My.MyProject.Forms.fm_konfiguracja.ReadConfigKey(0))
    End Sub

    ''' <summary>Clicks "Dodaj Fakturę z pliku", types the file's path into Mono's open-file dialog and presses Open.</summary>
    Private Shared Sub Importuj(f As Form1, plik As String)
        Program.Dialog = Sub(d As Form)
                             Dim t = TryCast(d, fm_DobierzTtowarInstynkt)
                             If t IsNot Nothing Then
                                 Dim symbol As String = ""
                                 Dobor.TryGetValue(t.tx_SymbolTwZw.Text, symbol)
                                 t.sb_temp.Checked = True ' a temporary match: nothing saved in the shared database
                                 t.sb_symbol.Text = symbol
                                 t.BeginInvoke(Sub() t.bt_OK.PerformClick())
                             Else
                                 d.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path.Combine(Dane, plik)
                                 d.BeginInvoke(Sub() d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick())
                             End If
                         End Sub
        Try
            NaUI(Sub() f.bt_faktura_z_pliku.PerformClick())
        Finally
            Program.Dialog = Nothing
        End Try
    End Sub

    ''' <summary>Each invoice (number, distributor, issue and due dates, payment, net, VAT, gross) with its items
    ''' (product, quantity × unit net + VAT = gross, rate, line net + VAT = gross).</summary>
    Private Shared Function Wiersze() As String()
        Dim w As New List(Of String)
        NaUI(Sub()
                 For Each d As DataRow In Form1.DtDokumenty.Rows
                     w.Add(FormattableString.Invariant($"{d!do_NrOryg} {d!do_fikod} {d!do_DataWyst:yyyy-MM-dd} {d!do_TerminPl:yyyy-MM-dd} {d!do_FormaPl} {d!do_WartNetto:0.00} {d!do_WartVAT:0.00} {d!do_WartBrutto:0.00}"))
                     For Each p In Form1.DtPozycje.Select("ob_doid=" & d!do_id.ToString())
                         w.Add(FormattableString.Invariant($"  {p!ob_twkod} {p!ob_il}x{p!ob_CNetto:0.00}+{p!ob_CVAT:0.00}={p!ob_CBrutto:0.00} {p!ob_stvat}% {p!ob_WNetto:0.00}+{p!ob_WVAT:0.00}={p!ob_WBrutto:0.00}"))
                     Next
                 Next
                 w.Add(Form1.DtPozycje.Rows.Count & " items")
             End Sub)
        Return w.ToArray()
    End Function

    <Theory>
    <InlineData("action.csv", "FV/ACT/101 ACTION 2025-03-10 2025-03-24 przelew 949.97 218.49 1168.46",
        "  SSD-1TB 2x250.00+57.50=307.50 23% 500.00+115.00=615.00", "  SSD-500 3x149.99+34.50=184.49 23% 449.97+103.49=553.46", "2 items")>
    <InlineData("torsalin.csv", "FV/TS/202 TORSALIN 2025-03-11 2025-03-25 przelew 0.00 0.00 0.00",
        "  MYSZ-BT 2x0.00+0.00=0.00 23% 0.00+0.00=0.00", "  KLAW-USB 1x0.00+0.00=0.00 23% 0.00+0.00=0.00", "2 items")>
    <InlineData("mx.txt", "FV/MX/303 MAXCOMP 2025-03-10 2025-03-24 przelew 450.00 103.50 553.50",
        "  MON-24 1x450.00+103.50=553.50 23% 450.00+103.50=553.50", "1 items")>
    <InlineData("mx.xml", "FV/MX/404 MAXCOMP 2025-03-13 2025-03-27 przelew 880.00 202.40 1082.40",
        "  MON-24 2x440.00+101.20=541.20 23% 880.00+202.40=1082.40", "1 items")>
    <InlineData("yamo.xml", "FV/YA/505 YAMO 2025-03-14 2025-03-28 przelew 47.50 10.93 58.43",
        "  HDMI-2M 5x9.50+2.19=11.69 23% 47.50+10.93=58.43", "1 items")>
    <InlineData("also.xml", "FV/AL/606 ALSO 2025-03-15 2025-03-29 przelew 88.00 20.24 108.24",
        "  USB-64 4x22.00+5.06=27.06 23% 88.00+20.24=108.24", "1 items")>
    <InlineData("ab.xml", "FV/AB/707 AB 2025-03-16 2025-03-30 -1 370.00 85.10 455.10",
        "  ZAS-650 2x180.00+41.40=221.40 23% 360.00+82.80=442.80", "  USL-MONTAZ 1x10.00+2.30=12.30 23% 10.00+2.30=12.30", "2 items")>
    Public Sub FileToGrid(plik As String, ParamArray oczekiwane As String())
        Dim f = Przygotuj()
        Importuj(f, plik)
        Assert.Equal(oczekiwane, Wiersze())
        Assert.Empty(Komunikaty)
        NaUI(Sub()
                 Dim siatka = DirectCast(Pole(f, "_dane"), DataGridView)
                 Assert.Equal(Form1.DtDokumenty.Rows.Count, siatka.Rows.Count)
                 ' Mono's grid leaves "Data wyst." last whatever DisplayIndex asks, so only the shown columns are compared.
                 Assert.Equal({"Data wyst.", "Firma", "Numer faktury", "Wartość brutto", "Wartość netto"},
                              siatka.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).OrderBy(Function(c) c))
             End Sub)
    End Sub

    <Fact>
    Public Sub TotalsAndVatRounding()
        Dim f = Przygotuj()
        NaUI(Sub()
                 Assert.True(f.load_initial_data(3))
                 Form1.DtImport.Clear()
                 ' Columns: number, date, code, type, name, EAN, net price, quantity, rate, warranty, due date, the file's net, VAT, gross.
                 Form1.DtImport.Rows.Add("R/1", #3/10/2025#, "AC-SSD1T", Nothing, "SSD", "5901234001113", 1.5D, 3, 23D, 24, #1/1/1990#, -1D, -1D, -1D)
                 Form1.DtImport.Rows.Add("R/1", #3/10/2025#, "AC-SSD500", Nothing, "SSD", "5901234002226", 10D, 1, 0D, 24, #1/1/1990#, -1D, -1D, -1D)
                 Form1.DtImport.Rows.Add("R/2", #3/10/2025#, "AC-SSD500", Nothing, "SSD", "5901234002226", 100D, 1, 8D, 24, #1/1/1990#, 90D, 20.7D, 110.7D)
                 ' A last line that is skipped (no code, no totals) leaves the last invoice its own totals.
                 Form1.DtImport.Rows.Add("R/2", #3/10/2025#, Nothing, Nothing, "SSD", Nothing, 100D, 1, 8D, 24, #1/1/1990#, Nothing, Nothing, Nothing)
                 Assert.True(CBool(Wywolaj(f, "przetworz_import", "ACTION")))
                 ' Each invoice, the last one too, counts its items.
                 Assert.Equal({2, 1}, Form1.DtDokumenty.Rows.Cast(Of DataRow).Select(Function(d) CInt(d!do_lpoz)))
             End Sub)
        ' Unit VAT 0.345 rounds half away from zero; line VAT is rounded from the line net (1.035), not 3 × 0.35;
        ' a zero rate stays zero, any other takes the product's; an invoice without totals in the file sums its items,
        ' one with totals takes them.
        Assert.Equal({"R/1 ACTION 2025-03-10 2025-03-24 przelew 14.50 1.04 15.54",
                      "  SSD-1TB 3x1.50+0.35=1.85 23% 4.50+1.04=5.54", "  SSD-500 1x10.00+0.00=10.00 0% 10.00+0.00=10.00",
                      "R/2 ACTION 2025-03-10 2025-03-24 przelew 90.00 20.70 110.70",
                      "  SSD-500 1x100.00+23.00=123.00 23% 100.00+23.00=123.00", "3 items"}, Wiersze())
    End Sub

    <Fact>
    Public Sub UnreadableFilesAreReportedAndReleased()
        Dim f = Przygotuj()
        Dim katalog = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "bledne")).FullName
        ' An empty MX Solution text: the structure error.
        Dim pusty = Path.Combine(katalog, "pusty.txt")
        File.WriteAllText(pusty, "")
        NaUI(Sub() Assert.False(CBool(Wywolaj(f, "import_max", pusty, Pole(f, "lnmax"), Pole(f, "lnmax2")))))
        Assert.Equal({"Błędna struktura pliku do importu..."}, Komunikaty)
        ' A TORSALIN line with a date that cannot be read: the error is shown and the file is free again.
        Dim cp1250 = Encoding.GetEncoding(1250)
        Dim zla = Path.Combine(katalog, "torsalin.csv")
        File.WriteAllLines(zla, File.ReadAllLines(Path.Combine(Dane, "torsalin.csv"), cp1250).Select(Function(l) l.Replace("2025-03-11;FV", "11 marca;FV")), cp1250)
        Komunikaty.Clear()
        Importuj(f, zla)
        Assert.StartsWith("Błąd oczytu danych z pliku", Assert.Single(Komunikaty))
        Using New FileStream(zla, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
    End Sub

    <Fact>
    Public Sub CsvFieldsAndSortedTable()
        Dim f = Przygotuj()
        ' Quoted and plain fields mixed; the last field ends the line.
        Assert.Equal({"FV/1", "2025-03-10", "Kabel, 2 m", "5"}, DirectCast(Wywolaj(f, "getFileds", """FV/1"",2025-03-10,""Kabel, 2 m"",5"), String()))
        Assert.Equal({"a", "", "b"}, DirectCast(Wywolaj(f, "getFileds", """a"",,""b"""), String()))
        Dim t As New DataTable
        t.Columns.Add("x", GetType(Integer))
        For Each x In {2, 3, 1}
            t.Rows.Add(x)
        Next
        Assert.Equal({3, 2, 1}, f.SortTable(t, "x DESC").Rows.Cast(Of DataRow).Select(Function(r) CInt(r!x)))
    End Sub

    <Fact>
    Public Sub DuplicateInvoiceNumberIsRefused()
        Dim f = Przygotuj()
        Importuj(f, "action.csv")
        Importuj(f, "action.csv")
        Assert.Equal({"Dokument o takim numerze jest już dodany: FV/ACT/101 !!!"}, Komunikaty)
        Assert.Equal(4, Wiersze().Length)
    End Sub

    <Fact>
    Public Sub MissingDistributor()
        ' No ACTION symbol in the settings: only a tip under the button.
        Dim f = Przygotuj("<Action_Symbol>ACTION<", "<Action_Symbol><")
        Importuj(f, "action.csv")
        Assert.Empty(Komunikaty)
        Assert.Equal({"0 items"}, Wiersze())
        Dim tip = DirectCast(Pole(f.ToolTip1, "tooltip_window"), Control).Text
        ' A symbol that names no contractor.
        f = Przygotuj("<Action_Symbol>ACTION<", "<Action_Symbol>BRAK<")
        Importuj(f, "action.csv")
        Assert.Equal({"Brak podanej firmy do importu. Kod BRAK"}, Komunikaty)
        Assert.Equal({"0 items"}, Wiersze())
        Assert.Equal("Nie ustawione parametry symbolu firmy ACTION", tip)
    End Sub

    <Fact>
    Public Sub ActionHeaderVariants()
        Dim f = Przygotuj()
        Dim cp1250 = Encoding.GetEncoding(1250)
        Dim tresc = File.ReadAllLines(Path.Combine(Dane, "action.csv"), cp1250).Skip(1)
        Dim katalog = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "naglowki")).FullName
        ' A cp1250 file with each of four headers; a UTF-8 one, which read as cp1250 shows the Win headers and is reopened.
        For Each w In {("lnAction", cp1250), ("lnAction1", cp1250), ("lnAction2Uni", cp1250), ("lnAction3Uni", cp1250),
                       ("lnAction2Uni", New UTF8Encoding(False)), ("lnAction3Uni", New UTF8Encoding(False))}
            Dim plik = Path.Combine(katalog, w.Item1 & w.Item2.WebName & ".csv")
            File.WriteAllLines(plik, {CStr(Pole(f, w.Item1))}.Concat(tresc), w.Item2)
            NaUI(Sub() Form1.DtDokumenty.Clear())
            Importuj(f, plik)
            Assert.Contains("FV/ACT/101 ACTION 2025-03-10 2025-03-24 przelew 949.97 218.49 1168.46", Wiersze())
        Next
        Assert.Empty(Komunikaty)
        Dim inny = Path.Combine(katalog, "inny.csv")
        File.WriteAllLines(inny, {f.lnAction.Replace("Cena(PLN)", "Cena(EUR)")}.Concat(tresc), cp1250)
        Importuj(f, inny)
        Assert.Equal({"Błędna struktura pliku do importu...(plik: " & inny & ")"}, Komunikaty)
    End Sub

    <Fact>
    Public Sub DeleteSelectedInvoicesWithTheirItems()
        Dim f = Przygotuj()
        Importuj(f, "action.csv")
        Importuj(f, "also.xml")
        Dim usun = Sub(numer As String)
                       NaUI(Sub()
                                Dim siatka = DirectCast(Pole(f, "_dane"), DataGridView)
                                For Each r As DataGridViewRow In siatka.Rows
                                    r.Selected = numer.Contains(CType(r.DataBoundItem, DataRowView)!do_NrOryg.ToString())
                                Next
                                f.bt_usun.PerformClick()
                            End Sub)
                   End Sub
        usun("FV/ACT/101")
        Assert.Equal({"FV/AL/606 ALSO 2025-03-15 2025-03-29 przelew 88.00 20.24 108.24",
                      "  USB-64 4x22.00+5.06=27.06 23% 88.00+20.24=108.24", "1 items"}, Wiersze())
        Assert.True(f.genepp.Visible)
        usun("FV/AL/606")
        Assert.Equal({"0 items"}, Wiersze())
        Assert.False(f.genepp.Visible)
    End Sub
End Class
