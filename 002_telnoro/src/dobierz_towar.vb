''' <summary>
''' Lets the user pair an external product code, shown in the zw_ fields, with a product from
''' Form1's catalogue table twct. The product can be chosen in the sb_symbol combo, picked from a
''' list with F2, or created on the spot. Each choice fills sb_symbol, sb_nazwa and sb_cena through
''' wpisz_dane_towaru, and a confirming Enter or OK calls zapisz_powiazanie, which records the pair
''' in Form1.twkodyimp and leaves the chosen symbol in Form1.wn_towar; cancelling empties wn_towar.
''' Creating and listing branch on Form1.WyborTowarowWlasne between the program's own routines and
''' the InsERT object model reached through Form1.oSGT, and after an InsERT pick or a new product
''' twct is re-sorted by symbol and rebound to the combo.
''' </summary>
Public Class dobierz_towar

  Dim zostan As Boolean = False                 ' zmienna określająca czy kursor goni sie po selekcji powiązanego towaru w formularzu

  Private Sub new_towar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles new_towar.Click
    Dim twsymbol As String = ""
    Dim nrow As DataRow
    Dim twct_fake As New DataTable
    ' With own selection on, Form1.DodajNowyTowar builds the product from the external name,
    ' price, warranty text and code and returns its symbol; otherwise the InsERT product editor is
    ' used.
    If Form1.WyborTowarowWlasne Then
      twsymbol = Form1.DodajNowyTowar(False, zw_nazwa.Text.Trim(), zw_cena.Text.Trim(), tw_gw_init.Text.Trim(), zw_symbol.Text.Trim, -1, CheckState.Indeterminate)
    Else
      Try
        Dim nowit As InsERT.Towar
        nowit = Form1.oSGT.TowaryManager.DodajTowar
        ' Form1.PoleGwarancji picks which of the user fields Pole1 to Pole8 gets the initial
        ' warranty text, so 0 writes Pole1 and 7 writes Pole8; any other value sets none of them.
        Select Case Form1.PoleGwarancji
          Case 0
            nowit.Pole1 = tw_gw_init.Text
          Case 1
            nowit.Pole2 = tw_gw_init.Text
          Case 2
            nowit.Pole3 = tw_gw_init.Text
          Case 3
            nowit.Pole4 = tw_gw_init.Text
          Case 4
            nowit.Pole5 = tw_gw_init.Text
          Case 5
            nowit.Pole6 = tw_gw_init.Text
          Case 6
            nowit.Pole7 = tw_gw_init.Text
          Case 7
            nowit.Pole8 = tw_gw_init.Text
        End Select
        ' The symbol is read only after the editor closes, so a DBNull or empty symbol leaves
        ' twsymbol empty and the combo is not rebuilt.
        nowit.Wyswietl(False)
        If Not IsDBNull(nowit.Symbol) Then
          twsymbol = nowit.Symbol
        End If
        If nowit IsNot Nothing Then
          nowit.Zamknij()
        End If
        ' Toggling TopMost with DoEvents between steps pulls this form back in front of the
        ' external window before the focus returns to the combo.
        Me.Activate()
        Me.BringToFront()
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False
        Application.DoEvents()
        sb_symbol.Focus()
        Application.DoEvents()
      Catch ex As Exception
        Form1.blad("Błąd dodawania towaru.", ex)
        twsymbol = ""
      End Try
      ' Reloads the catalogue so that TowaryFind in wpisz_dane_towaru can find the new product.
      Form1.load_initial_data(3)
    End If

    If twsymbol.Trim.Length > 0 Then

      twct_fake.Clear()
      ' The table is copied, emptied and refilled from the copy sorted by tw_symbol, so the same
      ' DataTable object, already bound elsewhere, ends up ordered by symbol.
      twct_fake = Form1.twct.Copy
      Form1.twct.Clear()
      For Each nrow In twct_fake.Select("", "tw_symbol")
        Form1.twct.ImportRow(nrow)
      Next
      sb_symbol.Focus()
      ' Switching to manual loading lets the item list be cleared; switching back and reassigning
      ' SourceDataTable rebuilds the list from the refreshed rows.
      sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
      sb_symbol.Items.Clear()
      sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.DaDataTable
      sb_symbol.SourceDataTable = Form1.twct
      If Not wpisz_dane_towaru(twsymbol) Then
        Form1.blad("Błąd w danych przy nowym towarze: " & twsymbol, Nothing)
      End If
    End If
    twct_fake.Dispose()
  End Sub

  ''' <summary>
  ''' Looks the code up with Form1.TowaryFind and copies symbol, name and net price into the form;
  ''' with no row it reports an error and returns False, so callers use it both to fill the fields
  ''' and to validate the typed code.
  ''' </summary>
  Private Function wpisz_dane_towaru(ByVal twkod As String) As Boolean
    Dim nrow As DataRow
    nrow = Form1.TowaryFind(twkod)
    If nrow Is Nothing Then
      Form1.blad("Coś się kopnęło w programie funkcja wpisz_dane_towaru", Nothing)
      Return False
    End If
    sb_symbol.Text = twkod
    sb_nazwa.Text = nrow("tw_nazwa")
    ' The grouped format puts spaces between digit groups; trimming and removing them leaves a
    ' plain number, the form the key handlers compare against.
    sb_cena.Text = CDbl(nrow("tc_CenaNetto0")).ToString("### ### ### ##0.00").Trim.Replace(" ", "")
    sb_symbol.Focus()
    Return True
  End Function

  Private Sub bt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ok.Click
    If wpisz_dane_towaru(sb_symbol.Text) Then
      If zapisz_powiazanie() Then Me.Close()
    Else
      Form1.blad("Brak towaru o tym kodzie", Nothing)
    End If
  End Sub

  Private Sub bt_anuluj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_anuluj.Click
    ' Emptying Form1.wn_towar leaves the caller with no product for this code.
    If MsgBox("Czy chcesz anulować import ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
      Form1.wn_towar = ""
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Only an unchecked sb_temp passes the pair to Form1.dodaj_powiazanie_kodow_zewn, and a False
  ''' result there stops the save with the form left open; otherwise a ZEWN_KOD/SUB_KOD row is
  ''' always added to twkodyimp.
  ''' </summary>
  Private Function zapisz_powiazanie() As Boolean
    If sb_temp.CheckState = CheckState.Unchecked Then
      If Not Form1.dodaj_powiazanie_kodow_zewn(zw_symbol.Text.Trim(), sb_symbol.Text.Trim(), zw_nazwa.Text.Trim(), "") Then
        Return False
      End If
    End If

    Dim nrow As DataRow
    nrow = Form1.twkodyimp.NewRow()
    nrow("ZEWN_KOD") = zw_symbol.Text.Trim
    nrow("SUB_KOD") = sb_symbol.Text.Trim
    Form1.twkodyimp.Rows.Add(nrow)
    Form1.wn_towar = sb_symbol.Text
    Return True
  End Function

  Private Sub sb_symbol_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles sb_symbol.Enter
    ' This is reset on every entry and by the Leave it blocks, so only the first Leave after an
    ' Enter keypress is blocked.
    zostan = False
  End Sub

  Private Sub sb_symbol_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles sb_symbol.Leave
    If zostan Then
      zostan = False
      sb_symbol.Focus()
    End If
  End Sub

  Private Sub sb_symbol_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sb_symbol.KeyDown
    Dim towar As InsERT.Towar = Nothing
    Dim lista As InsERT.TowaryLista
    Dim v As Object
    Dim nrow As DataRow
    Dim drv As DataRowView
    Dim twct_fake As New DataTable
    Dim id As Integer = -1
    Dim c_nazwa As String = sb_nazwa.Text
    Dim c_symbol As String = sb_symbol.Text
    Dim c_cena As String = sb_cena.Text

    ' Enter first refreshes the fields from the typed code; only when name, symbol and price
    ' already matched the looked-up values is the pair saved, so the first Enter on a new code
    ' just shows its data and a second Enter confirms.
    If e.KeyData = Keys.Enter Then
      If wpisz_dane_towaru(sb_symbol.Text) Then
        ' Example: a price shown as 1 234.50 after F2 becomes 1234.50 once refreshed, and the
        ' stripped old value still matches, so F2 followed by Enter saves at once.
        If c_nazwa = sb_nazwa.Text AndAlso c_symbol = sb_symbol.Text AndAlso c_cena.Trim.Replace(" ", "") = sb_cena.Text Then
          If zapisz_powiazanie() Then
            Me.Close()
          End If
        End If
        sb_symbol.Focus()
        ' Set after the focus call so that the Leave following this Enter sends the focus back to
        ' the combo.
        zostan = True
      Else
        TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 3500)
      End If

    End If

    If e.KeyData = Keys.F3 Then
      ' The same test gates F3, F4 and Ctrl+I, but with no refresh first it holds only while
      ' sb_cena has no spaces; each key passes its own mode number and the symbol to
      ' fm_ListaTw.SferaWykonajTwSymbol, and Return skips the remaining key checks.
      If c_nazwa = sb_nazwa.Text AndAlso c_symbol = sb_symbol.Text AndAlso c_cena.Trim.Replace(" ", "") = sb_cena.Text Then
        fm_ListaTw.SferaWykonajTwSymbol(0, c_symbol)
        MeTopMost(Me)
        Return
      End If
    End If

    If e.KeyData = Keys.F4 Then
      If c_nazwa = sb_nazwa.Text AndAlso c_symbol = sb_symbol.Text AndAlso c_cena.Trim.Replace(" ", "") = sb_cena.Text Then
        fm_ListaTw.SferaWykonajTwSymbol(1, c_symbol)
        MeTopMost(Me)
        Return
      End If
    End If

    If e.KeyData = (Keys.Control Or Keys.I) Then
      If c_nazwa = sb_nazwa.Text AndAlso c_symbol = sb_symbol.Text AndAlso c_cena.Trim.Replace(" ", "") = sb_cena.Text Then
        fm_ListaTw.SferaWykonajTwSymbol(2, c_symbol)
        MeTopMost(Me)
        Return
      End If
    End If

    If e.KeyData = Keys.F2 Then

      If Form1.WyborTowarowWlasne Then
        ' A non-empty result means a product was chosen, whose row is then read from the current
        ' record of Form1.bd.
        If Form1.wybierz_towar_f2(True, zw_nazwa.Text.Trim, zw_symbol.Text.Trim, zw_cena.Text.Trim, tw_gw_init.Text.Trim).Trim.Length > 0 Then
          id = fm_ListaTw.iRow
          drv = Form1.bd.Current
          sb_symbol.Text = drv("tw_symbol")
          sb_nazwa.Text = drv("tw_nazwa")
          sb_cena.Text = CDbl(drv("tc_CenaNetto0")).ToString("### ### ### ##0.00")
        End If
      Else
        Try
          lista = Form1.oSGT.TowaryManager.Wybierz
          lista.FiltrRodzaj = InsERT.FiltrTowarRodzajEnum.gtaFiltrTowarRodzajWszystkie
          lista.FiltrGrupa = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
          lista.FiltrCecha = InsERT.FiltrElementEnum.gtaFiltrElementDowolny
          lista.FiltrStan = InsERT.FiltrTowarStanEnum.gtaFiltrTowarStanDowolny
          lista.MultiSelekcja = False
          ' Set around the modal list and reset both after it and in the Catch, so a failing list
          ' does not leave it on.
          Form1.set_program_active(True)
          lista.Wyswietl()
          ' With MultiSelekcja off at most one product is marked; id stays -1 when none is, which
          ' skips the reload below.
          For Each v In lista.ZaznaczoneTowary
            towar = v
            id = towar.Identyfikator
          Next
          Form1.set_program_active(False)
          If id >= 0 Then
            Form1.load_initial_data(3)
            twct_fake.Clear()
            twct_fake = Form1.twct.Copy
            Form1.twct.Clear()
            For Each nrow In twct_fake.Select("", "tw_symbol")
              Form1.twct.ImportRow(nrow)
            Next
            sb_symbol.Focus()
            sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
            sb_symbol.Items.Clear()
            sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.DaDataTable
            sb_symbol.SourceDataTable = Form1.twct
            sb_symbol.Text = towar.Symbol
            sb_nazwa.Text = towar.Nazwa
            sb_cena.Text = CDbl(towar.CenaKartotekowa).ToString("### ### ### ##0.00")

          End If
        Catch ex As Exception
          Form1.set_program_active(False)
          Form1.blad("Błąd wybrania towaru.", ex)
        End Try
        ' Closing the product object sits in its own Try with errors ignored, so a failing close
        ' cannot undo a selection already shown.
        Try
          If towar IsNot Nothing Then
            towar.Zamknij()
          End If
        Catch ex As Exception
        End Try
      End If
      Me.Activate()
      Me.BringToFront()
      Me.TopMost = True
      Application.DoEvents()
      Me.TopMost = False
      Application.DoEvents()
      sb_symbol.Focus()
      Application.DoEvents()
    End If
  End Sub

  ''' <summary>
  ''' Same Enter rule as the combo: save and close only if the refresh changed nothing, otherwise
  ''' the refreshed data stays for another Enter.
  ''' </summary>
  Private Sub sb_temp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sb_temp.KeyDown
    Dim c_nazwa As String = sb_nazwa.Text
    Dim c_symbol As String = sb_symbol.Text
    Dim c_cena As String = sb_cena.Text
    If e.KeyData = Keys.Enter Then
      If wpisz_dane_towaru(sb_symbol.Text) Then
        If c_nazwa = sb_nazwa.Text And c_symbol = sb_symbol.Text And c_cena.Trim.Replace(" ", "") = sb_cena.Text Then
          If zapisz_powiazanie() Then
            Me.Close()
            Return
          End If
        End If
      Else
        TT1.Show("Nie ma towaru o takim kodzie " & sb_symbol.Text.Trim, Me, 158, 160, 3500)
      End If
    End If
  End Sub

  ''' <summary>
  ''' The form opens 40 pixels right of and below Form1, with the combo bound to twct showing
  ''' symbol, name and stock columns and its list already dropped down.
  ''' </summary>
  Private Sub dobierz_towar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Form1.listatw_esc = True
    Dim p As New System.Drawing.Point
    p = Form1.Location
    p.X += 40
    p.Y += 40
    Me.Location = p

    sb_symbol.SourceDataTable = Form1.twct
    sb_symbol.SourceDataString = {"tw_symbol", "tw_nazwa", "st_stan"}
    sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.DaDataTable
    sb_symbol.Text = ""
    sb_symbol.DroppedDown = True
  End Sub

End Class
