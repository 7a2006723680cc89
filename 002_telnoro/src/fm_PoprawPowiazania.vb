''' <summary>
''' Edits links between products and counterparty codes stored in dbo.ralsaza_twdp_dopasuj. The
''' upper grid shows products from dbo.tw__Towar; each time its row changes, the lower grid is
''' rebuilt from only that product's links. reload_dane loads both tables, and refersh wraps it so
''' the chosen product stays selected. Products are added and removed through Form1.oSGT, while
''' links are deleted with SQL transactions on Form1.myConnection. curid and curseek are shared
''' across handlers, so every reload or action resets them to keep the link list and the type-ahead
''' search consistent.
''' </summary>
Public Class fm_PoprawPowiazania
    ''' <summary>
    ''' Every link row, loaded once per reload; the lower grid shows a filtered copy of it.
    ''' </summary>
    Dim dt_powiazania As New DataTable
    ''' <summary>
    ''' Rebuilt on each product change; it holds only the links of the current product and is bound
    ''' to dgvKodyImp.
    ''' </summary>
    Dim dt_powtmp As New DataTable
    Dim dt_towary As New DataTable
    ''' <summary>
    ''' Product whose links are shown in dt_powtmp, or -1 to make the next RowEnter rebuild the list
    ''' even for the same product.
    ''' </summary>
    Dim curid As Long = -1
    ''' <summary>
    ''' Type-ahead buffer for dgvTowary, mirrored in the szk label; navigation, sorting, Esc and the
    ''' buttons reset it.
    ''' </summary>
    Private curseek As String = ""


    Private Sub bt_F8_Czysc_Click(sender As Object, e As EventArgs) Handles bt_F8_Czysc.Click
        tx_F8.Text = ""
    End Sub

    Private Sub bt_F8_Zamknij_Click(sender As Object, e As EventArgs) Handles bt_F8_Zamknij.Click
        ' Clearing the filter shows all products again when the panel closes.
        dt_towary.DefaultView.RowFilter = ""
        PanelF8.Visible = False
        Me.dgvTowary.Focus()
        ' Restores Esc-to-close, which the F8 handler turned off while the panel was open.
        CancelButton = bt_koniec
    End Sub


    ''' <summary>
    ''' KeyPreview is set in Load, so these shortcuts work whatever control has focus.
    ''' </summary>
    Private Sub fm_PoprawPowiazania_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F8 Then
            If PanelF8.Visible Then
                ' F8 toggles the panel, so a second press closes it and removes the filter.
                bt_F8_Zamknij_Click(Nothing, Nothing)
            Else
                PanelF8.Visible = True
                tx_F8.Focus()
                tx_F8.SelectAll()
                ' With no CancelButton, Esc in tx_F8 reaches tx_F8_KeyDown and closes only the
                ' panel, not the form.
                CancelButton = Nothing
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            ' The id returned by SferaWykonaj is passed to refersh, so the same product is
            ' selected after the reload; if no product was selected, -1 makes refersh fall back to
            ' the current row.
            refersh(SferaWykonaj(1))
            Form1.ReloadTowary()
        End If
        If e.KeyCode = Keys.F3 Then
            SferaWykonaj(0)
        End If
        If e.KeyCode = Keys.I AndAlso e.Control Then
            SferaWykonaj(2)
        End If
    End Sub

    ''' <summary>
    ''' Passes the action code (0 for F3, 1 for F4, 2 for Ctrl+I) and the current product id to
    ''' fm_ListaTw. Returns that id, or -1 with no call when there is no current row or its tw_id is
    ''' null or not positive.
    ''' </summary>
    Private Function SferaWykonaj(CoWybrac As Integer) As Integer
        Dim id As Integer = -1
        If dgvTowary.CurrentRow IsNot Nothing AndAlso dgvTowary.CurrentRow.Cells("tw_id") IsNot Nothing AndAlso Not IsDBNull(dgvTowary.CurrentRow.Cells("tw_id").Value) AndAlso dgvTowary.CurrentRow.Cells("tw_id").Value > 0 Then
            id = dgvTowary.CurrentRow.Cells("tw_id").Value
            fm_ListaTw.SferaWykonajTwId(CoWybrac, id)
            Wspolne_RALSAZA.MeTopMost(Me)
        End If
        Return id
    End Function


    Private Sub tx_F8_KeyDown(sender As Object, e As KeyEventArgs) Handles tx_F8.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            ' SuppressKeyPress stops Enter and Esc from also reaching the form or its default
            ' buttons.
            bt_F8_OK_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            bt_F8_Zamknij_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub bt_F8_OK_Click(sender As Object, e As EventArgs) Handles bt_F8_OK.Click
        ' Filters by the trimmed text as a substring of any of five columns. tw_DostSymbol and
        ' tw_PodstKodKresk are hidden in the grid but can still be searched here. For example,
        ' "12" matches a row whose symbol is "AB12" or whose barcode contains 12.
        dt_towary.DefaultView.RowFilter = "(tw_symbol Like '%" + Wspolne_RALSAZA.str2sql(tx_F8.Text.Trim) + "%' OR tw_nazwa LIKE '%" + Wspolne_RALSAZA.str2sql(tx_F8.Text.Trim) + "%' OR tw_Opis LIKE '%" + Wspolne_RALSAZA.str2sql(tx_F8.Text.Trim) + "%' OR tw_DostSymbol LIKE '%" + Wspolne_RALSAZA.str2sql(tx_F8.Text.Trim) + "%' OR tw_PodstKodKresk LIKE '%" + Wspolne_RALSAZA.str2sql(tx_F8.Text.Trim) + "%')"
    End Sub

    Private Sub bt_dodaj_Click(sender As Object, e As EventArgs) Handles bt_dodaj.Click
        Dim idtowaru As Integer = -1
        Dim TowarSgt As InsERT.Towar
        curseek = ""
        szk.Text = curseek
        Try
            ' The set_program_active flag is turned off again both after the dialog and in the
            ' Catch.
            Form1.set_program_active(True)
            TowarSgt = Form1.oSGT.TowaryManager.DodajTowar
            TowarSgt?.Wyswietl(False)
            ' Identyfikator is read only after Wyswietl returns. If anything throws, idtowaru
            ' stays -1 and refersh keeps the current row.
            If Not IsDBNull(TowarSgt.Identyfikator) Then idtowaru = TowarSgt.Identyfikator
            TowarSgt?.Zamknij()
            Form1.set_program_active(False)
        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd dodawnia towaru", ex)
        End Try
        ' czytanie danych
        refersh(idtowaru)
        Form1.ReloadTowary()
    End Sub

    Private Sub bt_usun_Click(sender As Object, e As EventArgs) Handles bt_usun.Click
        ' usuwanie towaru
        Dim idtowaru As Integer
        Dim transakcja As SqlClient.SqlTransaction = Nothing
        Dim comUpd As SqlClient.SqlCommand
        Dim TowarSgt As InsERT.Towar = Nothing
        curseek = ""
        szk.Text = curseek

        ' Or rather than OrElse evaluates all three tests. This is harmless here because none of
        ' them can throw.
        If dgvTowary.Rows.Count = 0 Or dgvTowary.CurrentCellAddress.X = -1 Or dgvTowary.CurrentCellAddress.Y = -1 Then
            ToolTip1.Show("Nie zaznaczono żadnego powiązania", Me, 50, 150, 1)
            ToolTip1.Show("Nie zaznaczono żadnego powiązania", Me, 50, 150, 5000)
            Exit Sub
        End If

        idtowaru = dgvTowary.CurrentRow.Cells("tw_id").FormattedValue

        ' vbDefaultButton2 makes No the default, so pressing Enter does not delete.
        If MsgBox("Czy jesteś pewien że chcesz usunąć towar ?", vbYesNo Or vbDefaultButton2, "TelnoRo") = vbNo Then Exit Sub

        ' usuwam towar z subiekta
        Try
            ' The product is deleted in Subiekt first. If that fails, the method exits before its
            ' links are touched.
            TowarSgt = Form1.oSGT.TowaryManager.WczytajTowar(idtowaru)
            TowarSgt.Usun(False)
        Catch ex As Exception
            Form1.blad("Błąd w usuwaniu towarów", ex)
            If TowarSgt IsNot Nothing Then TowarSgt.Zamknij()
            Exit Sub
        End Try

        Try
            ' Errors from closing the object are ignored, because the deletion has already
            ' succeeded at this point.
            If TowarSgt IsNot Nothing Then TowarSgt.Zamknij()
        Catch ex As Exception
        End Try

        ' usuwam powiązanie
        comUpd = New SqlClient.SqlCommand
        Try
            transakcja = Form1.myConnection.BeginTransaction()

            comUpd.Connection = Form1.myConnection
            comUpd.CommandTimeout = 300
            comUpd.Transaction = transakcja
            comUpd.CommandType = Data.CommandType.Text
            ' Deletes every link of the removed product, not only the one selected in the lower
            ' grid.
            comUpd.CommandText = "DELETE FROM dbo.ralsaza_twdp_dopasuj WHERE twdp_twid=@twdp_twid"
            comUpd.Parameters.AddWithValue("@twdp_twid", idtowaru)
            comUpd.ExecuteNonQuery()

            transakcja.Commit()
        Catch ex As Exception
            transakcja?.Rollback()
            Form1.blad("Błąd kasowania powiązania towarów.", ex)
        End Try

        ' czytanie danych
        refersh()
        Form1.ReloadTowary()
    End Sub

    Private Sub bt_znajdz_Click(sender As Object, e As EventArgs) Handles bt_znajdz.Click
        Dim kod As String
        curseek = ""
        szk.Text = curseek

        ' InputBox returns an empty string on Cancel, which makes the Length test skip the search.
        kod = InputBox("Podaj kod towaru u dystrybutora", "TelnoRo").Trim.ToUpper

        If kod.Length > 0 Then
            For Each row As DataRow In dt_powiazania.Rows
                ' The comparison ignores case, because both sides are uppercased.
                If row("twdp_symbol_kh").ToString.ToUpper = kod Then
                    Dim idtw As Integer = row("twdp_twid")
                    ' If the linked product is not a visible grid row (for example, hidden by the
                    ' F8 filter), the outer loop moves on to the next matching link.
                    For i As Integer = 0 To dgvTowary.Rows.Count - 1
                        If dgvTowary.Rows(i).Cells("tw_id").Value = idtw Then
                            ' Setting CurrentCell fires RowEnter, which shows that product's links
                            ' in the lower grid.
                            dgvTowary.CurrentCell = Me.dgvTowary("tw_Symbol", i)
                            Exit Sub
                        End If
                    Next
                End If
            Next
            ToolTip1.Show("Nie znaleziono towaru o takim kodzie...", Me, 50, 150, 1)
            ToolTip1.Show("Nie znaleziono towaru o takim kodzie...", Me, 50, 150, 5000)
        End If
    End Sub

    Private Sub bt_usun_pw_Click(sender As Object, e As EventArgs) Handles bt_usun_pw.Click
        ' usuwanie powiązania
        Dim idpowiazania As Integer
        Dim transakcja As SqlClient.SqlTransaction = Nothing
        Dim comUpd As SqlClient.SqlCommand
        curseek = ""
        szk.Text = curseek


        If dgvKodyImp.Rows.Count = 0 Or dgvKodyImp.CurrentCellAddress.X = -1 Or dgvKodyImp.CurrentCellAddress.Y = -1 Then
            ToolTip1.Show("Nie zaznaczono żadnego powiązania", Me, 50, 510, 1)
            ToolTip1.Show("Nie zaznaczono żadnego powiązania", Me, 50, 510, 5000)
            Exit Sub
        End If

        ' twdp_id identifies a single link, so only that row is deleted, unlike bt_usun, which
        ' deletes by product id.
        idpowiazania = dgvKodyImp.CurrentRow.Cells("twdp_id").FormattedValue

        If MsgBox("Czy jesteś pewien że chcesz usunąć powiązanie ?", vbYesNo Or vbDefaultButton2, "TelnoRo") = vbNo Then Exit Sub

        ' usuwam powiązanie
        comUpd = New SqlClient.SqlCommand
        Try
            transakcja = Form1.myConnection.BeginTransaction()

            comUpd.Connection = Form1.myConnection
            comUpd.Transaction = transakcja
            comUpd.CommandTimeout = 300
            comUpd.CommandType = Data.CommandType.Text
            comUpd.CommandText = "DELETE FROM dbo.ralsaza_twdp_dopasuj WHERE twdp_id=@twdp_id"
            comUpd.Parameters.AddWithValue("@twdp_id", idpowiazania)
            comUpd.ExecuteNonQuery()

            transakcja.Commit()
        Catch ex As Exception
            transakcja?.Rollback()
            Form1.blad("Błąd kasowania powiązania towarów.", ex)
        End Try
        ' refersh re-selects the same product, and reload_dane has reset curid, so the lower grid
        ' is rebuilt without the deleted link.
        refersh()
    End Sub

    Private Sub bt_koniec_Click(sender As Object, e As EventArgs) Handles bt_koniec.Click
        Me.Close()
    End Sub

    Private Sub towary_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTowary.RowEnter
        ' filtruje dane
        Dim idtowaru As Long
        Dim rowEkran As DataRow
        ' Reading the id from the grid row instead of the DataTable also works when the grid is
        ' sorted or filtered.
        idtowaru = dgvTowary.Rows(e.RowIndex).Cells("tw_id").Value
        ' The check skips the rebuild when RowEnter fires again for the product already shown.
        If curid <> idtowaru Then
            dt_powtmp.Clear()
            ' Clone copies only the schema, so each product change starts from a new empty table.
            dt_powtmp = dt_powiazania.Clone()
            For Each rowLOCAL As DataRow In dt_powiazania.Rows
                If rowLOCAL("twdp_twid") = idtowaru Then
                    ' trzeba skopiować bo skasuje
                    rowEkran = dt_powtmp.NewRow
                    rowEkran("twdp_id") = rowLOCAL("twdp_id")
                    rowEkran("twdp_symbol_kh") = rowLOCAL("twdp_symbol_kh")
                    rowEkran("twdp_nazwa_kh") = rowLOCAL("twdp_nazwa_kh")
                    rowEkran("twdp_twid") = rowLOCAL("twdp_twid")
                    dt_powtmp.Rows.Add(rowEkran)
                End If
            Next

            dgvKodyImp.DataSource = dt_powtmp
            curid = idtowaru
        End If
    End Sub

    Private Sub popraw_powiazania_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        curid = -1
        ' If loading fails, the form closes instead of opening with unbound grids.
        If Not reload_dane() Then
            Me.Close()
        End If

        Me.KeyPreview = True
        dgvTowary.Focus()
    End Sub

    Private Function reload_dane() As Boolean
        Dim ret As Boolean = True
        ' The result of the first query is passed into the second call, and only the final value
        ' decides whether binding continues.
        ret = sql_Select(Form1.Myconn.SqlConn, ret, dt_towary, "SELECT tw_id, tw_Symbol, tw_Nazwa, tw_JednMiary, tw_opis, tw_DostSymbol, tw_PodstKodKresk FROM dbo.tw__Towar ORDER BY tw_Symbol", "Błąd odczytu danych towarów", Nothing, 1500, Nothing)
        ret = sql_Select(Form1.Myconn.SqlConn, ret, dt_powiazania, "SELECT * FROM dbo.ralsaza_twdp_dopasuj", "Błąd odczytu danych powiązań towarów", Nothing, 1500, Nothing)
        If Not ret Then Return False
        If ret Then
            dt_powtmp.Clear()
            ' Resets the lower grid to an empty table with the link schema, so its columns exist
            ' for the setup below before any row is entered.
            dt_powtmp = dt_powiazania.Clone()
        End If


        curseek = ""
        szk.Text = curseek

        dgvTowary.DataSource = dt_towary
        dgvKodyImp.DataSource = dt_powtmp
        ' The links grid is empty now, so the next RowEnter fills it even for the same product.
        curid = -1

        dgvTowary.Columns("tw_id").Visible = False

        dgvTowary.Columns("tw_Symbol").Visible = True
        dgvTowary.Columns("tw_Symbol").HeaderText = "Symbol towaru"
        dgvTowary.Columns("tw_Symbol").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' FillWeight values are relative, so symbol, name and description share the width in the
        ' ratio 100:200:160.
        dgvTowary.Columns("tw_Symbol").FillWeight = 100
        dgvTowary.Columns("tw_Symbol").DisplayIndex = 0

        dgvTowary.Columns("tw_Nazwa").HeaderText = "Nazwa towaru"
        dgvTowary.Columns("tw_Nazwa").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvTowary.Columns("tw_Nazwa").FillWeight = 200
        dgvTowary.Columns("tw_Nazwa").DisplayIndex = 1
        dgvTowary.Columns("tw_Nazwa").Visible = True

        dgvTowary.Columns("tw_JednMiary").HeaderText = "j.m."
        dgvTowary.Columns("tw_JednMiary").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' j.m. stays a fixed 40 pixels and does not take part in the fill sizing.
        dgvTowary.Columns("tw_JednMiary").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvTowary.Columns("tw_JednMiary").Resizable = DataGridViewTriState.NotSet
        dgvTowary.Columns("tw_JednMiary").Width = 40
        dgvTowary.Columns("tw_JednMiary").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvTowary.Columns("tw_JednMiary").DisplayIndex = 2
        dgvTowary.Columns("tw_JednMiary").Visible = True

        dgvTowary.Columns("tw_opis").HeaderText = "Opis towaru"
        dgvTowary.Columns("tw_opis").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvTowary.Columns("tw_opis").FillWeight = 160
        dgvTowary.Columns("tw_opis").DisplayIndex = 3
        dgvTowary.Columns("tw_opis").Visible = True


        dgvTowary.Columns("tw_DostSymbol").Visible = False
        dgvTowary.Columns("tw_PodstKodKresk").Visible = False

        dgvKodyImp.Columns("twdp_id").Visible = False
        dgvKodyImp.Columns("twdp_twid").Visible = False

        dgvKodyImp.Columns("twdp_symbol_kh").Visible = True
        dgvKodyImp.Columns("twdp_symbol_kh").HeaderText = "Symbol kontrahenta"
        dgvKodyImp.Columns("twdp_symbol_kh").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvKodyImp.Columns("twdp_symbol_kh").FillWeight = 100
        dgvKodyImp.Columns("twdp_symbol_kh").DisplayIndex = 0

        dgvKodyImp.Columns("twdp_nazwa_kh").HeaderText = "Nazwa kontrahenta"
        dgvKodyImp.Columns("twdp_nazwa_kh").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvKodyImp.Columns("twdp_nazwa_kh").FillWeight = 200
        dgvKodyImp.Columns("twdp_nazwa_kh").DisplayIndex = 1
        dgvKodyImp.Columns("twdp_nazwa_kh").Visible = True
        Return ret
    End Function

    Private Sub lk_Odswiez_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lk_Odswiez.LinkClicked
        refersh()
    End Sub

    ''' <summary>
    ''' Chooses the product to select after reloading. A non-negative id wins; otherwise the current
    ''' row's tw_id is used; if there is no current row, -1 is used and no row is found. For
    ''' example, bt_dodaj passes 123 and the row with tw_id 123 becomes current.
    ''' </summary>
    Private Sub refersh(Optional id As Integer = -1)
        Dim idtowaru As Integer
        If id >= 0 OrElse dgvTowary.CurrentRow Is Nothing OrElse dgvTowary.CurrentRow.Cells("tw_id") Is Nothing OrElse IsDBNull(dgvTowary.CurrentRow.Cells("tw_id").Value) Then
            idtowaru = id
        Else
            idtowaru = dgvTowary.CurrentRow.Cells("tw_id").Value
        End If
        ' czytanie danych
        reload_dane()
        ' reload_dane already binds both grids; rebinding here repeats it.
        dgvTowary.DataSource = dt_towary
        dgvKodyImp.DataSource = dt_powtmp
        ' ustawiam bieżący wiersz, jeśli jest nowo utworzony
        For i As Integer = 0 To dgvTowary.Rows.Count - 1
            ' Setting CurrentCell fires RowEnter, and because curid is -1 after the reload, the
            ' link list is rebuilt.
            If dgvTowary.Rows(i).Cells("tw_id").Value = idtowaru Then
                dgvTowary.CurrentCell = Me.dgvTowary("tw_Symbol", i)
                Exit Sub
            End If
        Next

    End Sub



    Private Sub towary_keypreview(sender As Object, e As PreviewKeyDownEventArgs) Handles dgvTowary.PreviewKeyDown
        ' Do szukania
        If e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            curseek = ""
            szk.Text = curseek
        End If
    End Sub
    Private Sub towary_keypress(sender As Object, e As KeyPressEventArgs) Handles dgvTowary.KeyPress
        ' Do szukania
        Dim kolumna As Byte
        Dim wpis As Byte
        Dim dl As Byte
        Dim i As Integer

        ' wstawianie liter do szukania
        If (Asc(e.KeyChar) = 8 And curseek.Length > 0) Then
            curseek = Strings.Left(curseek, curseek.Length - 1)
        Else
            wpis = Asc(e.KeyChar)
            If wpis = 27 Then
                ' esc
                curseek = ""
                szk.Text = curseek
                Exit Sub
            ElseIf wpis >= 32 And wpis < 255 And curseek.Length < 20 And wpis <> 91 And wpis <> 93 And wpis <> 34 And wpis <> 39 Then
                curseek &= e.KeyChar
            Else
                curseek = ""
                szk.Text = curseek
                Exit Sub
            End If
        End If

        ' szukane 
        If dgvTowary.SortedColumn Is Nothing Then
            kolumna = dgvTowary.Columns("tw_Symbol").Index
        Else
            kolumna = dgvTowary.SortedColumn.Index
        End If

        dl = curseek.Trim.Length
        curseek = curseek.ToUpper

        For i = 0 To dgvTowary.Rows.Count - 1
            ' Compares the first dl characters of each cell, ignoring case, and stops at the first
            ' row in display order. For example, buffer "AB" matches "abc1" before "ABD2" if
            ' "abc1" is listed first. If nothing matches, the selection stays, but szk still shows
            ' the buffer.
            If Strings.Left(Convert.ToString(dgvTowary.Rows(i).Cells(kolumna).Value), dl).ToUpper = curseek Then
                dgvTowary.CurrentCell = dgvTowary(kolumna, i)
                Exit For
            End If
        Next
        szk.Text = curseek
    End Sub

    ''' <summary>
    ''' The search column may have changed with the sort, so the buffer is cleared.
    ''' </summary>
    Private Sub towary_sorted(sender As Object, e As EventArgs) Handles dgvTowary.Sorted
        curseek = ""
        szk.Text = curseek
    End Sub
End Class
