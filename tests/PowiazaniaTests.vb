Imports System.Data.SqlClient
Imports System.Runtime.ExceptionServices
Imports System.Windows.Forms
Imports telnoro
Imports Xunit

''' <summary>The mapping editor (Dane → Modyfikacja powiązań towarów, fm_PoprawPowiazania).</summary>
Public Class PowiazaniaTests
    <Fact>
    Public Sub EdycjaPowiazanDodajeTowarIUsuwaPowiazania()
        Dim f = Uruchom()
        ' A symbol sorting first, so that the new product is the grid's first row.
        Dim symbol = "0PW-" & (Date.Now.Ticks Mod 1000000).ToString
        Dim id As Integer, towarow, powiazan As Integer, kody As New List(Of String)
        Dim blad As ExceptionDispatchInfo = Nothing
        ' The hook serves two modal windows: the mapping editor, and the product card that
        ' bt_dodaj opens. On the card, the first two text boxes of its first table are the symbol
        ' and the name.
        Dialog = Sub(okno)
                     Dim p = TryCast(okno, fm_PoprawPowiazania)
                     If p Is Nothing Then
                         ' Sfera's product card of the new product.
                         Dim pola = okno.Controls.OfType(Of TableLayoutPanel)().First().Controls.OfType(Of TextBox)().ToList()
                         pola(0).Text = symbol : pola(1).Text = "Towar z edycji powiązań"
                         okno.Controls.OfType(Of Panel)().Last().Controls.OfType(Of Button)().First(Function(b) b.Text = "Zapisz").PerformClick()
                         Return
                     End If
                     ' BeginInvoke lets the hook return and the timer tick finish. The steps then
                     ' run as a posted message inside the editor's modal loop, and a later tick
                     ' can fill in the nested product card.
                     p.BeginInvoke(Sub()
                                       Dim tw = DirectCast(p.Controls.Find("dgvTowary", True)(0), DataGridView)
                                       Dim kh = DirectCast(p.Controls.Find("dgvKodyImp", True)(0), DataGridView)
                                       Try
                                           ' The grid's row count is taken before the add. It is
                                           ' later compared with the database's product count
                                           ' excluding id 0, taken after the new product is
                                           ' deleted again.
                                           towarow = tw.Rows.Count
                                           p.bt_dodaj.PerformClick()
                                           ' After the add, the new product is the current row,
                                           ' which is how its id is found.
                                           id = CInt(tw.CurrentRow.Cells("tw_id").Value)
                                           ' Two supplier codes mapped to it the way the matching saves them, then the list reloaded.
                                           Assert.True(f.dodaj_powiazanie_kodow_zewn(symbol & "-A", symbol, "Kod A", ""))
                                           Assert.True(f.dodaj_powiazanie_kodow_zewn(symbol & "-B", symbol, "Kod B", ""))
                                           Wartosc("UPDATE tw__Towar SET tw_Opis=NULL WHERE tw_Id=@p0", id) ' saved with no description
                                           Wywolaj(p.lk_Odswiez, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(p.lk_Odswiez.Links(0)))
                                           ' After the reload the mapping grid must hold exactly
                                           ' the two codes just saved.
                                           powiazan = kh.Rows.Count
                                           ' One mapping: "No" keeps it, "Yes" deletes it.
                                           kh.CurrentCell = kh("twdp_symbol_kh", 0)
                                           Odpowiedzi.Enqueue(DialogResult.No)
                                           p.bt_usun_pw.PerformClick()
                                           Odpowiedzi.Enqueue(DialogResult.Yes)
                                           p.bt_usun_pw.PerformClick()
                                           ' After a No then a Yes, one mapping remains, and its
                                           ' code is kept for the later check.
                                           kody.AddRange(kh.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("twdp_symbol_kh").Value.ToString()))
                                           ' Typing to search the description column, where the product's is empty.
                                           tw.Sort(tw.Columns("tw_opis"), System.ComponentModel.ListSortDirection.Ascending)
                                           ' Sorting by description puts the product's NULL first.
                                           ' Typing a key then must search that column without
                                           ' failing on the empty value.
                                           Wywolaj(p, "towary_keypress", tw, New KeyPressEventArgs("Q"c))
                                           tw.CurrentCell = tw.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("tw_id").Value) = id).Cells("tw_Symbol")
                                           ' The product with all its mappings.
                                           Odpowiedzi.Enqueue(DialogResult.Yes)
                                           p.bt_usun.PerformClick()
                                       Catch ex As Exception
                                           ' Failures on the UI thread are kept and rethrown on
                                           ' the test thread. bt_koniec is always clicked so the
                                           ' editor's modal loop ends and the menu click can
                                           ' return.
                                           blad = ExceptionDispatchInfo.Capture(ex)
                                       End Try
                                       p.bt_koniec.PerformClick()
                                   End Sub)
                 End Sub
        Try
            NaUI(Sub() f.ModyfikacjaPowiazanTowarowToolStripMenuItem.PerformClick())
        Finally
            Dialog = Nothing
            ' Clearing both hooks keeps unused answers and this dialog handler from reaching other
            ' tests.
            Odpowiedzi.Clear()
        End Try
        If blad IsNot Nothing Then blad.Throw()
        Assert.Equal(CInt(Wartosc("SELECT COUNT(*) FROM tw__Towar WHERE tw_Id<>@p0", 0)), towarow)
        Assert.Equal(2, powiazan)
        Assert.Equal(1, kody.Count)
        Assert.Equal(0, CInt(Wartosc("SELECT COUNT(*) FROM tw__Towar WHERE tw_Id=@p0", id)))
        ' Deleting the product must also have removed every mapping that pointed to it.
        Assert.Equal(0, CInt(Wartosc("SELECT COUNT(*) FROM ralsaza_twdp_dopasuj WHERE twdp_twid=@p0", id)))
    End Sub
End Class
