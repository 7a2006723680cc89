' The form links an outside product code, shown in the zw_ fields, to a local goods symbol typed
' into sb_symbol, helped by a type-ahead suggestion list. Keystrokes in sb_symbol feed instynkt,
' which runs a stored procedure and fills dti and the sb_symbol_ins list in the same row order, so
' a list index maps straight to a dti row. wpisz_dane_towaru looks a symbol up and fills the name,
' price, MPP and JPK fields. zapisz_powiazanie then records the pair in twkodyimp and sets
' wn_towar before the form closes. New goods come either from Form1.DodajNowyTowar or from the
' external goods manager, depending on WyborTowarowWlasne.
Imports telnoro.Form1
Public Class dobierz_towar_instynkt
    ''' <summary>
    ''' Set True after Enter accepts a symbol and reset on Leave; while it is True, entering the box
    ''' keeps the suggestion list instead of clearing it.
    ''' </summary>
    Private zostan As Boolean = False
    ''' <summary>
    ''' Current suggestion rows: row i matches item i of sb_symbol_ins. instynkt replaces the whole
    ''' table on each search that returns rows.
    ''' </summary>
    Public dti As New DataTable

    ''' <summary>
    ''' Creates goods from the zw_ fields, then loads the new symbol back into the sb_ fields. On
    ''' any failure new_symbol stays empty, and wpisz_dane_towaru given an empty string only blanks
    ''' the sb_ fields and returns True.
    ''' </summary>
    Private Sub new_towar_Click(sender As Object, e As EventArgs) Handles new_towar.Click
        Dim new_symbol As String = ""
        If WyborTowarowWlasne Then
            new_symbol = Form1.DodajNowyTowar(False, zw_nazwa.Text.Trim, zw_cena.Text.Trim, tw_gw_init.Text.Trim, zw_symbol.Text.Trim, sb_jpk_gtu.SelectedIndex, sb_mpp.CheckState)
        Else
            Try
                ' External path: a new goods card is opened from oSGT.TowaryManager, prefilled,
                ' shown to the user, and then closed.
                Dim nt As InsERT.Towar = oSGT.TowaryManager.DodajTowar
                With nt
                    ' PoleGwarancji picks which of Pole1..Pole8 gets the tw_gw_init text; any
                    ' value outside 0 to 7 writes none of them.
                    Select Case PoleGwarancji
                        Case 0 : .Pole1 = tw_gw_init.Text
                        Case 1 : .Pole2 = tw_gw_init.Text
                        Case 2 : .Pole3 = tw_gw_init.Text
                        Case 3 : .Pole4 = tw_gw_init.Text
                        Case 4 : .Pole5 = tw_gw_init.Text
                        Case 5 : .Pole6 = tw_gw_init.Text
                        Case 6 : .Pole7 = tw_gw_init.Text
                        Case 7 : .Pole8 = tw_gw_init.Text
                    End Select
                    ' Index 0 or no selection (-1) maps to the no-marking value; any other index
                    ' is assigned as the enum value itself, so the combo's item order has to
                    ' follow the enum numbering.
                    If sb_jpk_gtu.SelectedIndex <= 0 Then
                        .OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                    Else
                        .OznaczenieJpkVat = sb_jpk_gtu.SelectedIndex
                    End If
                    ' Symbol and name are cut to 20 and 50 characters, e.g. a 60-character name
                    ' keeps its first 50.
                    If PrzepisywanieSymbolu Then .Symbol = Microsoft.VisualBasic.Left(zw_symbol.Text.Trim, 20)
                    .Nazwa = Microsoft.VisualBasic.Left(zw_nazwa.Text.Trim, 50)
                    Dim we_cena As Double = 0
                    Try
                        ' A non-numeric price leaves we_cena at 0, so the card opens with price 0.
                        If IsNumeric(zw_cena.Text.Trim) Then Decimal.TryParse(zw_cena.Text.Trim, we_cena)
                    Catch ex As Exception
                    End Try
                    .CenaKartotekowa = we_cena
                    ' After the card is shown, a DBNull Identyfikator is read as the card not
                    ' having been saved, which gives an empty symbol.
                    .Wyswietl()
                    If IsDBNull(.Identyfikator) Then
                        new_symbol = ""
                    Else
                        If Not IsDBNull(.Symbol) Then
                            new_symbol = .Symbol
                        End If
                    End If
                    .Zamknij()
                End With
                ' Turning TopMost on and off with DoEvents in between brings this form back in
                ' front of the external window without leaving it permanently on top.
                Me.Activate()
                Me.BringToFront()
                Me.TopMost = True
                Application.DoEvents()
                Me.TopMost = False
                Application.DoEvents()
            Catch ex As Exception
                Form1.blad("Błąd dodawania towaru.", ex)
                new_symbol = ""
            End Try
            ' Reloads goods data so that TowaryFind, used by wpisz_dane_towaru, can find the
            ' symbol just added.
            Form1.load_initial_data(3) 'przeładuj bazę towarów
        End If
        ' Whatever the outcome, the suggestion list ends hidden and empty, and focus returns to
        ' sb_symbol.
        If Not wpisz_dane_towaru(new_symbol) Then
            Form1.blad("Błąd w danych przy nowym towarze: " & new_symbol, Nothing)
        Else
            sb_symbol_ins.Visible = False
            dti.Clear()
            sb_symbol_ins.Items.Clear()
        End If 'wpisz dane 
        sb_symbol_ins.Visible = False
        dti.Clear()
        sb_symbol_ins.Items.Clear()
        sb_symbol.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns False only when a non-empty code is not found by TowaryFind. An empty code clears
    ''' the fields, sets JPK to index 0 and MPP to Indeterminate, and returns True.
    ''' </summary>
    Private Function wpisz_dane_towaru(twkod As String) As Boolean
        If twkod.Trim.Length > 0 Then
            Dim sbtw As DataRow = TowaryFind(twkod)
            If sbtw Is Nothing Then
                Form1.blad("Brak poszukiwanego towaru: " & twkod, Nothing)
                Return False
            Else
                sb_symbol.Text = twkod
                sb_nazwa.Text = sbtw("tw_nazwa")
                ' The price is formatted with group spaces, which are then removed, e.g. 1234.5
                ' gives "1 234.50" and then "1234.50" (with the culture's decimal sign). The
                ' keydown checks compare against a snapshot with spaces removed, so this keeps
                ' those comparisons matching.
                sb_cena.Text =
                    CType(sbtw("tc_CenaNetto0"), Double).ToString("### ### ### ##0.00").Trim.Replace(" ", "")
                sb_mpp.CheckState =
                    If(Not IsDBNull(sbtw("tw_MechanizmPodzielonejPlatnosci")) AndAlso sbtw("tw_MechanizmPodzielonejPlatnosci"), CheckState.Checked, CheckState.Unchecked)
                ' A null JPK group gives index 0; otherwise the stored number is used directly as
                ' the combo index.
                sb_jpk_gtu.SelectedIndex = If(IsDBNull(sbtw("tw_GrupaJpkVat")), 0, sbtw("tw_GrupaJpkVat"))
            End If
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

    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click
        ' OK needs a non-empty symbol that still resolves, and the form closes only if the link is
        ' saved.
        If sb_symbol.Text.Trim.Length > 0 AndAlso wpisz_dane_towaru(sb_symbol.Text) Then
            If zapisz_powiazanie() Then
                Me.Close()
            End If
        Else
            Form1.blad("Brak towaru o tym kodzie", Nothing)
        End If
    End Sub

    Private Sub bt_anuluj_Click(sender As Object, e As EventArgs) Handles bt_anuluj.Click
        If MsgBox("Czy chcesz anulować import ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Dystrybutor GT") =
            vbYes Then
            ' Cancelling empties wn_towar, so no symbol is handed back.
            wn_towar = ""
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' With sb_temp unchecked, the pair is also stored permanently through
    ''' Form1.dodaj_powiazanie_kodow_zewn, and a failure there stops the save. With it checked, only
    ''' the in-memory twkodyimp row is added.
    ''' </summary>
    Private Function zapisz_powiazanie() As Boolean
        If sb_temp.CheckState = CheckState.Unchecked Then
            If Not Form1.dodaj_powiazanie_kodow_zewn(zw_symbol.Text.Trim, sb_symbol.Text.Trim, zw_nazwa.Text.Trim, "") Then
                Return False
            End If
        End If
        Dim nowy As DataRow = twkodyimp.NewRow
        nowy("ZEWN_KOD") = zw_symbol.Text.Trim
        nowy("SUB_KOD") = sb_symbol.Text.Trim
        twkodyimp.Rows.Add(nowy)
        wn_towar = sb_symbol.Text
        Return True
    End Function

    ''' <summary>
    ''' Runs when the box loses focus. It resets zostan and drops the
    ''' suggestion list, so a stale list is never shown again when focus comes back.
    ''' </summary>
    Private Sub sb_symbol_leave(sender As Object, e As EventArgs) Handles sb_symbol.Leave
        zostan = False
        sb_symbol_ins.Visible = False
        sb_symbol_ins.Items.Clear()
        dti.Clear()
    End Sub

    ''' <summary>
    ''' With zostan set, focus stays and the list is left alone; otherwise any list left from
    ''' earlier is dropped.
    ''' </summary>
    Private Sub sb_symbol_enter(sender As Object, e As EventArgs) Handles sb_symbol.Enter
        If zostan Then
            sb_symbol.Focus()
            Exit Sub
        Else
            sb_symbol_ins.Visible = False
            dti.Clear()
            sb_symbol_ins.Items.Clear()
        End If
    End Sub

    Private Sub sb_symbol_keydown(sender As Object, e As KeyEventArgs) Handles sb_symbol.KeyDown
        Dim towar As InsERT.Towar = Nothing
        Dim twlista As InsERT.TowaryLista
        Dim iRow As Integer = -1
        Dim dt As New DataTable
        Dim st_nazwa As String = sb_nazwa.Text
        Dim st_symbol As String = sb_symbol.Text
        Dim st_cena As String = sb_cena.Text
        Dim newsymbol As String
        If e.KeyData = Keys.Enter Then
            ' With the list visible, Enter takes the symbol from the dti row at the selected
            ' index, which relies on the list and dti sharing the same order.
            If sb_symbol_ins.Visible Then
                newsymbol = dti.Rows(sb_symbol_ins.SelectedIndex)("tw_symbol").ToString.Trim
            Else
                newsymbol = sb_symbol.Text.Trim
            End If
            If wpisz_dane_towaru(newsymbol) Then
                sb_symbol.Text = newsymbol
                sb_symbol_ins.Visible = False
                sb_symbol_ins.Items.Clear()
                dti.Clear()
                ' A save happens only on an Enter that leaves the data unchanged. For example,
                ' typing "ABC" and pressing Enter fills the name and price, so the snapshot
                ' differs. A second Enter then finds everything equal and calls zapisz_powiazanie.
                If st_nazwa = sb_nazwa.Text And st_symbol = newsymbol And
                   st_cena.Trim.Replace(" ", "") = sb_cena.Text Then
                    If zapisz_powiazanie() Then
                        Me.Close()
                    End If
                End If
                sb_symbol.Focus()
                zostan = True
            Else
                Application.DoEvents()
                tipshow(sb_symbol, "Nie ma towaru" & vbCrLf & "o takim kodzie" & vbCrLf & newsymbol)
                Application.DoEvents()
            End If
        End If

        If e.KeyData = Keys.F3 Then
            If st_nazwa = sb_nazwa.Text And st_symbol = sb_symbol.Text And
               st_cena.Trim.Replace(" ", "") = sb_cena.Text Then
                fm_ListaTw.SferaWykonajTwSymbol(0, st_symbol)
                MeTopMost(Me)
                Exit Sub
            End If
        End If
        If e.KeyData = Keys.F4 Then
            If st_nazwa = sb_nazwa.Text And st_symbol = sb_symbol.Text And
               st_cena.Trim.Replace(" ", "") = sb_cena.Text Then
                fm_ListaTw.SferaWykonajTwSymbol(1, st_symbol)
                MeTopMost(Me)
                wpisz_dane_towaru(st_symbol)
                Exit Sub
            End If
        End If
        If e.KeyData = Keys.I AndAlso e.Control Then
            If st_nazwa = sb_nazwa.Text And st_symbol = sb_symbol.Text And
               st_cena.Trim.Replace(" ", "") = sb_cena.Text Then
                fm_ListaTw.SferaWykonajTwSymbol(2, st_symbol)
                MeTopMost(Me)
                Exit Sub
            End If
        End If
        ' F2 opens a picker: Form1.wybierz_towar_f2 when WyborTowarowWlasne is set, otherwise the
        ' external goods list. Either way the suggestion list is cleared and focus brought back
        ' afterwards.
        If e.KeyData = Keys.F2 Then
            If WyborTowarowWlasne Then
                If Form1.wybierz_towar_f2(True, zw_nazwa.Text.Trim, zw_symbol.Text.Trim, zw_cena.Text.Trim,
                                    tw_gw_init.Text.Trim).Trim.Length > 0 Then
                    Dim ix As Integer = fm_ListaTw.iRow
                    Dim dtrowinshowview As DataRowView = bd.Current
                    ' Fields are filled from the picker's current DataRowView; unlike
                    ' wpisz_dane_towaru, the price here keeps its group spaces.
                    sb_symbol.Text = dtrowinshowview("tw_symbol")
                    sb_nazwa.Text = dtrowinshowview("tw_nazwa")
                    sb_cena.Text = CType(dtrowinshowview("tc_CenaNetto0"), Double).ToString("### ### ### ##0.00")
                    sb_mpp.CheckState =
                        If(Not IsDBNull(dtrowinshowview("tw_MechanizmPodzielonejPlatnosci")) AndAlso dtrowinshowview("tw_MechanizmPodzielonejPlatnosci"), CheckState.Checked, CheckState.Unchecked)
                    sb_jpk_gtu.SelectedIndex = If(IsDBNull(dtrowinshowview("tw_GrupaJpkVat")), 0, dtrowinshowview("tw_GrupaJpkVat"))
                End If
            Else
                Try
                    twlista = oSGT.TowaryManager.Wybierz
                    twlista.FiltrRodzaj = InsERT.FiltrTowarRodzajEnum.gtaFiltrTowarRodzajWszystkie
                    twlista.FiltrGrupa = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
                    twlista.FiltrCecha = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
                    twlista.FiltrStan = InsERT.FiltrTowarStanEnum.gtaFiltrTowarStanDowolny
                    twlista.MultiSelekcja = False
                    Form1.set_program_active(True)
                    twlista.Wyswietl()
                    ' With single selection, the loop leaves towar as the chosen item and iRow as
                    ' its Identyfikator. If nothing is chosen, iRow stays -1 and the fields are
                    ' left untouched.
                    For Each towar In twlista.ZaznaczoneTowary
                        iRow = towar.Identyfikator
                    Next
                    Form1.set_program_active(False)
                    Me.Activate()
                    Me.BringToFront()
                    Me.TopMost = True
                    Application.DoEvents()
                    Me.TopMost = False
                    Application.DoEvents()
                    If iRow >= 0 Then
                        Form1.load_initial_data(3) 'przeładuj bazę towarów
                        sb_symbol.Focus()
                        sb_symbol.Text = towar.Symbol
                        sb_nazwa.Text = towar.Nazwa
                        sb_cena.Text = CDbl(towar.CenaKartotekowa).ToString("### ### ### ##0.00")
                    End If
                Catch ex As Exception
                    Form1.blad("Błąd wybrania towaru.", ex)
                End Try
                ' The chosen item is closed in its own Try, which ignores errors, so this runs
                ' even after a failure above.
                Try
                    If towar IsNot Nothing Then
                        towar.Zamknij()
                    End If
                Catch ex As Exception
                End Try
            End If
            sb_symbol_ins.Visible = False
            sb_symbol_ins.Items.Clear()
            dti.Clear()
            Me.Activate()
            Me.BringToFront()
            Me.TopMost = True
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()
            sb_symbol.Focus()
            Application.DoEvents()
        End If

        ' Escape empties the symbol and hides the list, which Leave and Enter would otherwise
        ' handle.
        If e.KeyData = Keys.Escape Then
            sb_symbol.Text = ""
            sb_symbol_ins.Visible = False
            dti.Clear()
        End If
        ' Up and Down move the list selection within its bounds, and SuppressKeyPress keeps the
        ' key from acting on the text box while the list is shown.
        If e.KeyData = Keys.Up Then
            If sb_symbol_ins.Visible Then
                If sb_symbol_ins.SelectedIndex > 0 Then sb_symbol_ins.SelectedIndex -= 1
                e.SuppressKeyPress = True
            End If
        End If
        If e.KeyData = Keys.Down Then
            If sb_symbol_ins.Visible Then
                If sb_symbol_ins.SelectedIndex < sb_symbol_ins.Items.Count - 1 Then sb_symbol_ins.SelectedIndex += 1
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text does not yet include the key being pressed, so the handler builds the expected text
    ''' itself and searches with it. Printable codes 32 to 254 except the apostrophe count, as does
    ''' Backspace (8).
    ''' </summary>
    Private Sub sb_symbol_keyPress(sender As Object, e As KeyPressEventArgs) Handles sb_symbol.KeyPress
        Dim twkod As String
        Dim k As Integer = Asc(e.KeyChar)
        If (k >= 32 And k < 255 And k <> 39) Or k = 8 Then 'zawężenie
            twkod = sb_symbol.Text.Trim
            If k = 8 Then
                If twkod.Length > 0 Then
                    If sb_symbol.SelectedText.Length > 0 Then
                        ' Backspace with a selection removes the selected span from the untrimmed
                        ' text; without one, it drops the last character of the trimmed text, e.g.
                        ' "AB12" becomes "AB1".
                        twkod = sb_symbol.Text.Remove(sb_symbol.SelectionStart, sb_symbol.SelectionLength)
                    Else
                        twkod = Microsoft.VisualBasic.Left(sb_symbol.Text.Trim, sb_symbol.Text.Trim.Length - 1)
                    End If
                Else
                    twkod = ""
                End If
            Else
                ' The typed character is appended at the end, whatever the caret position.
                twkod = sb_symbol.Text & e.KeyChar.ToString
            End If
            instynkt(twkod)
        End If
        ' Tab (9) opens the info window for an existing symbol, between set_program_active calls;
        ' on an error only set_program_active(False) runs.
        If k = 9 Then
            Try 'maknięcie TAB podgląd kartoteki
                If oSGT.TowaryManager.Istnieje(sb_symbol.Text.Trim) Then
                    Dim towar As InsERT.Towar
                    towar = oSGT.TowaryManager.WczytajTowar(sb_symbol.Text.Trim)
                    Form1.set_program_active(True)
                    towar.WyswietlInformatorOTowarze()
                    towar.Zamknij()
                    Form1.set_program_active(False)

                    Me.Activate()
                    Me.BringToFront()
                    Me.TopMost = True
                    Application.DoEvents()
                    Me.TopMost = False
                    Application.DoEvents()
                Else
                    Application.DoEvents()
                    tipshow(sb_symbol, "Nie ma towaru" & vbCrLf & "o takim kodzie")
                    Application.DoEvents()
                End If
            Catch ex As Exception
                Form1.set_program_active(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs dbo.spxTwEwid_Select with the search text, insx_count, the warehouse id and flags taken
    ''' from insx_dostepne, insx_rezerwacja and insx_and. Apostrophes are doubled because the text
    ''' goes inside a quoted literal.
    ''' </summary>
    Private Sub instynkt(instval As String)
        Dim dt As New DataTable
        Dim iRows As Integer
        If instval.Length > 0 Then
            If Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, True, dt,
                                        "EXEC dbo.spxTwEwid_Select @search = '" & instval.Trim.Replace("'", "''") & "' , @count = " &
                                        insx_count.ToString & " , @magId = " & GTMagazyn.MagazynId.ToString &
                                        " , @stzero = " & IIf(insx_dostepne, "0", "1") &
                                        " , @rezerw = " & IIf(insx_rezerwacja, "1", "0") &
                                        " , @warand=" & IIf(insx_and, "1", "0"), "Błąd odczytu danych instynktu", Nothing, 1500, Nothing) Then
                If dt.Rows.Count > 0 Then 'mamy wyniki
                    ' Sorts by tw_Symbol or by Rank; ToTable copies that sorted order into dti, so
                    ' list index and dti row index stay equal.
                    If insx_sort Then 'kolejność alfabetyczna
                        dt.DefaultView.Sort = "tw_Symbol"
                    Else
                        dt.DefaultView.Sort = "Rank"
                    End If
                    Me.dti.Clear()
                    Me.dti.Rows.Clear()
                    Me.dti.Columns.Clear()
                    Me.dti = dt.DefaultView.ToTable
                    sb_symbol_ins.Visible = True
                    sb_symbol_ins.Location = New Point(140, 176)
                    ' Shows at most 11 rows, each ItemHeight + 2 high, or ItemHeight + 6 for a
                    ' single row; e.g. 20 results with ItemHeight 13 give 11 × 15 = 165 pixels.
                    sb_symbol_ins.Size =
                        New Size(sb_nazwa.Width,
                                 IIf(dti.Rows.Count > 11, 11, dti.Rows.Count) *
                                 (sb_symbol_ins.ItemHeight + IIf(dti.Rows.Count = 1, 6, 2)))
                    sb_symbol_ins.BringToFront()
                    sb_symbol_ins.Items.Clear()
                    For iRows = 0 To dti.Rows.Count - 1
                        sb_symbol_ins.Items.Add(dti.Rows(iRows)("tw_Desc"))
                    Next
                    ' The first suggestion is preselected, so Enter without using the arrows takes
                    ' it.
                    sb_symbol_ins.SelectedIndex = 0
                Else
                    dti.Rows.Clear()
                    sb_symbol_ins.Items.Clear()
                    sb_symbol_ins.Visible = False
                End If
            End If
        Else
            dti.Rows.Clear()
            sb_symbol_ins.Items.Clear()
            sb_symbol_ins.Visible = False
        End If
        dt.Dispose()
    End Sub

    ''' <summary>
    ''' Enter on sb_temp follows the same rule as the symbol box: it reloads the data and saves only
    ''' if nothing changed.
    ''' </summary>
    Private Sub sb_temp_KeyDown(sender As Object, e As KeyEventArgs) Handles sb_temp.KeyDown
        Dim st_nazwa As String = sb_nazwa.Text
        Dim st_symbol As String = sb_symbol.Text
        Dim st_cena As String = sb_cena.Text
        If e.KeyData = Keys.Enter Then
            If wpisz_dane_towaru(sb_symbol.Text) Then
                If st_nazwa = sb_nazwa.Text And st_symbol = sb_symbol.Text And
                   st_cena.Trim.Replace(" ", "") = sb_cena.Text Then
                    If zapisz_powiazanie() Then
                        Me.Close()
                    End If
                End If
            Else
                Application.DoEvents()
                ' The message appears at a fixed spot for 3.5 seconds.
                TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 1)
                TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 3500)
                Application.DoEvents()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The form opens 40 pixels right of and below Form1's position.
    ''' </summary>
    Private Sub dobierz_towar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        listatw_esc = True
        Dim lok As Point
        lok = Form1.Location
        lok.X += 40
        lok.Y += 40
        Me.Location = lok
        sb_symbol.Text = ""
    End Sub

    ''' <summary>
    ''' Puts the tip at the control's horizontal centre and 1.5 heights below its top for 5 seconds,
    ''' e.g. a 200×20 control at (140,150) gives (240,180).
    ''' </summary>
    Public Sub tipshow(obj As Control, tekst As String)
        TT1.Show(tekst, Me, CInt(obj.Location.X + obj.Size.Width / 2), CInt(obj.Location.Y + obj.Size.Height * 1.5), 1)
        TT1.Show(tekst, Me, CInt(obj.Location.X + obj.Size.Width / 2), CInt(obj.Location.Y + obj.Size.Height * 1.5), 5000)
    End Sub
End Class
