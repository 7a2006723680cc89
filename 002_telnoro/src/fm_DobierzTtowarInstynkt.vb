''' <summary>
''' Lets the user match an external item, whose name, symbol, price, EAN and warranty text are shown
''' in the tx_ fields, to a product in the local catalogue, or create a new product for it. Typing
''' in sb_symbol runs a search-as-you-type query through instynkt, which fills the field dti and the
''' sb_symbol_ins list. The dti rows stay index-aligned with the list items, so Enter can read the
''' chosen symbol by list position. A product is loaded into the sb_ fields by wpisz_dane_towaru,
''' and pressing Enter again on unchanged data saves the choice through zapisz_powiazanie. The
''' chosen symbol, or an empty string on cancel, is handed back in Form1.wn_towar.
''' </summary>
Public Class fm_DobierzTtowarInstynkt
    ''' <summary>
    ''' Set after Enter resolves a product and cleared on Leave; while set, the Enter event only
    ''' refocuses sb_symbol and keeps the suggestion list as it is.
    ''' </summary>
    Private zostan As Boolean = False
    ''' <summary>
    ''' Holds the current suggestion rows in the same order as the sb_symbol_ins items; instynkt
    ''' replaces the whole table, and the other handlers clear it when the list is hidden.
    ''' </summary>
    Public dti As New DataTable


    Private Sub bt_NowyTowar_Click(sender As Object, e As EventArgs) Handles bt_NowyTowar.Click
        ' Ends up holding the symbol of the created product, or stays empty when creation fails or
        ' is cancelled; an empty value later clears the displayed fields.
        Dim twkod As String = ""

        If Form1.WyborTowarowWlasne Then
            twkod = Form1.DodajNowyTowar(False, tx_NazwaTwZw.Text.Trim, tx_CenaTwZw.Text.Trim, tx_gw_init.Text.Trim, tx_SymbolTwZw.Text.Trim, sb_jpk_gtu.SelectedIndex, sb_mpp.CheckState, tx_EanTwZw.Text.Trim)
        Else

            Dim nowy_Towar As InsERT.Towar = Nothing
            Try
                nowy_Towar = Form1.oSGT.TowaryManager.DodajTowar
                ' Form1.PoleGwarancji picks which of the eight free fields Pole1 to Pole8 gets the
                ' warranty text (0 gives Pole1, 7 gives Pole8); a value of 8 or more skips the
                ' warranty text.
                If Form1.PoleGwarancji < 8 Then
                    Select Case Form1.PoleGwarancji
                        Case 0 : nowy_Towar.Pole1 = tx_gw_init.Text
                        Case 1 : nowy_Towar.Pole2 = tx_gw_init.Text
                        Case 2 : nowy_Towar.Pole3 = tx_gw_init.Text
                        Case 3 : nowy_Towar.Pole4 = tx_gw_init.Text
                        Case 4 : nowy_Towar.Pole5 = tx_gw_init.Text
                        Case 5 : nowy_Towar.Pole6 = tx_gw_init.Text
                        Case 6 : nowy_Towar.Pole7 = tx_gw_init.Text
                        Case 7 : nowy_Towar.Pole8 = tx_gw_init.Text
                    End Select
                End If

                ' No selection (-1) or the first entry means no GTU mark; any other index is cast
                ' straight to the enum, so the combo entries must follow the enum's order.
                If sb_jpk_gtu.SelectedIndex <= 0 Then
                    nowy_Towar.OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                Else
                    nowy_Towar.OznaczenieJpkVat = sb_jpk_gtu.SelectedIndex
                End If

                If Form1.PrzepisywanieSymbolu Then
                    nowy_Towar.Symbol = Strings.Left(tx_SymbolTwZw.Text.Trim, 20)
                End If

                If Form1.PrzepisywanieEAN Then
                    nowy_Towar.KodyKreskowe.Podstawowy = Strings.Left(tx_EanTwZw.Text.Trim, 20)
                End If

                ' The symbol and EAN are cut to 20 characters and the name to 50 before they are
                ' stored.
                nowy_Towar.Nazwa = Strings.Left(tx_NazwaTwZw.Text.Trim, 50)
                ' A price that is not numeric or fails to parse stays 0, so the product is created
                ' with a zero catalogue price rather than raising an error.
                Dim ext As Double = 0.0
                Try
                    If IsNumeric(tx_CenaTwZw.Text.Trim) Then
                        Decimal.TryParse(tx_CenaTwZw.Text.Trim, ext)
                    End If

                Catch ex As Exception
                End Try
                nowy_Towar.CenaKartotekowa = ext
                ' Opens the product editor; when it closes, a DBNull identifier means the product
                ' was not saved, and then twkod stays empty.
                nowy_Towar.Wyswietl(False)
                If IsDBNull(nowy_Towar.Identyfikator) Then
                    twkod = ""
                Else
                    If Not IsDBNull(nowy_Towar.Symbol) Then
                        twkod = nowy_Towar.Symbol
                    End If
                End If
                If Not nowy_Towar Is Nothing Then nowy_Towar.Zamknij()
                ' Toggling TopMost with DoEvents pulls this form back in front after the external
                ' window closes.
                Activate() : BringToFront() : TopMost = True : Application.DoEvents() : TopMost = False : Application.DoEvents()

            Catch ex As Exception
                nowy_Towar?.Zamknij()
                Form1.blad("Błąd dodawania towaru.", ex)
                twkod = ""
            End Try

            ' Reloads Form1's product data so that TowaryFind in wpisz_dane_towaru can see the new
            ' product.
            Form1.load_initial_data(3)


        End If

        ' With an empty twkod this call clears the fields and returns True, so a cancelled
        ' creation just blanks the form; it returns False only when a non-empty code is missing
        ' from the data.
        If Not wpisz_dane_towaru(twkod) Then
            Form1.blad("Błąd w danych przy nowym towarze: " & twkod, Nothing)
        Else
            sb_symbol_ins.Visible = False : dti.Clear() : sb_symbol_ins.Items.Clear()
        End If


        sb_symbol_ins.Visible = False
        dti.Clear()
        sb_symbol_ins.Items.Clear()
        sb_symbol.Focus()

        Application.DoEvents()
    End Sub
    Private Function wpisz_dane_towaru(twkod As String) As Boolean
        ' The lookup uses Form1.TowaryFind on the loaded data; an empty code is not an error and
        ' resets the display, setting sb_mpp to Indeterminate as a marker that no product is
        ' shown.
        If twkod.Trim.Length > 0 Then
            Dim fi0 As DataRow = Form1.TowaryFind(twkod)
            If fi0 Is Nothing Then
                Form1.blad("Brak poszukiwanego towaru: " & twkod, Nothing)
                Return False
            End If

            sb_symbol.Text = twkod
            sb_nazwa.Text = fi0("tw_nazwa")
            ' The grouped format is written and then its spaces are removed, so 1234.5 shows as
            ' "1234.50"; the Enter handlers strip spaces the same way before they compare prices.
            sb_cena.Text = CDbl(fi0("tc_CenaNetto0")).ToString("### ### ### ##0.00").Trim().Replace(" ", "")
            sb_mpp.CheckState = If(IsDBNull(fi0("tw_MechanizmPodzielonejPlatnosci")) = False AndAlso fi0("tw_MechanizmPodzielonejPlatnosci"), CheckState.Checked, CheckState.Unchecked)
            ' The stored JPK group number is used directly as the combo index, and DBNull maps to
            ' 0.
            sb_jpk_gtu.SelectedIndex = If(IsDBNull(fi0("tw_GrupaJpkVat")), 0, fi0("tw_GrupaJpkVat"))
        Else
            sb_symbol.Text = ""
            sb_nazwa.Text = ""
            sb_cena.Text = ""
            sb_jpk_gtu.SelectedIndex = 0
            sb_mpp.CheckState = CheckState.Indeterminate
        End If
        sb_symbol.Focus()
        Return True

    End Function
    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_OK.Click
        ' OK needs a non-empty symbol that still resolves to a product; the lookup also refreshes
        ' the fields before the link is saved.
        If sb_symbol.Text.Trim.Length > 0 AndAlso wpisz_dane_towaru(sb_symbol.Text) Then
            If zapisz_powiazanie() Then
                Close()
            End If
        Else
            Form1.blad("Brak towaru o tym kodzie", Nothing)
        End If
    End Sub
    Private Sub bt_anuluj_Click(sender As Object, e As EventArgs) Handles bt_Anuluj.Click

        ' In this one-line If both statements belong to the Yes branch, so an empty wn_towar tells
        ' Form1 that no product was chosen.
        If MsgBox("Czy chcesz anulować import ?", vbQuestion + vbYesNo, "Dystrybutor GT") = vbYes Then Form1.wn_towar = "" : Close()
    End Sub
    Private Function zapisz_powiazanie() As Boolean

        ' When sb_temp is checked, the link from the external code is not stored and only the
        ' chosen symbol is returned; a failed store keeps the form open.
        If Not sb_temp.Checked Then
            If Not Form1.dodaj_powiazanie_kodow_zewn(tx_SymbolTwZw.Text.Trim, sb_symbol.Text.Trim, tx_NazwaTwZw.Text.Trim, tx_EanTwZw.Text.Trim) Then
                Return False
            End If
        End If
        Form1.wn_towar = sb_symbol.Text
        Return True
    End Function

    Private Sub sb_symbol_leave(sender As Object, e As EventArgs) Handles sb_symbol.Leave
        zostan = False
        sb_symbol_ins.Visible = False
        sb_symbol_ins.Items.Clear()
        dti.Clear()
    End Sub
    Private Sub sb_symbol_enter(sender As Object, e As EventArgs) Handles sb_symbol.Enter
        If zostan Then sb_symbol.Focus() : Exit Sub
        sb_symbol_ins.Visible = False
        dti.Clear()
        sb_symbol_ins.Items.Clear()
    End Sub
    Private Sub sb_symbol_keydown(sender As Object, e As KeyEventArgs) Handles sb_symbol.KeyDown
        Dim twt As DataRowView
        Dim si As InsERT.Towar = Nothing
        Dim sl As InsERT.TowaryLista
        Dim twk As Integer = -1
        Dim dt_sk As New DataTable
        Dim i As Integer
        Dim nazwa As String = sb_nazwa.Text, symbol As String = sb_symbol.Text, cena As String = sb_cena.Text
        If e.KeyData = Keys.Enter Then
            Dim newsymbol As String
            If sb_symbol_ins.Visible Then
                ' While the suggestion list is visible, Enter takes the symbol of the highlighted
                ' row from dti by the list's index; otherwise it takes the typed text.
                newsymbol = dti.Rows(sb_symbol_ins.SelectedIndex)("tw_symbol").ToString.Trim
            Else
                newsymbol = sb_symbol.Text.Trim
            End If
            If wpisz_dane_towaru(newsymbol) Then
                sb_symbol.Text = newsymbol
                sb_symbol_ins.Visible = False
                sb_symbol_ins.Items.Clear()
                dti.Clear()
                ' nazwa, symbol and cena were captured before the lookup. If the lookup rewrote
                ' the same values, the user is confirming a product already shown, so the link is
                ' saved and the form closes. For example, the first Enter on "ABC" fills the
                ' fields, and a second Enter with the same fields closes.
                If nazwa = sb_nazwa.Text And symbol = newsymbol And cena.Trim().Replace(" ", "") = sb_cena.Text Then
                    If zapisz_powiazanie() Then Close()
                End If
                sb_symbol.Focus()
                zostan = True
            Else
                Wspolne_RALSAZA.TipShowUni(sb_symbol, "Nie ma towaru o takim kodzie" & vbCrLf & newsymbol, True, 1.5D)

            End If
        End If
        If e.KeyData = Keys.F3 AndAlso nazwa = sb_nazwa.Text AndAlso symbol = sb_symbol.Text AndAlso cena.Trim().Replace(" ", "") = sb_cena.Text Then
            fm_ListaTw.SferaWykonajTwSymbol(0, symbol)
            Wspolne_RALSAZA.MeTopMost(Me)
            Exit Sub
        End If
        If e.KeyData = Keys.F4 AndAlso nazwa = sb_nazwa.Text AndAlso symbol = sb_symbol.Text AndAlso cena.Trim().Replace(" ", "") = sb_cena.Text Then
            fm_ListaTw.SferaWykonajTwSymbol(1, symbol)
            Wspolne_RALSAZA.MeTopMost(Me)
            ' After mode 1, the fields are reloaded from Form1's data for the same symbol.
            wpisz_dane_towaru(symbol)
            Exit Sub
        End If
        If e.KeyCode = Keys.I AndAlso e.Control AndAlso nazwa = sb_nazwa.Text AndAlso symbol = sb_symbol.Text AndAlso cena.Trim().Replace(" ", "") = sb_cena.Text Then
            fm_ListaTw.SferaWykonajTwSymbol(2, symbol)
            Wspolne_RALSAZA.MeTopMost(Me)
            Exit Sub
        End If
        If e.KeyData = Keys.F2 Then
            If Form1.WyborTowarowWlasne Then
                ' When the program uses its own product picker, a non-empty result means a row was
                ' chosen, and that row is read from Form1.bd.Current.
                If Form1.wybierz_towar_f2(True, tx_NazwaTwZw.Text.Trim, tx_SymbolTwZw.Text.Trim, tx_CenaTwZw.Text.Trim, tx_gw_init.Text.Trim, tx_EanTwZw.Text.Trim).Trim.Length > 0 Then
                    i = fm_ListaTw.iRow

                    twt = Form1.bd.Current

                    sb_symbol.Text = twt("tw_symbol")
                    sb_nazwa.Text = twt("tw_nazwa")
                    sb_cena.Text = CDbl(twt("tc_CenaNetto0")).ToString("### ### ### ##0.00")
                    sb_mpp.CheckState = If(IsDBNull(twt("tw_MechanizmPodzielonejPlatnosci")) = False AndAlso twt("tw_MechanizmPodzielonejPlatnosci"), CheckState.Checked, CheckState.Unchecked)
                    sb_jpk_gtu.SelectedIndex = If(IsDBNull(twt("tw_GrupaJpkVat")), 0, twt("tw_GrupaJpkVat"))
                End If
            Else
                Try
                    sl = Form1.oSGT.TowaryManager.Wybierz
                    sl.FiltrRodzaj = InsERT.FiltrTowarRodzajEnum.gtaFiltrTowarRodzajWszystkie
                    sl.FiltrGrupa = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
                    sl.FiltrCecha = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
                    sl.FiltrStan = InsERT.FiltrTowarStanEnum.gtaFiltrTowarStanDowolny
                    ' With single selection the loop runs at most once: si and twk end up holding
                    ' the selected product, and twk stays -1 when nothing was picked.
                    sl.MultiSelekcja = False
                    ' set_program_active brackets the external picker window, and the catch resets
                    ' it on the Tab path too.
                    Form1.set_program_active(True)
                    sl.Wyswietl()
                    For Each si In sl.ZaznaczoneTowary
                        twk = si.Identyfikator
                    Next
                    Form1.set_program_active(False)
                    Activate() : BringToFront() : TopMost = True : Application.DoEvents() : TopMost = False : Application.DoEvents()
                    If twk >= 0 Then
                        ' The data is reloaded before the chosen symbol is shown, so a later Enter
                        ' or OK can find it through TowaryFind.
                        Form1.load_initial_data(3) : sb_symbol.Focus()
                        sb_symbol.Text = si.Symbol
                        sb_nazwa.Text = si.Nazwa
                        sb_cena.Text = CDbl(si.CenaKartotekowa).ToString("### ### ### ##0.00")
                    End If
                Catch ex As Exception
                    Form1.blad("Błąd wybrania towaru.", ex)
                End Try
                Try
                    If Not si Is Nothing Then si.Zamknij()
                Catch ex As Exception
                End Try
            End If
            sb_symbol_ins.Visible = False
            sb_symbol_ins.Items.Clear()
            dti.Clear()
            Activate() : BringToFront() : TopMost = True : Application.DoEvents() : TopMost = False : Application.DoEvents()
            sb_symbol.Focus()
            Application.DoEvents()
        End If
        If e.KeyData = Keys.Escape Then
            sb_symbol.Text = ""
            sb_symbol_ins.Visible = False
            dti.Clear()
        End If
        ' Up and Down move the selection in the suggestion list without leaving the text box;
        ' SuppressKeyPress keeps the key from reaching the text box.
        If e.KeyData = Keys.Up AndAlso sb_symbol_ins.Visible Then
            If sb_symbol_ins.SelectedIndex > 0 Then sb_symbol_ins.SelectedIndex -= 1
            e.SuppressKeyPress = True
        End If
        If e.KeyData = Keys.Down AndAlso sb_symbol_ins.Visible Then
            If sb_symbol_ins.SelectedIndex < sb_symbol_ins.Items.Count - 1 Then sb_symbol_ins.SelectedIndex += 1
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub sb_symbol_keyPress(sender As Object, e As KeyPressEventArgs) Handles sb_symbol.KeyPress
        ' KeyPress runs before the text box changes, so the prospective text is built here:
        ' printable codes 32 to 254 except the apostrophe, plus backspace. Typing "C" after "AB"
        ' searches "ABC"; backspace removes the selected part, or else the last character of the
        ' trimmed text.
        Dim kodd As Integer = Asc(e.KeyChar), s1 As String = ""
        If (kodd >= 32 And kodd < 255 And kodd <> 39) Or kodd = 8 Then
            s1 = sb_symbol.Text.Trim
            If kodd = 8 Then
                If (s1.Length > 0) Then
                    If sb_symbol.SelectedText.Length > 0 Then
                        s1 = sb_symbol.Text.Remove(sb_symbol.SelectionStart, sb_symbol.SelectionLength)
                    Else
                        s1 = Strings.Left(sb_symbol.Text.Trim, sb_symbol.Text.Trim.Length - 1)
                    End If
                Else
                    s1 = ""
                End If
            Else
                s1 = sb_symbol.Text & e.KeyChar.ToString
            End If

            instynkt(s1)
        End If
        ' Tab opens the product information window for an existing symbol, or shows a tooltip when
        ' the symbol is not found.
        If kodd = Keys.Tab Then
            Try
                If Form1.oSGT.TowaryManager.Istnieje(sb_symbol.Text.Trim) Then
                    Dim tw_towar As InsERT.Towar = Form1.oSGT.TowaryManager.WczytajTowar(sb_symbol.Text.Trim)
                    Form1.set_program_active(True)
                    tw_towar.WyswietlInformatorOTowarze()
                    tw_towar.Zamknij()
                    Form1.set_program_active(False)
                    Activate() : BringToFront() : TopMost = True : Application.DoEvents() : TopMost = False : Application.DoEvents()
                Else
                    Wspolne_RALSAZA.TipShowUni(sb_symbol, "Nie ma towaru o takim kodzie", True, 1.5D)
                End If
            Catch ex As Exception
                Form1.set_program_active(False)
            End Try
        End If

    End Sub
    Private Sub instynkt(instval As String)
        Dim i As Integer
        ' This local table shadows the field; results are read into it, and Me.dti then gets a
        ' sorted copy, so the local one can be disposed at the end.
        Dim dti As New DataTable
        If instval.Length > 0 Then

            ' Apostrophes are doubled inside the quoted search text, and each Form1 option is sent
            ' as 0 or 1; note that @stzero is 0 when insx_dostepne is True. When the query fails,
            ' the list and Me.dti are left unchanged.
            If Wspolne_RALSAZA.sql_Select(Form1.Myconn.SqlConn, True, dti, "EXEC dbo.spxTwEwid_Select @search = '" & instval.Trim.Replace("'", "''") & "' , @count = " & Form1.insx_count.ToString & " , @magId = " & Form1.GTMagazyn.MagazynId.ToString & " , @stzero = " & If(Form1.insx_dostepne, "0", "1") & " , @rezerw = " & If(Form1.insx_rezerwacja, "1", "0") & " , @warand=" & If(Form1.insx_and, "1", "0"), "Błąd odczytu danych instynktu", Nothing, 1500, Nothing) Then


                If dti.Rows.Count > 0 Then
                    ' Rows are sorted by symbol or by the procedure's Rank column, and ToTable
                    ' fixes that order so that the dti rows match the list items.
                    If Form1.insx_sort Then
                        dti.DefaultView.Sort = "tw_Symbol"
                    Else
                        dti.DefaultView.Sort = "Rank"
                    End If

                    Me.dti.Clear()
                    Me.dti.Rows.Clear()
                    Me.dti.Columns.Clear()
                    Me.dti = dti.DefaultView.ToTable
                    sb_symbol_ins.Visible = True
                    sb_symbol_ins.Location = New Point(140, 176)
                    ' At most 11 rows are shown: with ItemHeight 13, 5 rows give 5*(13+2)=75
                    ' pixels, 20 rows give 11*15=165, and a single row gets 19.
                    sb_symbol_ins.Size = New Size(sb_nazwa.Width, If(Me.dti.Rows.Count > 11, 11, Me.dti.Rows.Count) * (sb_symbol_ins.ItemHeight + If(Me.dti.Rows.Count = 1, 6, 2)))
                    sb_symbol_ins.BringToFront()
                    sb_symbol_ins.Items.Clear()
                    For i = 0 To Me.dti.Rows.Count - 1
                        sb_symbol_ins.Items.Add(Me.dti.Rows(i)("tw_Desc"))
                    Next i
                    ' The first suggestion is preselected, so Enter always has a valid index into
                    ' dti.
                    sb_symbol_ins.SelectedIndex = 0

                Else
                    Me.dti.Rows.Clear()
                    sb_symbol_ins.Items.Clear()
                    sb_symbol_ins.Visible = False
                End If
            End If
        Else
            Me.dti.Rows.Clear()
            sb_symbol_ins.Items.Clear()
            sb_symbol_ins.Visible = False

        End If
        dti.Dispose()

    End Sub
    Private Sub sb_temp_KeyDown(sender As Object, e As KeyEventArgs) Handles sb_temp.KeyDown
        Dim nazwa As String = sb_nazwa.Text, symbol As String = sb_symbol.Text, cena As String = sb_cena.Text
        If e.KeyData = Keys.Enter Then
            If wpisz_dane_towaru(sb_symbol.Text) Then
                ' Enter here uses the same unchanged-fields check as sb_symbol, so it saves only
                ' when it confirms a product already shown.
                If nazwa = sb_nazwa.Text And symbol = sb_symbol.Text And cena.Trim().Replace(" ", "") = sb_cena.Text Then
                    If zapisz_powiazanie() Then Me.Close()
                End If
            Else
                Application.DoEvents()
                TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 1)
                TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 3500)
                Application.DoEvents()
            End If
        End If
    End Sub
    Private Sub dobierz_towar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Opens the form 40 pixels right of and below Form1's position, with an empty symbol.
        Form1.listatw_esc = True
        Dim f As Point = Form1.Location
        f.X = f.X + 40
        f.Y = f.Y + 40
        Location = f
        sb_symbol.Text = ""
    End Sub

    Private Sub sb_symbol_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles sb_symbol.PreviewKeyDown
        ' Insert is kept from being handled as input and runs the new-product action directly.
        If (e.KeyCode = Keys.Insert) Then
            e.IsInputKey = False
            bt_NowyTowar_Click(Nothing, Nothing)
        End If
    End Sub
End Class
