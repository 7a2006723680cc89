' Reads an invoice export into DtImport, turns its rows into invoice headers in DtDokumenty and
' positions in DtPozycje, and handles the buttons that act on those tables. import_max parses the
' text file into one DtImport row per item and copies each document's number, dates and totals
' onto all of its rows. przetworz_import matches each row to a stored product, then groups rows by
' invoice number and date. Each group becomes one header, and each row becomes a position linked
' by do_id = ob_doid. spr_powt stops duplicate invoice numbers, and NewIdDok hands out ids.
' bt_usun_Click removes a header with its positions, and genepp is shown or hidden to follow the
' header table.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True only when the last invoice in the data was added with at least one position.
    ''' Earlier invoices are added or skipped on their own, so False does not mean nothing was
    ''' added.
    ''' </summary>
    Private Function przetworz_import(ByVal FiKod As String) As Boolean
        Dim DvFir As New DataView(DtFirmy)
        Dim pozFir As Integer
        Dim Symbol_towaru As String
        Dim RowFaktura As DataRow
        Dim rowNaFakturze As DataRow
        Dim RowTemp As DataRow
        Dim posNaFakturze As Integer
        Dim WartNettoDoDok As Decimal
        Dim WartVatDoDok As Decimal
        Dim WartBruttoDoDok As Decimal
        Dim Cnet As Decimal
        Dim cvat As Decimal
        Dim cbrutto As Decimal
        Dim wnet As Decimal
        Dim wvat As Decimal
        Dim wbrutto As Decimal
        Dim stvat As Decimal
        Dim ilosc As Decimal
        Dim dok_dodany As Boolean = False
        Dim idNowegoDokumentu As Integer
        Dim IlePozycjiNaFakturze As Integer
        ' The view is sorted on kh_symbol so Find can locate the contractor by its trimmed code;
        ' pozFir indexes this view for every later contractor field.
        DvFir.Sort = "kh_symbol"
        idNowegoDokumentu = 0
        pozFir = DvFir.Find(FiKod.Trim)
        If pozFir < 0 Then
            blad("Brak podanej firmy do importu. Kod " & FiKod, Nothing)
            przetworz_import = False
            Exit Function
        End If
        ' This is only a warning and processing continues. The listed special symbols are exempt,
        ' and a missing form later becomes do_FormaPl = -1.
        If IsDBNull(DvFir(pozFir).Item("kh_idFormaP")) And FiKod <> abcdata_symbol And FiKod <> yamo_symbol And FiKod <> torsalin_symbol And FiKod <> max_symbol And FiKod <> ab_symbol Then
            blad("!!! Uwaga !!!" & NewLine(1) & "Dystrybutor nie posiada zdefiniowanej domyślnej formy płatności" & NewLine(1) & "w Subiekcie GT. Plik importu może nie posiadać opisu formy płatności, w takim wypadku po imporcie należy poprawić formę płatności na fakturze ręcznie.", Nothing)
        End If
        If DtImport.Rows.Count = 0 Then
            blad("Brak danych w pliku importu !!!!", Nothing)
            przetworz_import = False
            Exit Function
        End If
        ' Creating a row here keeps RowFaktura from being Nothing; it is replaced as soon as the
        ' first invoice starts.
        RowFaktura = DtDokumenty.NewRow
        posNaFakturze = 0
        ' The first pass swaps each row's code, type and name for those of the matched stored
        ' product. Rows with missing required fields are only reported and left in place; the
        ' second pass skips them.
        For Each rowNaFakturze In DtImport.Rows

            If IsDBNull(rowNaFakturze.Item("TWKOD")) Or IsDBNull(rowNaFakturze.Item("TWNAZWA")) Or IsDBNull(rowNaFakturze.Item("TWCENA")) Or IsDBNull(rowNaFakturze.Item("TWGW")) Then
                Dim bl As String = "Błąd z pozycją faktury z towarem: "
                If Not IsDBNull(rowNaFakturze.Item("TWNAZWA")) Then bl = bl & rowNaFakturze.Item("TWNAZWA").ToString.Trim & " "
                If Not IsDBNull(rowNaFakturze.Item("TWKOD")) Then bl = bl & rowNaFakturze.Item("TWKOD").ToString.Trim & " "
                blad(bl, Nothing)
            Else
                If rowNaFakturze.Item("TWKOD").ToString.Trim.Length > 0 And rowNaFakturze.Item("TWNAZWA").ToString.Trim.Length > 0 Then
                    ' An empty symbol from ZnajdzKodSubiekt aborts the whole import, and rows
                    ' already rewritten keep their new values.
                    Symbol_towaru = ZnajdzKodSubiekt(rowNaFakturze.Item("TWKOD").ToString.Trim, rowNaFakturze.Item("TWNAZWA").ToString.Trim, rowNaFakturze.Item("TWCENA"), rowNaFakturze.Item("TWGW").ToString.Trim, rowNaFakturze.Item("TWEAN").ToString.Trim)
                    If Symbol_towaru.Trim = "" Then
                        przetworz_import = False
                        Exit Function
                    End If
                    RowTemp = TowaryFind(Symbol_towaru.Trim)
                    If RowTemp Is Nothing Then
                        blad("Generalnie coś nie tak z programem kod " & Symbol_towaru, Nothing)
                        przetworz_import = False
                        Exit Function
                    End If
                    rowNaFakturze.Item("TWKOD") = RowTemp.Item("tw_symbol")
                    rowNaFakturze.Item("TWTYP") = RowTemp.Item("tw_rodzaj")
                    rowNaFakturze.Item("TWNAZWA") = RowTemp.Item("tw_nazwa")
                    ' A nonzero VAT rate in the file is replaced by the product's own rate. A null
                    ' or zero rate is forced to 0, so a zero-rated line stays at 0 whatever the
                    ' product says.
                    If Not IsDBNull(rowNaFakturze.Item("TWSTVAT")) AndAlso rowNaFakturze.Item("TWSTVAT") <> 0 Then
                        rowNaFakturze.Item("TWSTVAT") = RowTemp.Item("tw_VAT")
                    Else
                        rowNaFakturze.Item("TWSTVAT") = 0
                    End If
                End If

            End If
        Next
        ' RowTemp holds the header row of the invoice being built. It starts as a detached row
        ' with a placeholder number and date that no real row is expected to match, so the first
        ' valid row opens a new invoice.
        RowTemp = DtImport.NewRow
        RowTemp.Item("NR_FA") = "____!!!____!!!___"
        RowTemp.Item("DT_FA") = DateValue("01/01/1930")
        rowNaFakturze = Nothing
        For Each rowNaFakturze In DtImport.Rows
            If IsDBNull(rowNaFakturze.Item("TWKOD")) Or IsDBNull(rowNaFakturze.Item("TWNAZWA")) Or IsDBNull(rowNaFakturze.Item("TWTYP")) Or IsDBNull(rowNaFakturze.Item("TWCENA")) Or IsDBNull(rowNaFakturze.Item("TWGW")) Or IsDBNull(rowNaFakturze.Item("TWSTVAT")) Or IsDBNull(rowNaFakturze.Item("TWILOSC")) Or IsDBNull(rowNaFakturze.Item("NR_FA")) Or IsDBNull(rowNaFakturze.Item("DT_FA")) Or IsDBNull(rowNaFakturze.Item("DT_PLA")) Or IsDBNull(rowNaFakturze.Item("DT_NETTO")) Or IsDBNull(rowNaFakturze.Item("DT_VAT")) Or IsDBNull(rowNaFakturze.Item("DT_BRUTTO")) Then
                Dim bl As String = "Błąd z pozycją faktury z towarem: "
                If Not IsDBNull(rowNaFakturze.Item("TWNAZWA")) Then bl = bl & rowNaFakturze.Item("TWNAZWA").ToString.Trim & " "
                If Not IsDBNull(rowNaFakturze.Item("TWKOD")) Then bl = bl & rowNaFakturze.Item("TWKOD").ToString.Trim & " "
                blad(bl, Nothing)
                Continue For
            End If
            ' An invoice is keyed by trimmed number plus date, so its rows must be consecutive. If
            ' a number reappears after another invoice, it starts a new document, which spr_powt
            ' then checks against headers already added.
            If Not (rowNaFakturze.Item("NR_FA").ToString.Trim = RowTemp.Item("NR_FA").ToString.Trim And rowNaFakturze.Item("DT_FA") = RowTemp.Item("DT_FA")) Then
                ' tu jesteśmy przy nowej fakturze (nagłówek) - po wstawieniu pierwszej pozycji na fakturze oraz kolejny rekord po rekordzie o innym numerze dokumentu
                If RowTemp.Item("NR_FA") <> "____!!!____!!!___" Then
                    'kod dla poprzedniej faktury 
                    'wstaw wartości z nagłówka __ traktuj je jako wartości sumy pozycji dokumentu
                    RowFaktura.Item("do_WartNetto") = If((RowTemp.Item("DT_NETTO") > 0), RowTemp.Item("DT_NETTO"), WartNettoDoDok)
                    ' Totals from the file header win when positive; otherwise the sums of
                    ' computed position values are used. For example, DT_VAT = 0 puts the sum of
                    ' the positions' wvat into do_WartVAT.
                    RowFaktura.Item("do_WartVAT") = If((RowTemp.Item("DT_VAT") > 0), RowTemp.Item("DT_VAT"), WartVatDoDok)
                    RowFaktura.Item("do_WartBrutto") = If((RowTemp.Item("DT_BRUTTO") > 0), RowTemp.Item("DT_BRUTTO"), WartBruttoDoDok)
                    RowFaktura.Item("do_lpoz") = IlePozycjiNaFakturze
                    ' The previous invoice is stored only if it is not a duplicate and at least
                    ' one of its positions was actually added.
                    If Not dok_dodany And posNaFakturze > 0 Then DtDokumenty.Rows.Add(RowFaktura)
                End If
                'wyzerowanie sum pozycji dokumentu
                WartNettoDoDok = 0
                WartVatDoDok = 0
                WartBruttoDoDok = 0
                IlePozycjiNaFakturze = 0
                posNaFakturze = 0

                'rozpoczynamy tworzenie nowej faktury
                RowFaktura = DtDokumenty.NewRow
                ' The previous header is added before this call, so NewIdDok sees it and returns a
                ' higher id.
                idNowegoDokumentu = NewIdDok()
                RowFaktura.Item("do_id") = idNowegoDokumentu
                RowFaktura.Item("do_fikod") = DvFir(pozFir).Item("kh_Symbol")
                RowFaktura.Item("do_fityp") = DvFir(pozFir).Item("kh_Rodzaj")
                RowFaktura.Item("do_finazwa") = DvFir(pozFir).Item("kh_symbol")
                'przypisanie formy płatności, dokumentu jeśli jest a jeśli nie zgodnie z wytycznymi
                If Not IsDBNull(DvFir(pozFir).Item("kh_idFormaP")) Then
                    RowFaktura.Item("do_FormaPl") = FormaPlatn(DvFir(pozFir).Item("kh_idFormaP"))
                Else
                    RowFaktura.Item("do_FormaPl") = -1
                End If
                ' DT_PLA equal to this fixed marker means the file gave no due date. The due date
                ' then comes from the contractor's payment form term, or is the issue date when
                ' the contractor has no form.
                If rowNaFakturze.Item("DT_PLA") = CDate("1990-01-01") Then
                    If IsDBNull(DvFir(pozFir).Item("kh_idFormaP")) Then
                        RowFaktura.Item("do_TerminPl") = rowNaFakturze.Item("DT_FA")
                    Else
                        RowFaktura.Item("do_TerminPl") = FormaPlatnDT(DvFir(pozFir).Item("kh_idFormaP"), CDate(rowNaFakturze.Item("DT_FA")))
                    End If
                Else
                    RowFaktura.Item("do_TerminPl") = rowNaFakturze.Item("DT_PLA")
                End If
                RowFaktura.Item("do_DataWyst") = rowNaFakturze.Item("DT_FA")
                RowFaktura.Item("do_NrOryg") = rowNaFakturze.Item("NR_FA")
                ' This flag, set once per invoice, decides whether any of its positions are added
                ' below.
                dok_dodany = spr_powt(rowNaFakturze.Item("NR_FA"))
                RowFaktura.Item("do_WartNetto") = 0
                RowFaktura.Item("do_WartVAT") = 0
                RowFaktura.Item("do_WartBrutto") = 0
                RowTemp = rowNaFakturze 'zapisz na jakim wierszu tym wierszu
            End If

            'teraz przetwarzanie pozycji pk czyli towarów


            ' dla każdej pozycji na fakturze trzeba dodać nową pozyję do pozycji 
            Dim RowPoz As DataRow = DtPozycje.NewRow
            Cnet = rowNaFakturze.Item("TWCENA")
            stvat = rowNaFakturze.Item("TWSTVAT")
            ' VAT per unit is rounded to cents, half away from zero. For example, Cnet 10.05 at
            ' 23% gives 2.3115, so cvat = 2.31 and cbrutto = 12.36.
            cvat = Math.Round(Cnet * stvat / 100, 2, MidpointRounding.AwayFromZero)
            cbrutto = Cnet + cvat
            ilosc = rowNaFakturze.Item("TWILOSC")
            wnet = Cnet * ilosc
            ' Line VAT comes from the line net, not from cvat times quantity. With 3 units at
            ' 10.05, wnet = 30.15 and wvat = 6.9345, rounded to 6.93; wbrutto = 37.08. wnet itself
            ' is not rounded.
            wvat = Math.Round(wnet * stvat / 100, 2, MidpointRounding.AwayFromZero) 'iloczyn wnetto * stav / 100
            wbrutto = wnet + wvat


            RowPoz.Item("ob_doid") = idNowegoDokumentu
            RowPoz.Item("ob_twtyp") = rowNaFakturze.Item("TWTYP")
            RowPoz.Item("ob_twkod") = rowNaFakturze.Item("TWKOD")
            RowPoz.Item("ob_twnazwa") = rowNaFakturze.Item("TWNAZWA")

            RowPoz.Item("ob_il") = ilosc
            RowPoz.Item("ob_stvat") = stvat

            RowPoz.Item("ob_CNetto") = Cnet   ' c0
            RowPoz.Item("ob_CVAT") = cvat    ' c1
            RowPoz.Item("ob_CBrutto") = cbrutto     'c2

            RowPoz.Item("ob_WNetto") = wnet     'w0
            RowPoz.Item("ob_WVAT") = wvat           'w1
            RowPoz.Item("ob_WBrutto") = wbrutto        'w2

            WartNettoDoDok = WartNettoDoDok + wnet              'zbiorczy netto w dokumencie
            WartVatDoDok = WartVatDoDok + wvat               'zbiorczy vat
            WartBruttoDoDok = WartBruttoDoDok + wbrutto            'zbiorczy brutto
            ' IlePozycjiNaFakturze counts every valid row, even for a duplicate invoice, and feeds
            ' do_lpoz. posNaFakturze counts only positions actually added and decides whether the
            ' header is stored.
            IlePozycjiNaFakturze = IlePozycjiNaFakturze + 1
            If Not dok_dodany Then
                DtPozycje.Rows.Add(RowPoz)
                posNaFakturze = posNaFakturze + 1
            End If


        Next

        ' The loop only closes an invoice when the next one starts, so the last invoice is closed
        ' here from its header row.
        RowFaktura.Item("do_WartNetto") = If((RowTemp.Item("DT_NETTO") > 0), RowTemp.Item("DT_NETTO"), WartNettoDoDok)
        RowFaktura.Item("do_WartVAT") = If((RowTemp.Item("DT_VAT") > 0), RowTemp.Item("DT_VAT"), WartVatDoDok)
        RowFaktura.Item("do_WartBrutto") = If((RowTemp.Item("DT_BRUTTO") > 0), RowTemp.Item("DT_BRUTTO"), WartBruttoDoDok)
        RowFaktura.Item("do_lpoz") = IlePozycjiNaFakturze
        DvFir.Dispose()

        ' genepp is made visible even when this import ends up adding nothing.
        genepp.Visible = True

        If Not dok_dodany And posNaFakturze > 0 Then
            DtDokumenty.Rows.Add(RowFaktura)
            przetworz_import = True 'jezeli doszliśmy tutaj to wszystko jest ok i zwracamy true i to wstawiane jest pod warunkiem ze ilosc wierszy powyzej zero
        Else
            przetworz_import = False
        End If

    End Function

    ''' <summary>
    ''' Searches only DtDokumenty, meaning headers already added in this session, including invoices
    ''' added earlier in the same import. On a match it reports the number and returns True.
    ''' </summary>
    Private Function spr_powt(ByVal nr As String) As Boolean
        'sprawdza czy nr oryginalny dokumentu nie druguje w tabeli docelowej
        Dim Dv1 As New DataView(DtDokumenty)
        Dim poz_dok As Integer
        Dim dok_dodany As Boolean = False
        Dv1.Sort = "do_NrOryg"
        poz_dok = Dv1.Find(nr.Trim)  'czy istnieje taki
        If poz_dok >= 0 Then
            dok_dodany = True
            blad("Dokument o takim numerze jest już dodany: " & nr & " !!!", Nothing)
        End If
        spr_powt = dok_dodany
        Dv1.Dispose()
    End Function

    ''' <summary>
    ''' Ascending sort puts the largest do_id last, so the result is that value plus 1; for example,
    ''' ids 1, 2 and 5 give 6. An empty table gives 1. If the last id is null, a random value from
    ''' 1100 to 1299 is used, because the upper bound of Next is exclusive.
    ''' </summary>
    Private Function NewIdDok() As Integer
        Dim DV1 As New DataView(DtDokumenty)
        Dim r1 As New Random
        DV1.Sort = "do_id"
        If DtDokumenty.Rows.Count > 0 Then
            If Not IsDBNull(DV1(DtDokumenty.Rows.Count - 1).Item("do_id")) Then
                NewIdDok = (DV1(DtDokumenty.Rows.Count - 1).Item("do_id") + 1)
            Else
                NewIdDok = 1000 + r1.Next(100, 300)
            End If
        Else
            NewIdDok = 1
        End If
        DV1.Dispose()
    End Function

    ''' <summary>
    ''' Id 0 maps to the fixed cash name without a lookup. Otherwise fp_nazwa is looked up in
    ''' DtPlatn, and an unknown id yields an empty string.
    ''' </summary>
    Private Function FormaPlatn(ByVal id As Integer) As String
        Dim DV1 As New DataView(DtPlatn)
        Dim poz As Integer
        Dim nazwa As String = ""
        If id = 0 Then
            nazwa = "gotówka"
        Else
            DV1.Sort = "fp_id"
            poz = DV1.Find(id)
            If poz >= 0 Then nazwa = DV1(poz).Item("fp_nazwa")
        End If
        FormaPlatn = nazwa
    End Function

    ''' <summary>
    ''' The due date is dt plus fp_termin days of the matching payment form; with fp_termin 14 it is
    ''' 14 days after issue. Id 0 returns dt itself. An unknown id returns the current date and time
    ''' rather than dt.
    ''' </summary>
    Private Function FormaPlatnDT(ByVal id As Integer, ByVal dt As Date) As Date
        Dim DV1 As New DataView(DtPlatn)
        Dim poz As Integer
        Dim termin As Date = Date.Now
        If id = 0 Then
            termin = dt
        Else
            DV1.Sort = "fp_id"
            poz = DV1.Find(id)
            If poz >= 0 Then termin = dt.AddDays(DV1(poz).Item("fp_termin"))
        End If
        FormaPlatnDT = termin
    End Function
    ''' <summary>
    ''' Generation is handed to gen_sfera only when the grid has rows, and focus is then returned to
    ''' the grid.
    ''' </summary>
    Private Sub bt_epp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_epp.Click
        If dane.Rows.Count = 0 Then
            TipShowUni(bt_epp, ToolTip1, "Nie ma co wygenerować.....", True, 1.5D)
            Exit Sub
        End If
        gen_sfera()

        dane.Focus()
    End Sub
 

    ''' <summary>
    ''' Ids are taken from the first cell of every selected grid row before anything is removed. One
    ''' unreadable cell aborts the whole deletion, leaving both tables untouched.
    ''' </summary>
    Private Sub bt_usun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_usun.Click
        Dim ide_dok As List(Of Integer) = New List(Of Integer)
        Dim id_dok As Integer
        Dim id As Integer
        If dane.SelectedRows.Count = 0 Then
            TipShowUni(dane, ToolTip1, "Nie zaznaczono żadnej faktury", True, 1.5D)
            Exit Sub
        End If
        Dim row As DataRow
        Try
            For Each row1 As DataGridViewRow In dane.SelectedRows
                ide_dok.Add(row1.Cells(0).FormattedValue)
            Next
        Catch ex As Exception
            blad("Błędny wpis faktury. Usunięcie nie możliwe", Nothing)
            Exit Sub
        End Try
        For Each id_dok In ide_dok
            ' Exit For right after Remove is needed because For Each over Rows cannot continue
            ' once the collection changes. Only the first header with the id is removed.
            For Each row In DtDokumenty.Rows 'po wszystkich dokumentach
                If row.Item("do_id") = id_dok Then
                    DtDokumenty.Rows.Remove(row)
                    Exit For
                End If
            Next
            id = 0
            ' The index restarts at 0 after each removal because later rows shift down. This
            ' removes every position whose ob_doid matches.
            While id + 1 <= DtPozycje.Rows.Count
                row = DtPozycje.Rows(id)
                If row.Item("ob_doid") = id_dok Then
                    DtPozycje.Rows.Remove(row)
                    id = 0
                Else
                    id = id + 1
                End If
            End While
        Next
        ' genepp stays visible only while at least one header remains.
        If DtDokumenty.Rows.Count = 0 Then
            genepp.Visible = False
        Else
            genepp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the new-product dialog pre-filled from an external item and returns whatever wn_towar
    ''' holds once the dialog closes.
    ''' </summary>
    Public Function DodajNowyTowar(ByVal f2 As Boolean, Optional ByVal sNazwaZewn As String = "", Optional ByVal sCenaZewn As String = "", Optional ByVal gw As String = "24", Optional ByVal sSymZewn As String = "", Optional ByVal GTU As Integer = -1, Optional ByVal MPP As CheckState = CheckState.Indeterminate, Optional ByVal sEAN As String = "") As String
        Dim DodajNowy As New fm_NowyTowar
        Dim nt_otwr As New DataTable
        Dim nt_MPP As Boolean = False
        Dim nt_GTU As Integer = 0
        'odczytanie domyślnej grupy jpk vat na towarze oraz mechanizm podzielonej płatności
        If sql_Select(Myconn.SqlConn, True, nt_otwr, "SELECT TOP 1 twp_MechanizmPodzielonejPlatnosci, twp_GrupaJpkVat FROM [dbo].[tw_Parametr]", "Błąd odczytu parametrów towarów", Nothing, 1500, Nothing) AndAlso nt_otwr.Rows.Count > 0 Then
            nt_MPP = nt_otwr.Rows(0).Item("twp_MechanizmPodzielonejPlatnosci")
            nt_GTU = nt_otwr.Rows(0).Item("twp_GrupaJpkVat")
        End If
        ' A caller's Indeterminate MPP or negative GTU means "use the database default"; any other
        ' value overrides it.
        DodajNowy.ch_mpp.Checked = If(MPP = CheckState.Indeterminate, nt_MPP, MPP = CheckState.Checked)
        DodajNowy.cmb_jpk_gtu.SelectedIndex = If(GTU < 0, nt_GTU, GTU)

        If f2 Then DodajNowy.f2_ok = True Else DodajNowy.f2_ok = False
        ' wn_towar is cleared before the dialog, so the function returns an empty string unless it
        ' is set while the dialog is open.
        wn_towar = ""
        DodajNowy.tx_SymbolZW.Text = Strings.Left(sSymZewn, 20)
        If PrzepisywanieSymbolu Then
            DodajNowy.tx_symbol.Text = Strings.Left(sSymZewn, 20)
        Else
            DodajNowy.tx_symbol.Text = ""
        End If
        ' The editable name is cut to 50 characters and the symbols to 20, while tx_NazwaZw keeps
        ' the full external name.
        DodajNowy.tx_nazwa.Text = Strings.Left(sNazwaZewn, 50)
        DodajNowy.tx_NazwaZw.Text = sNazwaZewn
        DodajNowy.tx_gw_init.Text = gw
        DodajNowy.tx_EanZw.Text = sEAN
        If sCenaZewn.Trim.Length > 0 Then DodajNowy.tx_zakup_init.Text = sCenaZewn
        DodajNowy.ShowDialog(Me)
        DodajNowyTowar = wn_towar
        DodajNowy.Dispose()
    End Function

    ''' <summary>
    ''' Turns separators "-" and "." into "/" and swaps the first two of exactly three parts, so
    ''' a.b.c becomes b/a/c before CDate parses it. Any other part count, or a parse failure, yields
    ''' today's date.
    ''' </summary>
    Private Function dt_max(ByVal ll As String) As Date
        Dim dt As Date = Date.Today
        Dim lin As String = ll.Trim.Replace("-", "/").Replace(".", "/")
        Dim ca() As String
        ca = lin.Split("/")
        If ca.Length = 3 Then
            lin = ca(1) & "/" & ca(0) & "/" & ca(2)
            Try
                dt = CDate(lin)
            Catch ex As Exception

            End Try
        End If
        dt_max = dt
    End Function

    ''' <summary>
    ''' The file holds documents made of header lines ending with a RAZEM: line, followed by item
    ''' lines up to a blank line. Each item becomes one DtImport row carrying its document's number,
    ''' dates and totals.
    ''' </summary>
    Private Function import_max(ByVal plik As String, ByVal lnpor As String, ByVal lnpor2 As String) As Boolean
        Dim tablica(7) As String
        DtImport.Clear()
        If plik Is Nothing OrElse plik.Trim = "" OrElse Not System.IO.File.Exists(plik.Trim) Then
            blad("Brak podanego pliku", Nothing)
            import_max = False
            Exit Function
        End If
        Dim myStream As StreamReader
        Dim czytaj As String
        Dim nr_dok As String
        Dim dt_sprz As Date
        Dim dt_plat As Date
        Dim dok_netto As Decimal
        Dim dok_vat As Decimal
        Dim dok_brutto As Decimal
        Dim nowyWiersz As DataRow
        ' The file is read with Windows code page 1250.
        myStream = New StreamReader(plik, System.Text.Encoding.GetEncoding(1250))
        Dim popr_struktura As Boolean = False
        Dim dziela As Byte
        czytaj = myStream.ReadLine
        ' The first line must contain both marker strings, or the file is rejected before any rows
        ' are read.
        If czytaj IsNot Nothing AndAlso czytaj.Trim.Contains(lnpor.Trim) AndAlso czytaj.Trim.Contains(lnpor2.Trim) Then popr_struktura = True
        If Not popr_struktura Then
            blad("Błędna struktura pliku do importu...", Nothing)
            myStream.Close()
            import_max = False
            Exit Function
        End If
        ' Each pass of this loop reads one document: its header block first, then its item lines.
        Do While myStream.Peek() <> -1
            nr_dok = ""
            dt_plat = Date.Today
            dt_sprz = Date.Today

            Dim tabOK As Boolean = True
            Do While myStream.Peek() <> -1 And tabOK
                'zczytywanie bufora dokumentów
                czytaj = myStream.ReadLine
                ' The skipped offsets 16, 15 and 17 are the label lengths. Each check runs on the
                ' remainder cut at the previous label, so several labels can share a line only in
                ' this order.
                If czytaj.Contains("Numer dokumentu:") Then
                    czytaj = czytaj.Substring(czytaj.IndexOf("Numer dokumentu:"))
                    nr_dok = czytaj.Substring(16).Trim
                End If
                If czytaj.Contains("Data dokumentu:") Then
                    czytaj = czytaj.Substring(czytaj.IndexOf("Data dokumentu:"))
                    dt_sprz = dt_max(czytaj.Substring(15))
                End If
                If czytaj.Contains("Termin płatności:") Then
                    czytaj = czytaj.Substring(czytaj.IndexOf("Termin płatności:"))
                    dt_plat = dt_max(czytaj.Substring(17))
                End If
                ' pos is reset before the getFieldTab calls. The first field after RAZEM: is
                ' discarded, and the next three give net, VAT and gross, with commas turned into
                ' dots and spaces removed.
                If czytaj.Contains("RAZEM:") Then    'podsumowanie na fakturze
                    pos = 1
                    czytaj = czytaj.Substring(czytaj.IndexOf("RAZEM:") + 6)
                    getFieldTab(czytaj)
                    Try
                        dok_netto = CDec(Val(getFieldTab(czytaj).Trim.Replace(",", ".").Replace(" ", "")))
                        dok_vat = CDec(Val(getFieldTab(czytaj).Trim.Replace(",", ".").Replace(" ", "")))
                        dok_brutto = CDec(Val(getFieldTab(czytaj).Trim.Replace(",", ".").Replace(" ", "")))
                    Catch ex As Exception
                        dok_brutto = 0
                        dok_vat = 0
                        dok_netto = 0
                    End Try
                    tabOK = False
                End If
            Loop

            ' If tabOK is still True, the file ended without another RAZEM: line. That is success
            ' only if earlier documents already produced rows.
            If tabOK Then
                If DtImport.Rows.Count > 0 Then
                    myStream.Close()
                    myStream.Dispose()
                    import_max = True
                Else
                    blad("Błędna struktura pliku do importu...", Nothing)
                    myStream.Close()
                    myStream.Dispose()
                    import_max = False
                End If
                Exit Function
            End If

            tabOK = True
            ' Item lines run until an empty line, and pos is reset so each line is split from its
            ' start.
            Do While myStream.Peek() <> -1 And tabOK
                czytaj = myStream.ReadLine()
                pos = 1
                If czytaj = "" Then
                    tabOK = False
                Else
                    ' Seven fields fill slots 1 to 7, and slot 0 is unused. Only slots 1 to 4 are
                    ' read: code, name, price and quantity.
                    For dziela = 1 To 7
                        tablica(dziela) = getFieldTab(czytaj)
                    Next dziela
                    nowyWiersz = DtImport.NewRow
                    nowyWiersz.Item("DT_FA") = dt_sprz
                    nowyWiersz.Item("NR_FA") = nr_dok
                    nowyWiersz.Item("TWNAZWA") = Strings.Left(tablica(2).Trim, 70)
                    nowyWiersz.Item("TWKOD") = Strings.Left(tablica(1).ToUpper.Trim, 20)
                    nowyWiersz.Item("DT_NETTO") = dok_netto
                    nowyWiersz.Item("DT_VAT") = dok_vat
                    nowyWiersz.Item("DT_BRUTTO") = dok_brutto
                    Try
                        nowyWiersz.Item("TWCENA") = Val(tablica(3).Trim.Replace(",", ".").Replace(" ", ""))
                    Catch ex As Exception
                        nowyWiersz.Item("TWCENA") = 0
                    End Try
                    Try
                        nowyWiersz.Item("TWILOSC") = Val(tablica(4).Trim.Replace(",", "."))
                    Catch ex As Exception
                        nowyWiersz.Item("TWILOSC") = 1
                    End Try
                    ' The fixed rate of 23 is nonzero, so the first pass of przetworz_import
                    ' replaces it with the matched product's own rate.
                    nowyWiersz.Item("TWGW") = 24
                    nowyWiersz.Item("TWSTVAT") = 23
                    nowyWiersz.Item("DT_PLA") = dt_plat
                    DtImport.Rows.Add(nowyWiersz)
                End If

            Loop
        Loop
        myStream.Close()
        myStream.Dispose()
        import_max = True
    End Function

End Class
