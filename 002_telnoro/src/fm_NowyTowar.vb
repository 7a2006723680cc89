''' <summary>
''' Collects the data for a new goods record, creates it through Form1.oSGT.TowaryManager and
''' mirrors it into Form1.DtTowary. On load the form fills the VAT list from Form1.DTVat, sets the
''' default price and unit, and clears Form1.wn_towar. F2 in the symbol box copies an existing
''' item's fields from Form1.bd.Current. bt_ok validates the fields, refuses duplicate symbols,
''' saves the item, adds the local row, reloads Form1.twct and closes. Form1.wn_towar holds the new
''' symbol after a successful save and stays empty after cancel or failure; name keywords and the
''' GTU choice toggle the pb_gtu warning icon.
''' </summary>
Public Class fm_NowyTowar
    Public f2_ok As Boolean = False

    Private Sub nowy_towar_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Index 0 maps to DodajTowar when the item is saved.
        cmb_RodzajTowaru.SelectedIndex = 0

        Form1.listatw_esc = True
        Dim dRow As DataRow
        Location = New Point(Form1.Location.X + 50, Form1.Location.Y + 50)
        f2_ok = True
        cmb_Vat.Items.Clear()

        ' Cleared here so that any close other than a successful save leaves it empty.
        Form1.wn_towar = ""
        ' Items are added in DTVat row order, so cmb_Vat.SelectedIndex is used directly as a row
        ' index into Form1.DTVat when saving.
        For Each dRow In Form1.DTVat.Rows
            cmb_Vat.Items.Add(dRow("vat_symbol"))
        Next
        ' If stawka_vat matches no item, SelectedIndex stays -1 and bt_ok refuses to save until a
        ' rate is picked.
        cmb_Vat.Text = Form1.stawka_vat

        ' A non-blank tx_zakup_init supplies the starting price; otherwise the price starts at
        ' zero.
        If tx_zakup_init.Text.Trim.Length > 0 Then
            tx_zakup.Text = tx_zakup_init.Text.Trim
        Else
            tx_zakup.Text = "0,00"
        End If
        tx_jm.Text = "szt."


    End Sub

    Private Sub tx_symbol_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tx_symbol.KeyUp
        If e.KeyData = Keys.F2 Then
            ' A non-blank return from wybierz_towar_f2 counts as a pick, and the picked row is
            ' then read from Form1.bd.Current.
            If Form1.wybierz_towar_f2(False, tx_NazwaZw.Text.Trim, "", "", tx_gw_init.Text.Trim, tx_EanZw.Text.Trim).Trim.Length > 0 Then
                Dim aa As Integer = fm_ListaTw.iRow
                Dim dRowv As DataRowView = Form1.bd.Current
                tx_symbol.Text = dRowv("tw_symbol")
                tx_nazwa.Text = dRowv("tw_nazwa")
                tx_jm.Text = dRowv("tw_jednmiary")
                cmb_Vat.Text = dRowv("tw_VAT")
                ' A DBNull flag leaves split payment unchecked, and a DBNull group falls back to
                ' index 0, meaning no marking.
                ch_mpp.Checked = If(IsDBNull(dRowv("tw_MechanizmPodzielonejPlatnosci")), False, dRowv("tw_MechanizmPodzielonejPlatnosci"))
                cmb_jpk_gtu.SelectedIndex = If(IsDBNull(dRowv("tw_GrupaJpkVat")), 0, dRowv("tw_GrupaJpkVat"))

            End If
        End If
    End Sub

    Private Sub tx_zakup_Leave(sender As System.Object, e As System.EventArgs) Handles tx_zakup.Leave
        If tx_zakup.Text.Trim.Length > 0 Then
            Try
                ' Spaces are removed first so that text already formatted with space grouping
                ' parses again. Digits are regrouped by three with spaces and two decimals;
                ' unparsable text is reset to "0,00" and blank text is left as it is.
                tx_zakup.Text = CDbl(tx_zakup.Text.Trim.Replace(" ", "")).ToString("### ### ### ##0.00")
            Catch ex As Exception
                tx_zakup.Text = "0,00"
            End Try
        End If
    End Sub

    Private Sub bt_anuluj_Click(sender As System.Object, e As System.EventArgs) Handles bt_anuluj.Click
        Form1.wn_towar = ""
        Me.Close()
    End Sub

    Private Sub bt_ok_Click(sender As System.Object, e As System.EventArgs) Handles bt_ok.Click
        Dim nz As Decimal
        Dim aa As Integer
        Dim dRow1 As DataRow

        Try
            ' Unparsable text becomes 0 and is saved at that price; negative values fail the check
            ' below.
            If Not Decimal.TryParse(tx_zakup.Text.Trim.Replace(" ", ""), nz) Then
                nz = 0
            End If
        Catch ex As Exception
            nz = 0
        End Try

        ' Symbol, name and unit must be non-blank, the price must not be negative, and a VAT rate
        ' must be selected.
        If tx_symbol.Text.Trim.Length > 0 And tx_nazwa.Text.Trim.Length > 0 And tx_jm.Text.Trim.Length > 0 And nz >= 0 And cmb_Vat.SelectedIndex >= 0 Then
            aa = 0
            ' Provisional id from the highest tw_id: with ids 5 and 9, aa becomes 10 and the row
            ' gets 11. After saving it is replaced by wtowar.Identyfikator.
            For Each dRow1 In Form1.DtTowary.Rows
                If aa < dRow1("tw_id") Then
                    aa = dRow1("tw_id")
                End If
            Next
            aa += 1
            ' Refuses a symbol that is already present before anything is written.
            dRow1 = Form1.TowaryFind(tx_symbol.Text.Trim)
            If Not dRow1 Is Nothing Then
                Form1.blad("Istnieje już towar o podanym kodzie !!!", Nothing)
                Exit Sub
            End If
            Dim dRow_ct As DataRow = Form1.twct.NewRow
            dRow_ct("tw_symbol") = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            dRow_ct("tw_nazwa") = Microsoft.VisualBasic.Left(tx_nazwa.Text.Trim, 50)

            dRow1 = Form1.DtTowary.NewRow
            dRow1("tw_id") = aa + 1
            dRow1("tw_Rodzaj") = 1
            ' The local row keeps at most 20, 50 and 10 characters of symbol, name and unit, while
            ' the saved item receives the full trimmed texts.
            dRow1("tw_symbol") = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            Form1.wn_towar = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            dRow1("tw_nazwa") = Microsoft.VisualBasic.Left(tx_nazwa.Text.Trim, 50)
            dRow1("tw_JednMiary") = Microsoft.VisualBasic.Left(tx_jm.Text.Trim, 10)
            dRow1("tw_VAT") = cmb_Vat.Text.Trim
            dRow1("tw_idVAT") = Form1.DTVat.Rows(cmb_Vat.SelectedIndex)("vat_id")
            dRow1("tc_CenaNetto0") = nz
            ' The local row always keeps the guarantee text in tw_Pole1, whatever PoleGwarancji
            ' says.
            dRow1("tw_Pole1") = tx_gw_init.Text
            dRow1("tw_Pole2") = ""
            dRow1("tw_Pole3") = ""
            dRow1("tw_Pole4") = ""
            dRow1("tw_Pole5") = ""
            dRow1("tw_Pole6") = ""
            dRow1("tw_Pole7") = ""
            dRow1("tw_Pole8") = ""
            dRow1("st_stan") = 0
            dRow1("tw_update") = 1
            dRow1("tw_new") = 1
            dRow1("tw_MechanizmPodzielonejPlatnosci") = ch_mpp.Checked
            dRow1("tw_GrupaJpkVat") = cmb_jpk_gtu.SelectedIndex

            Dim wtowar As InsERT.Towar = Nothing
            Try
                ' Index 0 adds goods, 1 a service, 2 a set and 3 packaging; any other index falls
                ' back to DodajTowar.
                Select Case cmb_RodzajTowaru.SelectedIndex
                    Case 0
                        wtowar = Form1.oSGT.TowaryManager.DodajTowar
                    Case 1
                        wtowar = Form1.oSGT.TowaryManager.DodajUsluge
                    Case 2
                        wtowar = Form1.oSGT.TowaryManager.DodajKomplet
                    Case 3
                        wtowar = Form1.oSGT.TowaryManager.DodajOpakowanie
                    Case Else
                        wtowar = Form1.oSGT.TowaryManager.DodajTowar
                End Select

                wtowar.Symbol = tx_symbol.Text.Trim
                wtowar.Nazwa = tx_nazwa.Text.Trim
                wtowar.Miary.Podstawowa = tx_jm.Text.Trim
                ' For packaging (index 3), VAT ids, split payment and the JPK marking in this
                ' block are skipped. Purchase and sale use the same VAT id.
                If cmb_RodzajTowaru.SelectedIndex <> 3 Then
                    wtowar.ZakupVatId = Form1.DTVat.Rows(cmb_Vat.SelectedIndex)("vat_id")
                    wtowar.SprzedazVatId = Form1.DTVat.Rows(cmb_Vat.SelectedIndex)("vat_id")
                    wtowar.TowarObjetyPodzielonaPlatnoscia = ch_mpp.Checked
                    If cmb_jpk_gtu.SelectedIndex <= 0 Then
                        wtowar.OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                    Else
                        ' The combo index is assigned as the enum value, so the item order must
                        ' follow the enum numbering; index 0 or -1 means no marking.
                        wtowar.OznaczenieJpkVat = cmb_jpk_gtu.SelectedIndex
                    End If
                End If
                ' The EAN is copied only when Form1.PrzepisywanieEAN is on and the EAN text is
                ' non-blank.
                If Form1.PrzepisywanieEAN AndAlso tx_EanZw.Text.Trim.Length > 0 Then
                    wtowar.KodyKreskowe.Podstawowy = tx_EanZw.Text.Trim
                End If
                ' PoleGwarancji values 0 to 7 choose Pole1 to Pole8; any other value writes the
                ' guarantee text to none of them.
                If Form1.PoleGwarancji < 8 Then
                    Select Case Form1.PoleGwarancji
                        Case 0
                            wtowar.Pole1 = tx_gw_init.Text
                        Case 1
                            wtowar.Pole2 = tx_gw_init.Text
                        Case 2
                            wtowar.Pole3 = tx_gw_init.Text
                        Case 3
                            wtowar.Pole4 = tx_gw_init.Text
                        Case 4
                            wtowar.Pole5 = tx_gw_init.Text
                        Case 5
                            wtowar.Pole6 = tx_gw_init.Text
                        Case 6
                            wtowar.Pole7 = tx_gw_init.Text
                        Case 7
                            wtowar.Pole8 = tx_gw_init.Text
                    End Select
                End If
                ' This sits outside the type check, so the marking is applied to packaging too.
                If cmb_jpk_gtu.SelectedIndex <= 0 Then
                    wtowar.OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                Else
                    wtowar.OznaczenieJpkVat = cmb_jpk_gtu.SelectedIndex
                End If

                wtowar.CenaKartotekowa = nz
                ' Saves the item, then takes its identifier for the local row and closes the
                ' object.
                wtowar.Zapisz()
                dRow1("tw_id") = wtowar.Identyfikator
                wtowar.Zamknij()
                wtowar = Nothing
            Catch ex As Exception
                ' The null-conditional covers failures before the object exists. The local row is
                ' not added.
                wtowar?.Zamknij()
                Form1.blad("Błąd dodania towaru o symbolu: " & tx_symbol.Text.Trim, ex)
                ' Nothing was saved, so nothing is added or reported to the caller.
                Form1.wn_towar = ""
                Exit Sub
            End Try
            ' The row is added only after a successful save, so DtTowary never holds an item that
            ' failed to save.
            Form1.DtTowary.Rows.Add(dRow1)
            ' Reloads twct with symbol, name and stock for Form1.GTMagazyn's warehouse, ordered by
            ' symbol, so the new item appears in the list.
            Wspolne_RALSAZA.sql_Select(Form1.Myconn.SqlConn, True, Form1.twct, "SELECT tw_symbol, tw_nazwa, st_stan FROM tw_Stan, tw__towar WHERE st_MagId=" & Form1.GTMagazyn.MagazynId.ToString & " and st_TowId=tw_id ORDER BY tw_symbol", "Błąd odczytania listy towarów po dodaniu towaru o symbolu: " & tx_symbol.Text.Trim, Nothing, 1500, Nothing)
            ' Overwrites the 20-character value set earlier with the full trimmed symbol.
            Form1.wn_towar = tx_symbol.Text.Trim
            Me.Close()
        Else
            MsgBox("Nie są uzupełnione wszystkie pola prawidłowo!!")
        End If

    End Sub

    Private Sub tx_nazwa_TextChanged(sender As System.Object, e As System.EventArgs) Handles tx_nazwa.TextChanged
        SprawdzNazwaGTU()
    End Sub

    Private Sub pb_gtu_Click(sender As System.Object, e As System.EventArgs) Handles pb_gtu.Click
        ' Clicking the warning icon only shows a reminder to check the GTU code.
        Wspolne_RALSAZA.blad("Sprawdz poprawność kodu GTU", Nothing, Nothing, Nothing)
    End Sub

    Private Sub cmb_jpk_gtu_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_jpk_gtu.SelectedIndexChanged
        ' Index 6 forces split payment on and skips the name check, so the icon keeps its current
        ' state until the name changes.
        If cmb_jpk_gtu.SelectedIndex = 6 Then
            ch_mpp.Checked = True
        Else
            SprawdzNazwaGTU()
        End If
    End Sub

    ''' <summary>
    ''' Shows pb_gtu when the upper-cased name contains any listed keyword, e.g. "Dysk SSD 512GB".
    ''' Index 6 always hides it.
    ''' </summary>
    Private Sub SprawdzNazwaGTU()
        If cmb_jpk_gtu.SelectedIndex <> 6 Then
            If tx_nazwa.Text.ToUpper.Contains("SSD") OrElse tx_nazwa.Text.ToUpper.Contains("HDD") OrElse tx_nazwa.Text.ToUpper.Contains("DYSK") OrElse
                tx_nazwa.Text.ToUpper.Contains("NOTEBOOK") OrElse tx_nazwa.Text.ToUpper.Contains("LAPTOP") OrElse tx_nazwa.Text.ToUpper.Contains("KOMPUTER") OrElse
                tx_nazwa.Text.ToUpper.Contains("TONER") OrElse tx_nazwa.Text.ToUpper.Contains("TUSZ") OrElse tx_nazwa.Text.ToUpper.Contains("FISKALNA") Then
                pb_gtu.Visible = True
                Exit Sub
            End If
        End If
        pb_gtu.Visible = False
    End Sub

End Class
