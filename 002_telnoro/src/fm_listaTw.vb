' Runs a product picker grid over Form1.bd, with several ways to narrow it: type-to-find on the
' sorted symbol or name column, the F8 panel's text search across five columns, and a checkbox
' that keeps only rows with st_stan>0. Choosing a row with Enter or a double-click, or leaving
' with Escape, writes the row index and checkbox state back into Form1 fields, and Load reads them
' back the next time. F3, F4 and Ctrl+R open the current product through the InsERT objects in
' Form1.oSGT. The product is loaded into the shared LoTw, shown on a background thread while the
' UI thread keeps pumping messages, and then closed and released. After F4, the product's cached
' row in Form1.DtTowary is refreshed.
Imports System.Threading
Imports InsERT
Imports InsERT.Moduły

Public Class fm_ListaTw
    ''' <summary>
    ''' Index of the row Enter was pressed on, or -1 when none is chosen; PreviewKeyDown sets it and
    ''' KeyPress compares against it.
    ''' </summary>
    Public iRow As Integer
    ''' <summary>
    ''' Set just before the code itself moves Form1.bd.Position, so the RowLeave that follows skips
    ''' clearing tx_find once.
    ''' </summary>
    Public newRow As Boolean


    'f2 - szukanie po nazwie lub po symbolu: 
    Private Shared LoTw As InsERT.Towar = Nothing
    ''' <summary>
    ''' Option handed to the worker thread: 0 for F3, 1 for F4, 2 for Ctrl+R; -1 until the first
    ''' call.
    ''' </summary>
    Private Shared LTwParCoWyswietlic As Integer = -1

    ''' <summary>
    ''' Load sets KeyPreview, so the form sees these keys before the grid does; F8 toggles the
    ''' search panel.
    ''' </summary>
    Private Sub fm_ListaTw_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F8 Then
            If PanelF8.Visible Then bt_F8_Zamknij_Click(Nothing, Nothing) Else PanelF8.Visible = True : tx_F8.Focus() : tx_F8.SelectAll()
        End If


        If e.KeyCode = Keys.F4 Then
            SferaWykonaj(1)
        End If

        If e.KeyCode = Keys.F3 Then
            SferaWykonaj(0)
        End If

        If e.KeyCode = Keys.R AndAlso e.Control Then
            SferaWykonaj(2)
        End If
    End Sub

    Private Sub bt_F8_Czysc_Click(sender As Object, e As System.EventArgs) Handles bt_F8_Czysc.Click
        tx_F8.Text = ""
        ' Clearing drops the text search but keeps the stock filter when the checkbox is set,
        ' matching what closing the panel does.
        Form1.bd.Filter = If(ch_NiezeroweStany.Checked, "st_stan>0", "")
        tx_find.Text = ""
    End Sub

    Private Sub bt_F8_Zamknij_Click(sender As Object, e As System.EventArgs) Handles bt_F8_Zamknij.Click
        Form1.bd.Filter = If(ch_NiezeroweStany.Checked, "st_stan>0", "")
        tx_find.Text = ""
        PanelF8.Visible = False
        dgvF2Dane.Focus()
    End Sub


    Private Sub tx_F8_KeyDown(sender As Object, e As KeyEventArgs) Handles tx_F8.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            bt_F8_OK_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            bt_F8_Zamknij_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub bt_F8_OK_Click(sender As Object, e As System.EventArgs) Handles bt_F8_OK.Click
        ' The five LIKE tests are ORed inside parentheses, so the optional stock condition is
        ' ANDed with the whole group rather than with only the last column.
        Form1.bd.Filter =
        "(tw_symbol Like '%" & str2sql(tx_F8.Text.Trim()) & "%'" &
        " OR tw_nazwa LIKE '%" & str2sql(tx_F8.Text.Trim()) & "%'" &
        " OR tw_Opis LIKE '%" & str2sql(tx_F8.Text.Trim()) & "%'" &
        " OR tw_DostSymbol LIKE '%" & str2sql(tx_F8.Text.Trim()) & "%'" &
        " OR tw_PodstKodKresk LIKE '%" & str2sql(tx_F8.Text.Trim()) & "%')" &
        If(ch_NiezeroweStany.Checked, " AND (st_stan>0)", "")
        ' The type-to-find buffer belongs to the old view, so it is emptied whenever the filter
        ' changes.
        tx_find.Text = ""
    End Sub


    Private Sub f2_dane_key(sender As Object, e As KeyPressEventArgs) Handles dgvF2Dane.KeyPress
        Dim c As Integer, s As String
        ' A separate view over the same table, so filtering it to search never changes which rows
        ' the grid shows; it is disposed at the end.
        Dim auxtow As New DataView(CType(Form1.bd.DataSource, DataTable))

        c = Asc(e.KeyChar)
        ' Escape leaves Form1.listatw_esc True as Load set it, while still saving the position and
        ' the checkbox state.
        If c = 27 Then 'zamykanie
            iRow = -1
            Form1.listatw_row = dgvF2Dane.CurrentCell.RowIndex : Form1.listatw_filtr = ch_NiezeroweStany.Checked
            Close()
        End If

        If c = 13 Then 'wyb[or
            ' Enter in the grid moves down a row before this KeyPress arrives, except on the last
            ' row, so step back one row when it moved before reading the chosen index.
            If dgvF2Dane.CurrentCell.RowIndex <> iRow Then Form1.bd.MovePrevious()
            iRow = dgvF2Dane.CurrentCell.RowIndex
            Form1.listatw_row = iRow : Form1.listatw_filtr = ch_NiezeroweStany.Checked
            Form1.listatw_esc = False
            Close()
        End If

        ' Type-to-find runs only while the grid is sorted by tw_symbol or tw_nazwa, because the
        ' first match is looked up in that sort order.
        If dgvF2Dane.SortedColumn.Name = "tw_symbol" Or dgvF2Dane.SortedColumn.Name = "tw_nazwa" Then
            s = tx_find.Text.Trim()
            If c = 8 And s.Length > 0 Then tx_find.Text = s.Substring(0, s.Length - 1) 'bs - kasowanie
            ' Printable codes 32 to 254 are appended in upper case up to 20 characters; codes 91,
            ' 93, 34 and 39 are refused, since brackets and quotes would alter the LIKE literal
            ' built below. For example, a buffer of "AB" plus the key c gives "ABC".
            If c >= 32 And c < 255 And s.Length < 20 And c <> 91 And c <> 93 And c <> 34 And (c <> 39) Then tx_find.Text = s + e.KeyChar.ToString().ToUpper()

            ' Searches only when the buffer is non-empty and this key actually changed it.
            If tx_find.Text.Length > 0 And s <> tx_find.Text Then '-------------- szukanie w aktualnej kolumnie 
                Try
                    If ch_NiezeroweStany.Checked Then
                        ' The trailing * makes this a prefix match on the sorted column, and the
                        ' stock condition is repeated so the search skips rows the grid hides.
                        auxtow.RowFilter = "st_stan>0 AND " + dgvF2Dane.SortedColumn.Name & " LIKE '" & tx_find.Text & "*'"
                    Else
                        auxtow.RowFilter = dgvF2Dane.SortedColumn.Name & " LIKE '" & tx_find.Text & "*'"
                    End If
                    auxtow.Sort = dgvF2Dane.SortedColumn.Name

                Catch ex As Exception
                    ' A failing expression empties the buffer, so the check below is false and the
                    ' grid position stays put.
                    tx_find.Text = "" : auxtow.RowFilter = ""
                End Try
                If auxtow.Count > 0 And tx_find.Text.Length > 0 Then
                    ' The first row of the sorted view is the lowest matching value; its tw_id is
                    ' found in Form1.bd and c is reused to hold that position.
                    c = Form1.bd.Find("tw_id", auxtow(0)("tw_id"))
                    ' newRow is set before the move so the RowLeave it triggers keeps the buffer.
                    If Form1.bd.Position <> c Then newRow = True : Form1.bd.Position = c
                End If
            End If
        End If
        auxtow.Dispose()
    End Sub


    Private Sub f2_dane_enter(sender As Object, e As PreviewKeyDownEventArgs) Handles dgvF2Dane.PreviewKeyDown
        ' The row Enter is pressed on, before the grid moves from it.
        If e.KeyCode = Keys.Enter Then iRow = dgvF2Dane.CurrentCell.RowIndex
    End Sub

    ''' <summary>
    ''' The buffer is tied to the sorted column, so any re-sort resets it.
    ''' </summary>
    Private Sub f2_dane_sort(sender As Object, e As EventArgs) Handles dgvF2Dane.Sorted
        tx_find.Text = ""
    End Sub

    Private Sub f2_dane_dclick2(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvF2Dane.CellMouseDoubleClick
        ' A negative RowIndex is a header double-click, which is ignored.
        If e.RowIndex >= 0 Then : iRow = dgvF2Dane.CurrentCell.RowIndex : Form1.listatw_row = iRow
            Form1.listatw_filtr = ch_NiezeroweStany.Checked
            Form1.listatw_esc = False

            Close()
        End If
    End Sub

    Private Sub f2_dane_move(sender As Object, e As DataGridViewCellEventArgs) Handles dgvF2Dane.RowLeave
        ' Moves the user makes clear the buffer; one move made by the search code is let through.
        If newRow Then newRow = False : Exit Sub
        tx_find.Text = ""
    End Sub

    Private Sub lista_tw_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stays True unless Enter or a double-click picks a row, so any other way of closing the
        ' form leaves it True.
        Form1.listatw_esc = True
        KeyPreview = True
        Dim p As Point
        p = Form1.Location
        p.X += 20
        p.Y += 20
        ' Places the form 20 pixels right of and below Form1.
        Me.Location = p
        ch_NiezeroweStany.Checked = Form1.listatw_filtr
        ' Restores the previous position; a stored 0 or -1 leaves the default first row.
        If Form1.listatw_row > 0 Then Form1.bd.Position = Form1.listatw_row

        iRow = -1
    End Sub

    Private Sub ch_NiezeroweStany_CheckedChanged(sender As Object, e As EventArgs) Handles ch_NiezeroweStany.CheckedChanged
        tx_find.Text = ""
        ' Replaces any F8 text filter with just the stock filter, or with none.
        If ch_NiezeroweStany.Checked Then
            Form1.bd.Filter = "st_stan>0"
        Else
            Form1.bd.Filter = ""
        End If
        dgvF2Dane.Focus()
    End Sub

    Private Sub bt_nowy_Click(sender As Object, e As EventArgs) Handles bt_nowy.Click
        tx_find.Text = ""
        Form1.listatw_row = iRow : Form1.listatw_filtr = ch_NiezeroweStany.Checked
        Form1.DodajNowyTowar(False, tx_NazwaZw.Text.Trim(), zc.Text.Trim(), gw_init.Text.Trim(), tx_SymbolZw.Text.Trim(), -1, CheckState.Indeterminate, tx_EanZw.Text.Trim())
        ' A non-empty Form1.wn_towar after the call is searched by symbol, and that row is made
        ' current.
        If Form1.wn_towar.Trim().Length > 0 Then
            Dim id As Integer = Form1.bd.Find("tw_Symbol", Form1.wn_towar.Trim())
            If Form1.bd.Position <> id Then newRow = True : Form1.bd.Position = id
        End If
    End Sub

    Private Sub SferaWykonaj(WyborOpcji As Integer)
        ' Acts only on a current row whose tw_id is present, not DBNull and above zero.
        If dgvF2Dane.CurrentRow IsNot Nothing AndAlso
            dgvF2Dane.CurrentRow.Cells("tw_id") IsNot Nothing AndAlso
            Not IsDBNull(dgvF2Dane.CurrentRow.Cells("tw_id").Value) AndAlso
            dgvF2Dane.CurrentRow.Cells("tw_id").Value > 0 Then
            SferaWykonajTwId(WyborOpcji, CInt(dgvF2Dane.CurrentRow.Cells("tw_id").Value))
            ' Reapplying the filter redraws the grid, so changes written back after F4 show up; it
            ' also drops any F8 text filter.
            ch_NiezeroweStany_CheckedChanged(Nothing, Nothing)
            MeTopMost(Me)
        End If
    End Sub

    Public Shared Sub SferaWykonajTwSymbol(WyborOpcji As Integer, twSymbol As String)
        Dim rs As DataRow()
        ' Takes the first DtTowary row whose tw_symbol matches; with no match nothing happens.
        rs = Form1.DtTowary.Select("tw_symbol=" & str2sqlQuot(twSymbol, True))
        If rs.Length > 0 Then
            SferaWykonajTwId(WyborOpcji, CInt(rs(0)("tw_id")))
        End If
    End Sub
    Public Shared Sub SferaWykonajTwId(WyborOpcji As Integer, twId As Integer)
        Dim msg As Form = Nothing
        Dim h As Thread
        Dim Value As Integer
        Dim tOknoWidoczne As Boolean

        ' A key pressed while a card is open must not load another into the shared LoTw.
        If LoTw Is Nothing AndAlso Form1.oSGT.TowaryManager.Istnieje(twId) Then
            Try
                ' Records whether the main window was visible, shows and activates it, brings its
                ' process forward, then hides it again; errors in this step are ignored. The
                ' -99999 returned when oSGT is Nothing fails the > 0 test, so AppActivate is
                ' skipped.
                tOknoWidoczne = SferaStatusOkna()
                SferaStatusOknaUstaw(True)

                Application.DoEvents()
                SferaOknoAktywuj()

                Application.DoEvents()
                Value = SferaProcesId()
                If Value > 0 Then AppActivate(Value)

                Application.DoEvents()
                SferaStatusOknaUstaw(False)
            Catch ex As Exception

            End Try

            LTwParCoWyswietlic = WyborOpcji
            ' All three options load the product the same way; the option only changes how it is
            ' shown and what happens after it closes.
            Select Case WyborOpcji
                Case 0
                    LoTw = Form1.oSGT.TowaryManager.WczytajTowar(twId)
                Case 1
                    LoTw = Form1.oSGT.TowaryManager.WczytajTowar(twId)
                Case 2
                    LoTw = Form1.oSGT.TowaryManager.WczytajTowar(twId)
            End Select

            ' The worker thread shows the product while this thread polls every 100 ms with
            ' DoEvents, so the UI keeps responding but this method returns only after the display
            ' call ends. IsBackground keeps the thread from holding the process open.
            h = New Thread(New ThreadStart(AddressOf oTw_wyswietl))
            h.IsBackground = True

            h.Start()
            While h.ThreadState <> ThreadState.Stopped
                Thread.Sleep(100) : Application.DoEvents()
            End While


            ' Every branch closes LoTw, releases the COM object if it is one, and sets LoTw to
            ' Nothing, which lets the guard above load the next product.
            Select Case LTwParCoWyswietlic
                Case 0 ' F3
                    LoTw.Zamknij()
                    If Runtime.InteropServices.Marshal.IsComObject(LoTw) Then Runtime.InteropServices.Marshal.ReleaseComObject(LoTw)
                    LoTw = Nothing
                Case 1 'F4
                    Dim rs As DataRow()
                    Dim row As DataRow

                    ' Copies the fields the F4 window may have changed back into the cached row
                    ' for this tw_id.
                    rs = Form1.DtTowary.Select("tw_id=" & twId.ToString())
                    If rs.Length > 0 Then
                        row = rs(0)
                        row("tw_symbol") = LoTw.Symbol
                        row("tw_nazwa") = LoTw.Nazwa
                        row("tw_JednMiary") = LoTw.Miary.Podstawowa
                        ' The VAT rate is read from DTVat by id; if no row matches, tw_VAT keeps
                        ' its old value while tw_idVAT is still updated.
                        rs = Form1.DTVat.Select("vat_Id=" & LoTw.SprzedazVatId.ToString())
                        If rs.Length > 0 Then row("tw_VAT") = rs(0)("vat_Stawka")
                        row("tw_idVAT") = LoTw.SprzedazVatId
                        row("tc_CenaNetto0") = LoTw.CenaKartotekowa 'tak gwoli spójności
                        row("tw_Pole1") = LoTw.Pole1
                        row("tw_Pole2") = LoTw.Pole2
                        row("tw_Pole3") = LoTw.Pole3
                        row("tw_Pole4") = LoTw.Pole4
                        row("tw_Pole5") = LoTw.Pole5
                        row("tw_Pole6") = LoTw.Pole6
                        row("tw_Pole7") = LoTw.Pole7
                        row("tw_Pole8") = LoTw.Pole8
                        row("tw_Opis") = LoTw.Opis
                        row("tw_DostSymbol") = LoTw.SymbolUDostawcy
                        row("tw_update") = 1
                        row("tw_new") = 0
                        row("tw_MechanizmPodzielonejPlatnosci") = LoTw.TowarObjetyPodzielonaPlatnoscia
                        row("tw_GrupaJpkVat") = LoTw.OznaczenieJpkVat
                    End If

                    LoTw.Zamknij()
                    If Runtime.InteropServices.Marshal.IsComObject(LoTw) Then Runtime.InteropServices.Marshal.ReleaseComObject(LoTw)
                    LoTw = Nothing
                Case 2 ' ctrl+r
                    LoTw.Zamknij()
                    If Runtime.InteropServices.Marshal.IsComObject(LoTw) Then Runtime.InteropServices.Marshal.ReleaseComObject(LoTw)
                    LoTw = Nothing
            End Select

            ' Puts the main window back to the visibility recorded before the display.
            SferaStatusOknaUstaw(tOknoWidoczne)

            Application.DoEvents()
            If msg IsNot Nothing Then MeTopMost(msg)
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread: F3 calls Wyswietl(True), F4 calls Wyswietl(False), and Ctrl+R
    ''' opens the product information window. Exceptions go to blad, so the thread always ends and
    ''' the wait loop exits.
    ''' </summary>
    Public Shared Sub oTw_wyswietl()
        Try
            Select Case LTwParCoWyswietlic
                Case 0 ' F3
                    LoTw.Wyswietl(True)
                Case 1 ' F4
                    LoTw.Wyswietl(False)
                Case 2
                    LoTw.WyswietlInformatorOTowarze()
            End Select
        Catch ex As Exception : blad("Błąd: ", ex, Nothing, Nothing) : End Try
    End Sub

    ''' <summary>
    ''' False when oSGT is Nothing.
    ''' </summary>
    Private Shared Function SferaStatusOkna() As Boolean
        SferaStatusOkna = False
        If Form1.oSGT IsNot Nothing Then SferaStatusOkna = Form1.oSGT.Okno.Widoczne
    End Function
    Private Shared Sub SferaOknoAktywuj()
        If Form1.oSGT IsNot Nothing Then Form1.oSGT.Okno.Aktywuj()
    End Sub

    Private Shared Function SferaProcesId() As Integer
        ' -99999 when oSGT is Nothing, which the caller's > 0 test rejects.
        SferaProcesId = -99999
        If Form1.oSGT IsNot Nothing Then SferaProcesId = Form1.oSGT.IdentyfikatorProcesu
    End Function

    Private Shared Sub SferaStatusOknaUstaw(OknoWidoczne As Boolean)
        'Sfera
        If Form1.oSGT IsNot Nothing Then
            Form1.oSGT.Okno.Widoczne = OknoWidoczne
        End If
    End Sub

End Class
