''' <summary>
''' Form that creates a new product. On load it places itself next to Form1, fills the VAT list from
''' Form1.DTVat and sets defaults. Pressing F2 in the symbol box copies the fields of a product
''' picked through Form1.wybierz_towar_f2. OK checks the inputs, rejects a symbol that already
''' exists, saves the product through Form1.oSGT.TowaryManager, then adds a matching row to
''' Form1.DTTowary and reloads Form1.twct. Form1.wn_towar is cleared on load, on cancel and on a
''' failed save, and holds the new symbol only after a successful save.
''' </summary>
Public Class nowy_towar
    Public f2_ok As Boolean
    Private Sub nowy_towar_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Form1.listatw_esc = True
        Dim Row As DataRow
        Dim Poz As Point = Form1.Location
        Poz.X = Poz.X + 50
        Poz.Y = Poz.Y + 50
        ' The form opens 50 pixels right of and below Form1. For example, Form1 at (100,200) puts
        ' this form at (150,250).
        Me.Location = Poz

        f2_ok = True
        cmb_Vat.Items.Clear()

        Form1.wn_towar = ""
        ' The combo items follow DTVat row order. bt_ok_Click depends on this, because it reads
        ' DTVat.Rows at cmb_Vat.SelectedIndex.
        For Each Row In Form1.DTVat.Rows

            cmb_Vat.Items.Add(Row.Item("vat_symbol"))
        Next
        ' Setting Text to Form1.stawka_vat selects the matching item. If no item matches,
        ' SelectedIndex stays at -1 and the OK check refuses to save.
        cmb_Vat.Text = Form1.stawka_vat
        ' A purchase price already in tx_zakup_init takes precedence over the 0,00 default.
        If tx_zakup_init.Text.Trim.Length > 0 Then
            tx_zakup.Text = tx_zakup_init.Text.Trim
        Else
            tx_zakup.Text = "0,00"
        End If

        tx_jm.Text = "szt."
    End Sub

    Private Sub tx_symbol_keyup(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tx_symbol.KeyUp
        If e.KeyData = Keys.F2 Then
            Dim Row As DataRowView
            ' The search uses the typed name and tx_gw_init. A non-empty result means a product
            ' was chosen and Form1.bd.Current points at its row.
            If Form1.wybierz_towar_f2(False, tx_nazwaz.Text.Trim, "", "", tx_gw_init.Text.Trim).Trim.Length > 0 Then
                Dim x = fm_ListaTw.iRow
                Row = Form1.bd.Current
                tx_symbol.Text = Row.Item("tw_symbol")
                tx_nazwa.Text = Row.Item("tw_nazwa")
                tx_jm.Text = Row.Item("tw_jednmiary")
                cmb_Vat.Text = Row.Item("tw_VAT")
                ' A NULL split-payment flag leaves the box unchecked, and a NULL GTU group selects
                ' index 0.
                sb_mpp.Checked = If(IsDBNull(Row.Item("tw_MechanizmPodzielonejPlatnosci")), False, Row.Item("tw_MechanizmPodzielonejPlatnosci"))
                cmb_jpk_gtu.SelectedIndex = If(IsDBNull(Row.Item("tw_GrupaJpkVat")), 0, Row.Item("tw_GrupaJpkVat"))

            End If
        End If
    End Sub

    Private Sub tx_zakup_Leave(sender As Object, e As System.EventArgs) Handles tx_zakup.Leave
        If tx_zakup.Text.Trim.Length > 0 Then
            Try
                ' Spaces are removed before parsing because the display format inserts them as
                ' group separators. Text that cannot be converted resets to 0,00.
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
        Dim zak As Double
        Dim Row As DataRow
        Try
            ' This parses the same way as tx_zakup_Leave. Text that cannot be converted becomes 0,
            ' which still passes the zak >= 0 test.
            zak = CDbl(tx_zakup.Text.Trim.Replace(" ", ""))
        Catch ex As Exception
            zak = 0
        End Try
        ' Saving requires a non-empty symbol, name and unit, a non-negative price and a selected
        ' VAT rate. If any is missing, the message below is shown and the form stays open.
        If tx_symbol.Text.Trim.Length > 0 And tx_nazwa.Text.Trim.Length > 0 And tx_jm.Text.Trim.Length > 0 And zak >= 0 And cmb_Vat.SelectedIndex >= 0 Then

            Dim im As Integer
            im = 0
            ' The loop finds the largest tw_id and the next step adds 1, so a maximum of 41 gives
            ' im = 42. The row id set from im is replaced after the save by the identifier the
            ' product store returns.
            For Each Row In Form1.DTTowary.Rows
                If im < Row.Item("tw_id") Then
                    im = Row.Item("tw_id")
                End If
            Next
            im = im + 1
            ' The duplicate check runs before anything is saved. An existing symbol reports an
            ' error and leaves the form open.
            Row = Form1.TowaryFind(tx_symbol.Text.Trim)
            If IsNothing(Row) = False Then
                Form1.blad("Istnieje już towar o podanym kodzie !!!", Nothing)
                Exit Sub
            End If
            Dim rus As DataRow
            rus = Form1.twct.NewRow
            ' Left caps the stored lengths: symbol 20, name 50, unit 10 characters. A 25-character
            ' symbol keeps its first 20 here, while the oSGT object receives the full trimmed
            ' text.
            rus.Item("tw_symbol") = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            rus.Item("tw_nazwa") = Microsoft.VisualBasic.Left(tx_nazwa.Text.Trim, 50)
            Row = Form1.DTTowary.NewRow
            Row.Item("tw_id") = im + 1
            Row.Item("tw_Rodzaj") = 1
            Row.Item("tw_symbol") = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            Form1.wn_towar = Microsoft.VisualBasic.Left(tx_symbol.Text.Trim, 20)
            Row.Item("tw_nazwa") = Microsoft.VisualBasic.Left(tx_nazwa.Text.Trim, 50)
            Row.Item("tw_JednMiary") = Microsoft.VisualBasic.Left(tx_jm.Text.Trim, 10)
            Row.Item("tw_VAT") = cmb_Vat.Text.Trim
            ' The VAT id is looked up by position, so the combo order must match DTVat.
            Row.Item("tw_idVAT") = Form1.DTVat.Rows(cmb_Vat.SelectedIndex).Item("vat_id")
            Row.Item("tc_CenaNetto0") = zak
            Row.Item("tw_Pole1") = tx_gw_init.Text
            Row.Item("tw_Pole2") = ""
            Row.Item("tw_Pole3") = ""
            Row.Item("tw_Pole4") = ""
            Row.Item("tw_Pole5") = ""
            Row.Item("tw_Pole6") = ""
            Row.Item("tw_Pole7") = ""
            Row.Item("tw_Pole8") = ""
            Row.Item("st_stan") = 0
            Row.Item("tw_update") = 1
            Row.Item("tw_new") = 1
            Row.Item("tw_MechanizmPodzielonejPlatnosci") = sb_mpp.Checked
            Row.Item("tw_GrupaJpkVat") = cmb_jpk_gtu.SelectedIndex

            Dim tw As InsERT.Towar = Nothing
            Try
                tw = Form1.oSGT.TowaryManager.DodajTowar()
                tw.Symbol = tx_symbol.Text.Trim
                tw.Nazwa = tx_nazwa.Text.Trim
                tw.Miary.Podstawowa = tx_jm.Text.Trim
                tw.ZakupVatId = Form1.DTVat.Rows(cmb_Vat.SelectedIndex).Item("vat_id")
                tw.SprzedazVatId = Form1.DTVat.Rows(cmb_Vat.SelectedIndex).Item("vat_id")
                tw.TowarObjetyPodzielonaPlatnoscia = sb_mpp.Checked
                ' Index 0 or -1 means no JPK marking. Any other index is assigned directly, so the
                ' combo position doubles as the enum value.
                If cmb_jpk_gtu.SelectedIndex <= 0 Then
                    tw.OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                Else
                    tw.OznaczenieJpkVat = cmb_jpk_gtu.SelectedIndex
                End If

                ' Form1.PoleGwarancji values 0 to 7 choose which of Pole1 to Pole8 receives
                ' tx_gw_init. Any other value leaves all eight unset.
                Select Case Form1.PoleGwarancji
                    Case 0
                        tw.Pole1 = tx_gw_init.Text
                    Case 1
                        tw.Pole2 = tx_gw_init.Text
                    Case 2
                        tw.Pole3 = tx_gw_init.Text
                    Case 3
                        tw.Pole4 = tx_gw_init.Text
                    Case 4
                        tw.Pole5 = tx_gw_init.Text
                    Case 5
                        tw.Pole6 = tx_gw_init.Text
                    Case 6
                        tw.Pole7 = tx_gw_init.Text
                    Case 7
                        tw.Pole8 = tx_gw_init.Text
                End Select
                If cmb_jpk_gtu.SelectedIndex <= 0 Then
                    tw.OznaczenieJpkVat = InsERT.OznaczenieTowJpkVatEnum.gtaOznaczTowJpkVat00_NieOznaczaj
                Else
                    tw.OznaczenieJpkVat = cmb_jpk_gtu.SelectedIndex
                End If

                tw.CenaKartotekowa = zak
                tw.Zapisz()
                ' After Zapisz, Identyfikator holds the stored id, which replaces the provisional
                ' tw_id.
                Row.Item("tw_id") = tw.Identyfikator

                tw.Zamknij()
            Catch ex As Exception
                ' The null-conditional call closes the object only if DodajTowar returned one
                ' before the failure.
                tw?.Zamknij()
                Form1.blad("Błąd dodania towaru o symbolu: " & tx_symbol.Text.Trim, ex)
                ' Nothing was saved, so nothing is added or reported to the caller.
                Form1.wn_towar = ""
                Exit Sub
            End Try
            ' The row is added only after a successful save, so DTTowary never gains a product
            ' that was not stored.
            Form1.DTTowary.Rows.Add(Row)
            ' twct is refilled from tw_Stan joined with tw__towar for the Form1.GTMagazyn
            ' warehouse, sorted by symbol.
            sql_Select(Form1.Myconn.SqlConn, True, Form1.twct, "SELECT tw_symbol, tw_nazwa, st_stan FROM tw_Stan, tw__towar WHERE st_MagId=" & Form1.GTMagazyn.MagazynId.ToString & " and st_TowId=tw_id ORDER BY tw_symbol", "Błąd odczytania listy towarów po dodaniu towaru o symbolu: " + tx_symbol.Text.Trim, Nothing, 1500, Nothing)
            Form1.wn_towar = tx_symbol.Text.Trim
            Me.Close()
        Else
            MsgBox("Nie są uzupełnione wszystkie pola prawidłowo!!")
        End If

    End Sub

    Private Sub tx_nazwa_TextChanged(sender As Object, e As EventArgs) Handles tx_nazwa.TextChanged
        SprawdzNazwaGTU()
    End Sub

    Private Sub pb_gtu_Click(sender As Object, e As EventArgs) Handles pb_gtu.Click
        ' Clicking the warning icon shows its explanation through blad.
        blad("Sprawdz poprawność kodu GTU", Nothing, Nothing, Nothing)
    End Sub

    Private Sub cmb_jpk_gtu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_jpk_gtu.SelectedIndexChanged
        SprawdzNazwaGTU()

    End Sub

    Private Sub SprawdzNazwaGTU()
        ' Index 6 is the electronics GTU group. When another group is selected and the upper-cased
        ' name contains one of the keywords, the icon is shown. For example, "Dysk SSD 512" with
        ' index 0 shows it.
        If cmb_jpk_gtu.SelectedIndex <> 6 Then 'Urządzenia elektroniczne oraz części i materiały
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
