Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports telnoro
Imports Xunit

''' <summary>
''' Goods matching as an import meets it (ZnajdzKodSubiekt): saved mappings and EANs, and the matching
''' dialog fm_DobierzTtowarInstynkt with its search, lists, new product and saved mapping.
''' </summary>
Public Class MatchingTests
    ''' <summary>
    ''' The form every test here drives; xUnit builds a new class instance for each test, so each
    ''' test gets it through Uruchom and the constructor below.
    ''' </summary>
    Private ReadOnly f As Form1 = Uruchom()
    ''' <summary>
    ''' The windows handed to the hook during the current Znajdz call, in the order they opened. A
    ''' test checks how many there were, and the error message uses the title of the last one.
    ''' </summary>
    Private ReadOnly okna As New List(Of Form)
    ''' <summary>
    ''' Keeps only the first exception thrown inside a window. Windows that are closed because of it
    ''' may fail again, and those later errors would hide the cause.
    ''' </summary>
    Private bladOkna As Exception

    ''' <summary>
    ''' Runs before each test because of the per-instance rule above, so every test starts from
    ''' freshly loaded goods.
    ''' </summary>
    Public Sub New()
        ' The goods of the warehouse, as every import reloads them first.
        NaUI(Sub() Assert.True(f.load_initial_data(3)))
    End Sub

    ''' <summary>The settings file with the goods options, read by the program.</summary>
    Friend Shared Sub Ustaw(Optional mapujEan As Integer = 0, Optional przepiszEan As Integer = 0, Optional wybor As Integer = 0)
        ' The file is rewritten from its base state first. Each option then changes only when it
        ' reads 0, so a call sets exactly the options it names and leaves the rest at 0. For
        ' example, Ustaw(mapujEan:=1) gives TowaryMapujEAN 1, TowaryPrzepisujEAN 0 and
        ' Wybor_Towarow 0.
        ZapiszUstawienia()
        ' Calling Ustaw() with the defaults replaces 0 with 0, which is how the Finally blocks put
        ' the base settings back.
        File.WriteAllText(PlikUstawien, File.ReadAllText(PlikUstawien).Replace("<Wybor_Towarow>0", "<Wybor_Towarow>" & wybor).
            Replace("<TowaryPrzepisujEAN>0", "<TowaryPrzepisujEAN>" & przepiszEan).Replace("<TowaryMapujEAN>0", "<TowaryMapujEAN>" & mapujEan))
        ' The program re-reads the file on the UI thread, so the next ZnajdzKodSubiekt call works
        ' with the new options.
        NaUI(Sub() telnoro.My.MyProject.Forms.fm_konfiguracja.ReadConfigKey(0))
    End Sub

    ''' <summary>
    ''' ZnajdzKodSubiekt for an invoice line; each window it opens is handed to akcja once it shows,
    ''' after the timer's turn, so that windows opened from akcja are answered too; a window where none is
    ''' expected (no akcja) fails the test.
    ''' </summary>
    Private Function Znajdz(kod As String, ean As String, Optional akcja As Action(Of Form) = Nothing, Optional nazwa As String = "Towar dostawcy") As String
        ' Stays Nothing if the call throws before assigning.
        Dim wynik As String = Nothing
        ' Reset on every call so that windows, failures and messages from an earlier lookup in the
        ' same test do not reach this one's assertions.
        okna.Clear() : bladOkna = Nothing : Komunikaty.Clear()
        ' The hook receives each form the program opens. The answer is posted with BeginInvoke, so
        ' it runs inside the window's own message loop after the window is shown, not before.
        Program.Dialog = Sub(o)
                             okna.Add(o)
                             o.BeginInvoke(Sub()
                                               ' When akcja is Nothing, calling it throws a
                                               ' NullReferenceException that lands in this Catch.
                                               ' That is how a window opened with no handler fails
                                               ' the test instead of waiting for input.
                                               Try
                                                   akcja(o)
                                               Catch ex As Exception
                                                   If bladOkna Is Nothing Then bladOkna = ex
                                                   ' Closing the window ends its modal loop, so
                                                   ' ZnajdzKodSubiekt returns and the stored failure
                                                   ' can be reported rather than the test hanging.
                                                   o.Close()
                                               End Try
                                           End Sub)
                         End Sub
        ' Try/Finally clears the hook even when the call throws, so windows opened later in the
        ' test are not answered by this akcja.
        Try
            ' Arguments are the supplier code, its name, net price 12.5, "24" and the EAN. The
            ' new-product test below finds that 12.5 as the saved net price.
            NaUI(Sub() wynik = CStr(Wywolaj(f, "ZnajdzKodSubiekt", kod, nazwa, 12.5D, "24", ean)))
        Finally
            Program.Dialog = Nothing
        End Try
        ' Wraps the first window failure with the title of the last window opened, which is not
        ' always the window that failed.
        If bladOkna IsNot Nothing Then Throw New Exception("W oknie " & okna.Last.Text, bladOkna)
        Return wynik
    End Function

    ''' <summary>
    ''' Appends the digits from index 9 of the current tick count; an 18-digit count gives 9 digits.
    ''' Codes therefore differ from run to run and do not meet mappings or barcodes saved in the
    ''' database by earlier runs.
    ''' </summary>
    Private Shared Function Unikalny(przedrostek As String) As String
        Return przedrostek & DateTime.Now.Ticks.ToString().Substring(9)
    End Function

    <Fact>
    Public Sub MappingAndEanGiveTheProductAtOnceAndAnUnknownOneOpensTheDialog()
        Dim kod = Unikalny("MT-M")
        ' EAN rewriting is on and EAN mapping is off, so a saved mapping decides the product.
        Ustaw(przepiszEan:=1)
        Try
            NaUI(Sub()
                     ' The first mapping for a fresh code is accepted.
                     Assert.True(f.dodaj_powiazanie_kodow_zewn(kod, "KLAW-USB", "Klawiatura dostawcy", ""))
                     ' A code has one mapping: a second one is refused.
                     Assert.False(f.dodaj_powiazanie_kodow_zewn(kod, "MYSZ-BT", "Klawiatura dostawcy", ""))
                 End Sub)
            ' The refusal names the product that already holds the code.
            Assert.Contains(Komunikaty, Function(k) k.Contains("Jest już wpis dopasowania dla tego kodu towaru. Kod Subiekta: KLAW-USB"))
            ' Without EAN mapping in the settings the saved mapping wins over the invoice's EAN, which
            ' is not written to it as another product holds it.
            Assert.Equal("KLAW-USB", Znajdz(kod, "5901234001113"))
            ' Only one message appears, and it lists the product that already has this barcode, so
            ' the barcode is not written to KLAW-USB.
            Assert.Contains("Podany kod kreskowy jest już przypisany do następujących towarów:" & vbCrLf & "Dysk SSD 1TB SATA", Assert.Single(Komunikaty))
            Ustaw(mapujEan:=1)
            ' With it, one product holding the EAN (primary or extra) wins, with or without a mapping.
            Assert.Equal("SSD-1TB", Znajdz(kod, "5901234001113"))
            ' A code with no mapping still gets a product straight from its EAN, and no dialog
            ' opens because no akcja is given.
            Assert.Equal("MYSZ-BT", Znajdz(Unikalny("MT-E"), "5901234011105"))
            ' An EAN that no product holds falls back to the saved mapping.
            Assert.Equal("KLAW-USB", Znajdz(kod, "5900000000000"))
        Finally
            ' Restores the base settings even when an assertion above fails.
            Ustaw()
        End Try
        ' Neither: the dialog opens with the invoice line; cancelling the import gives no product.
        Dim nowy = Unikalny("MT-U")
        ' No mapping and no EAN, so the dialog opens. Cancelling makes the lookup return an empty
        ' string, not Nothing.
        Assert.Equal("", Znajdz(nowy, "", Sub(o)
                                              Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                              Assert.Equal(nowy, d.tx_SymbolTwZw.Text)
                                              ' The label about several matching products stays
                                              ' hidden here, unlike the shared-EAN case at the end
                                              ' of the file.
                                              Assert.False(d.lb_WiecejPasujacychTowarow.Visible)
                                              ' The queued answer is used by the confirmation box
                                              ' that the cancel button raises. Yes confirms, so
                                              ' the import is cancelled.
                                              Odpowiedzi.Enqueue(DialogResult.Yes)
                                              d.bt_Anuluj.PerformClick()
                                          End Sub))
        Assert.Equal({"Czy chcesz anulować import ?"}, Komunikaty)
    End Sub

    <Fact>
    Public Sub InstynktSearchChoosesTheProductSavesTheMappingAndWritesTheEan()
        ' A fresh barcode that no product holds yet, so writing it to the chosen product is not
        ' refused.
        Dim kod = Unikalny("MT-I"), ean = Unikalny("2000")
        Ustaw(przepiszEan:=1)
        Try
            Assert.Equal("KLAW-USB", Znajdz(kod, ean, Sub(o)
                                                          ' Besides the matching dialog, the only other window
                                                          ' expected is the product card opened with F3. It is
                                                          ' checked by title and closed with its cancel
                                                          ' button.
                                                          If TypeOf o IsNot fm_DobierzTtowarInstynkt Then
                                                              Assert.Equal("Towar KLAW-USB", o.Text)
                                                              DirectCast(o.CancelButton, Button).PerformClick()
                                                              Return
                                                          End If
                                                          Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                          For Each z In "USB"
                                                              ' The key handler runs before the character is
                                                              ' appended, in the same order as real typing, so the
                                                              ' handler sees the text without the new key.
                                                              Wywolaj(d, "sb_symbol_keyPress", d.sb_symbol, New KeyPressEventArgs(z))
                                                              d.sb_symbol.Text &= z
                                                          Next
                                                          ' Best matches first: the symbol starting so, then the symbol containing it.
                                                          Assert.True(d.sb_symbol_ins.Visible)
                                                          ' With "USB" typed, the symbol that starts with it
                                                          ' is listed first.
                                                          Assert.Equal("USB-64 - Pamięć USB 64GB", d.sb_symbol_ins.Items(0))
                                                          Assert.Equal("KLAW-USB - Klawiatura USB", d.sb_symbol_ins.Items(1))
                                                          ' Down picks the second, Enter fills the product, a second Enter confirms.
                                                          For Each k In {Keys.Down, Keys.Enter}
                                                              ' Down moves to the second entry and Enter puts
                                                              ' KLAW-USB into the fields, which the name check
                                                              ' below confirms.
                                                              Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(k))
                                                          Next
                                                          Assert.Equal("Klawiatura USB", d.sb_nazwa.Text)
                                                          ' F3 shows Subiekt's card of the product.
                                                          Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(Keys.F3))
                                                          ' This Enter confirms the dialog, and the lookup
                                                          ' returns KLAW-USB.
                                                          Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(Keys.Enter))
                                                      End Sub))
        Finally
            Ustaw()
        End Try
        ' The mapping row, its id reserved in ins_ident; the next invoice line with the code needs no dialog.
        Assert.Equal(4, CInt(Wartosc("SELECT twdp_twid FROM ralsaza_twdp_dopasuj WHERE twdp_symbol_kh=@p0", kod)))
        ' The counter in ins_ident equals the largest mapping id, so the next id the program
        ' reserves will not collide with this row.
        Assert.Equal(CInt(Wartosc("SELECT ido_wartosc FROM ins_ident WHERE ido_nazwa='ralsaza_twdp_dopasuj'")),
                     CInt(Wartosc("SELECT MAX(twdp_id) FROM ralsaza_twdp_dopasuj")))
        ' No akcja is given, so a dialog here would fail the test; the saved mapping answers
        ' alone.
        Assert.Equal("KLAW-USB", Znajdz(kod, ""))
        ' The product had a primary EAN, so the invoice's one went in as an extra barcode.
        Assert.Equal(4, CInt(Wartosc("SELECT kk_IdTowar FROM tw_KodKreskowy WHERE kk_Kod=@p0", ean)))
    End Sub

    <Fact>
    Public Sub F2ListAndSubiektsListChooseATemporaryMatch()
        Dim kod = Unikalny("MT-F")
        Ustaw()
        Assert.Equal("MON-24", Znajdz(kod, "", Sub(o)
                                                   If TypeOf o Is fm_ListaTw Then
                                                       Dim l = DirectCast(o, fm_ListaTw)
                                                       ' Finds the row by its symbol, not by position, so
                                                       ' the row order of the list does not matter.
                                                       Dim w = l.dgvF2Dane.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("tw_symbol").Value.ToString = "MON-24")
                                                       l.dgvF2Dane.CurrentCell = w.Cells("tw_symbol")
                                                       ' A left-button double click (2 clicks) on that
                                                       ' row's column 0, sent straight to the list's
                                                       ' handler.
                                                       Wywolaj(l, "f2_dane_dclick2", l.dgvF2Dane, New DataGridViewCellMouseEventArgs(0, w.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
                                                   ElseIf TypeOf o Is fm_DobierzTtowarInstynkt Then
                                                       Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                       ' F2 opens fm_ListaTw. Its choice comes back into
                                                       ' the dialog, which the name check shows.
                                                       Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(Keys.F2))
                                                       Assert.Equal("Monitor 24 cale LED", d.sb_nazwa.Text)
                                                       d.sb_temp.Checked = True
                                                       d.bt_OK.PerformClick()
                                                   End If
                                               End Sub))
        ' The matching dialog and the list, with no other window.
        Assert.Equal(2, okna.Count)
        ' OK before a product is chosen is refused; Enter on the list's last row, where the grid does not
        ' move down, chooses that row.
        Dim ostatni As String = Nothing
        Dim wynik = Znajdz(Unikalny("MT-L"), "", Sub(o)
                                                     If TypeOf o Is fm_ListaTw Then
                                                         Dim l = DirectCast(o, fm_ListaTw)
                                                         ' The last row is chosen on purpose: Enter there
                                                         ' does not move the current row.
                                                         Dim w = l.dgvF2Dane.Rows(l.dgvF2Dane.Rows.Count - 1)
                                                         ostatni = w.Cells("tw_symbol").Value.ToString
                                                         l.dgvF2Dane.CurrentCell = w.Cells("tw_symbol")
                                                         ' The key's steps in the grid: its preview, the grid's own handling of it, then its character.
                                                         Wywolaj(l.dgvF2Dane, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
                                                         Wywolaj(l.dgvF2Dane, "ProcessDataGridViewKey", New KeyEventArgs(Keys.Enter))
                                                         Wywolaj(l.dgvF2Dane, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                                                     ElseIf TypeOf o Is fm_DobierzTtowarInstynkt Then
                                                         Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                         d.sb_temp.Checked = True
                                                         d.bt_OK.PerformClick()
                                                         ' OK with no product chosen shows the message and
                                                         ' leaves the dialog open.
                                                         Assert.Equal({"Brak towaru o tym kodzie"}, Komunikaty)
                                                         Assert.True(d.Visible)
                                                         Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(Keys.F2))
                                                         ' After F2 and the list's Enter choose the last row,
                                                         ' OK succeeds.
                                                         d.bt_OK.PerformClick()
                                                     End If
                                                 End Sub)
        ' The lookup returns the symbol of the row Enter was pressed on.
        Assert.Equal(ostatni, wynik)
        ' Wybor_Towarow 1 replaces fm_ListaTw with a window titled "Towary", which this branch
        ' handles.
        Ustaw(wybor:=1)
        Try
            Assert.Equal("HDMI-2M", Znajdz(kod, "", Sub(o)
                                                        If TypeOf o Is fm_DobierzTtowarInstynkt Then
                                                            Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                            Wywolaj(d, "sb_symbol_keydown", d.sb_symbol, New KeyEventArgs(Keys.F2))
                                                            Assert.Equal("Kabel HDMI 2 m", d.sb_nazwa.Text)
                                                            d.sb_temp.Checked = True
                                                            d.bt_OK.PerformClick()
                                                        Else
                                                            Assert.Equal("Towary", o.Text)
                                                            Dim g = o.Controls.OfType(Of DataGridView).First
                                                            ' That list names its symbol column "Symbol", where
                                                            ' fm_ListaTw uses tw_symbol.
                                                            Dim w = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Symbol").Value.ToString = "HDMI-2M")
                                                            g.CurrentCell = w.Cells(0)
                                                            ' The window's accept button confirms the current
                                                            ' row.
                                                            DirectCast(o.AcceptButton, Button).PerformClick()
                                                        End If
                                                    End Sub))
        Finally
            Ustaw()
        End Try
        ' A temporary match saves no mapping.
        Assert.Null(Wartosc("SELECT twdp_id FROM ralsaza_twdp_dopasuj WHERE twdp_symbol_kh=@p0", kod))
    End Sub

    <Fact>
    Public Sub NewProductThroughFmNowyTowarAndSubiektsCard()
        ' The symbol and EAN are both fresh, so the lookups by symbol and EAN below match only
        ' this product.
        Dim kod = Unikalny("MT-N"), symbol = Unikalny("NT-"), ean = Unikalny("2100")
        Ustaw(przepiszEan:=1)
        Try
            ' The supplier name passed here is expected in fm_NowyTowar's name field.
            Assert.Equal(symbol, Znajdz(kod, ean, Sub(o)
                                                      If TypeOf o Is fm_NowyTowar Then
                                                          Dim n = DirectCast(o, fm_NowyTowar)
                                                          Assert.Equal("Nowy towar dostawcy", n.tx_nazwa.Text)
                                                          ' No rate chosen: refused.
                                                          n.tx_symbol.Text = symbol
                                                          ' SelectedIndex -1 clears the VAT rate, so the
                                                          ' form's check refuses it.
                                                          n.cmb_Vat.SelectedIndex = -1
                                                          n.bt_ok.PerformClick()
                                                          Assert.Equal({"Nie są uzupełnione wszystkie pola prawidłowo!!"}, Komunikaty)
                                                          ' A symbol Subiekt holds, not yet in the program's list: Subiekt refuses it and nothing is added.
                                                          Dim inny = CInt(Wartosc("SELECT MAX(tw_Id) FROM tw__Towar")) + 1000
                                                          Wartosc("INSERT INTO tw__Towar (tw_Id, tw_Rodzaj, tw_Symbol, tw_Nazwa) VALUES (@p0, 1, @p1, 'Inny')", inny, symbol & "Z")
                                                          n.tx_symbol.Text = symbol & "Z"
                                                          n.cmb_Vat.SelectedIndex = n.cmb_Vat.Items.IndexOf("23")
                                                          n.bt_ok.PerformClick()
                                                          ' The row is removed at once, so no stray product
                                                          ' remains once Subiekt has refused the symbol.
                                                          Wartosc("DELETE FROM tw__Towar WHERE tw_Id=@p0", inny)
                                                          Assert.True(n.Visible)
                                                          Assert.Null(Form1.TowaryFind(symbol & "Z"))
                                                          ' The refused save leaves wn_towar empty, which
                                                          ' shows nothing was passed back to the dialog.
                                                          Assert.Equal("", Form1.wn_towar)
                                                          n.tx_symbol.Text = symbol
                                                          n.bt_ok.PerformClick()
                                                      Else
                                                          Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                          ' The new-product button opens fm_NowyTowar. Once
                                                          ' that window's OK succeeds, the dialog's symbol
                                                          ' field holds the new symbol.
                                                          d.bt_NowyTowar.PerformClick()
                                                          Assert.Equal(symbol, d.sb_symbol.Text)
                                                          d.bt_OK.PerformClick()
                                                      End If
                                                  End Sub, "Nowy towar dostawcy"))
        Finally
            Ustaw()
        End Try
        ' Saved by Sfera with the invoice's price and EAN, in the product lists, and mapped.
        Dim id = CInt(Wartosc("SELECT tw_Id FROM tw__Towar WHERE tw_Symbol=@p0 AND tw_PodstKodKresk=@p1", symbol, ean))
        Assert.Equal(12.5D, CDec(Wartosc("SELECT tc_CenaNetto0 FROM tw_Cena WHERE tc_IdTowar=@p0", id)))
        NaUI(Sub()
                 Assert.Equal(id, CInt(Form1.TowaryFind(symbol)("tw_id")))
                 ' Exactly one row in twct, so the product is not added twice to that list.
                 Assert.Single(Form1.twct.Select("tw_symbol='" & symbol & "'"))
             End Sub)
        ' A mapping from the supplier code to the new product's id was saved, because the match
        ' was not temporary.
        Assert.Equal(id, CInt(Wartosc("SELECT twdp_twid FROM ralsaza_twdp_dopasuj WHERE twdp_symbol_kh=@p0", kod)))

        ' With Subiekt's own lists the new product is made on Subiekt's card and the goods reload.
        Dim symbol2 = Unikalny("NS-")
        Ustaw(wybor:=1)
        Try
            Assert.Equal(symbol2, Znajdz(Unikalny("MT-S"), "", Sub(o)
                                                                   If TypeOf o Is fm_DobierzTtowarInstynkt Then
                                                                       Dim d = DirectCast(o, fm_DobierzTtowarInstynkt)
                                                                       d.bt_NowyTowar.PerformClick()
                                                                       Assert.Equal(symbol2, d.sb_symbol.Text)
                                                                       d.bt_OK.PerformClick()
                                                                   Else
                                                                       ' Fields on Subiekt's card are taken by position: 0
                                                                       ' is the symbol and 3 is the barcode, which gets the
                                                                       ' first product's EAN.
                                                                       Dim pola = o.Controls.OfType(Of TableLayoutPanel).First.Controls.OfType(Of TextBox).ToList
                                                                       pola(0).Text = symbol2
                                                                       pola(3).Text = ean
                                                                       ' The save button is found by its text in the card's
                                                                       ' last panel.
                                                                       o.Controls.OfType(Of Panel).Last.Controls.OfType(Of Button).First(Function(b) b.Text = "Zapisz").PerformClick()
                                                                   End If
                                                               End Sub))
            ' After the save the program's goods list knows the new symbol.
            NaUI(Sub() Assert.NotNull(Form1.TowaryFind(symbol2)))
            ' Its barcode on the card is the first one's EAN: with EAN mapping the two products open the
            ' dialog, which says there are several.
            Ustaw(mapujEan:=1)
            ' Two products now share the EAN, so EAN mapping cannot pick one. The dialog opens
            ' with the several-matches label, and the test cancels it.
            Assert.Equal("", Znajdz(Unikalny("MT-W"), ean, Sub(o)
                                                               Assert.True(DirectCast(o, fm_DobierzTtowarInstynkt).lb_WiecejPasujacychTowarow.Visible)
                                                               Odpowiedzi.Enqueue(DialogResult.Yes)
                                                               DirectCast(o, fm_DobierzTtowarInstynkt).bt_Anuluj.PerformClick()
                                                           End Sub))
        Finally
            Ustaw()
        End Try
    End Sub
End Class
