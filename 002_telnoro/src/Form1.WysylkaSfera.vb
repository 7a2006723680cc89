' Two ways of moving the source invoices held in DtDokumenty and DtPozycje onward. gen_sfera
' creates and saves purchase documents through the oSGT object. gen_epp writes a code-page-1250
' EPP text file with invoices, products and price lists. The formatting helpers nzConv, dateconv
' and NFormat turn row values into EPP fields. Both generators walk every header row and then scan
' the whole position table for rows whose ob_doid matches that header's do_id, so positions need
' no sorting. Both finish by hiding genepp and showing a tooltip on bt_epp.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub gen_sfera()

        Dim rowGH As DataRow
        Dim rowGP As DataRow
        Dim pz As InsERT.SuPozycja

        Dim doid As Integer
        Dim lp_poz As Integer = 1

        Dim fakt_poz As Int32
        Dim ilpoz As Int16

        Dim okInfo As Boolean = True

        Dim doc As InsERT.SuDokument
        Dim k As InsERT.Kontrahent

        ' Each header row becomes one document: header fields, then matching positions, then VAT
        ' reconciliation, payment, optional numbering, save and close. A failure in the header or
        ' in a position returns from the whole routine at once, so later documents are not
        ' processed and the progress end and tooltip are skipped.
        info_przetwarzanie()

        ' Generacja naglowka
        For Each rowGH In DtDokumenty.Rows
            Try
                k = oSGT.KontrahenciManager.Wczytaj(rowGH("do_fikod"))
                doc = oSGT.SuDokumentyManager.DodajFZ
                doc.KontrahentId = k.Identyfikator

                doc.DataWystawienia = rowGH("do_DataWyst")
                ' WersjaGT is compared as a string here, so the delivery-end date is only set when
                ' that comparison holds.
                If WersjaGT >= "3100" Then doc.DataZakonczeniaDostawy = rowGH("do_DataWyst")
                doc.DataOtrzymania = rowGH("do_DataWyst")
                doc.DataMagazynowa = rowGH("do_DataWyst")
                doc.NumerOryginalny = rowGH("do_NrOryg")

                ' Recalculation stays off while positions are added and is switched back on before
                ' Przelicz further down.
                doc.AutoPrzeliczanie = False


                doid = rowGH("do_id")
            Catch ex As Exception
                blad("Błąd przenoszenia danych nagłówka do Subiekt GT. Dokument: " + rowGH("do_NrOryg"), ex)
                Exit Sub
            End Try

            ' fakt_poz counts positions already added to this document and feeds the demo limit
            ' below.
            fakt_poz = 1
            Dim error_flag_inner As Boolean = False
            ' Generacja  pozycji
            For Each rowGP In DtPozycje.Rows
                ' In demo mode the check runs before a position is added, so positions one and two
                ' go in and the third sets error_flag_inner and stops the scan. The flag later
                ' skips the VAT override and triggers the warning after the save.
                If demo = True AndAlso rowGP("ob_doid") = doid Then
                    If fakt_poz > 2 Then
                        error_flag_inner = True
                        Exit For
                    End If
                End If
                If rowGP("ob_doid") = doid Then
                    Try
                        Dim tw_gt As InsERT.Towar = Nothing
                        tw_gt = oSGT.TowaryManager.WczytajTowar(rowGP("ob_twkod").ToString.Trim)
                        pz = doc.Pozycje.Dodaj(tw_gt.Identyfikator)

                        pz.IloscJm = rowGP("ob_il")
                        pz.CenaNettoPrzedRabatem = rowGP("ob_CNetto")
                        ' A position counts here only when both the rate and the VAT value are
                        ' zero. It then gets VatId "oo", and the operation type is set on the
                        ' whole document, not just on this position.
                        If rowGP("ob_stvat") = 0 AndAlso rowGP("ob_WVAT") = 0 Then
                            pz.VatId = "oo"
                            doc.TransakcjaRodzajOperacjiVat = 6
                        End If
                        ' The product object is closed after each position; pz keeps only its
                        ' identifier.
                        tw_gt.Zamknij()
                    Catch ex As Exception
                        blad("Błąd przenoszenia danych pozycji do Subiekt GT. Dokument: " + rowGH("do_NrOryg"), ex)
                        Exit Sub

                    End Try
                    ' Only matching rows advance the counter, so rows of other documents do not
                    ' use up the demo limit.
                    fakt_poz += 1
                End If
            Next


            ' Wyliczyc VAT-y
            Try
                ' Turning AutoPrzeliczanie on and calling Przelicz rebuilds the VAT table from the
                ' positions before it is compared with the source totals.
                doc.AutoPrzeliczanie = True
                doc.Przelicz()
                If error_flag_inner = False Then
                    ' SPRAWDZENIE lacznia przeliczenia VAT
                    ilpoz = 0
                    For Each vat As InsERT.SuVat In doc.PozycjeVat
                        ilpoz += 1
                    Next
                    ' The override applies only when the VAT table has exactly one rate and any of
                    ' gross, net or VAT differs from the header. For example, a header gross of
                    ' 123.00 against a computed 122.99 turns off automatic VAT and copies all
                    ' three header totals onto that single row. With two or more rates the
                    ' computed values are kept.
                    If ilpoz = 1 And (rowGH("do_WartBrutto") <> doc.WartoscBrutto Or rowGH("do_WartNetto") <> doc.WartoscNetto Or rowGH("do_WartVAT") <> doc.WartoscVat) Then
                        doc.VatLiczonyAutomatycznie = False
                        For Each vat As InsERT.SuVat In doc.PozycjeVat
                            vat.WartoscNetto = rowGH("do_WartNetto")
                            vat.WartoscBrutto = rowGH("do_WartBrutto")
                            vat.WartoscVat = rowGH("do_WartVAT")
                        Next
                    End If
                End If
            Catch ex As Exception
                ' A VAT failure is reported but does not stop the save below.
                blad("Błąd przeliczania tabelki VAT. Dokument: " + rowGH("do_NrOryg"), ex)
            End Try


            Try
                ' A payment date equal to the issue date is treated as cash for the full gross
                ' amount. Any other date puts the full gross on credit. The credit due date is set
                ' only when the payment date is later; an earlier one leaves the document's own
                ' term.
                If rowGH("do_TerminPl") = rowGH("do_DataWyst") Then
                    doc.PlatnoscKredytKwota = 0
                    doc.PlatnoscGotowkaKwota = rowGH("do_WartBrutto")
                Else
                    doc.PlatnoscKredytKwota = rowGH("do_WartBrutto")
                    doc.PlatnoscGotowkaKwota = 0
                    If rowGH("do_TerminPl") > rowGH("do_DataWyst") Then
                        doc.PlatnoscKredytTermin = rowGH("do_TerminPl")
                    End If
                End If

            Catch ex As Exception
                blad("Błąd ustawiania formy płatności. Dokument: " + rowGH("do_NrOryg"), ex)
            End Try

            Try
                ' Numbering from fakt_numer is applied only when okNip, with its dashes removed,
                ' matches this literal. Each document then takes the next value, and any error
                ' here is ignored.
                If okNip.Replace("-", "") = "1111111111" Then
                    doc.Numer = fakt_numer
                    fakt_numer += 1
                End If
            Catch ex As Exception
            End Try
            Try
                doc.Zapisz()
            Catch ex As Exception
                blad("Błąd zapisania dokumentu w Subiekt GT. Dokument: " + rowGH("do_NrOryg"), ex)
                ' A failed save is reported and clears okInfo, but processing goes on with the
                ' next document.
                okInfo = False
            End Try

            Try
                ' doc and k are closed in separate ignored-error blocks so that a failure closing
                ' one still lets the other close.
                If doc IsNot Nothing Then doc.Zamknij()
            Catch ex As Exception
            End Try

            Try
                If k IsNot Nothing Then k.Zamknij()
            Catch ex As Exception
            End Try

            ' Progress is the share of documents done; the third of four gives Int(3 / 4 * 100) =
            ' 75.
            pgBar.Value = Int(lp_poz / DtDokumenty.Rows.Count * 100)
            lp_poz = lp_poz + 1

            ' The warning comes after the save, so the truncated document has already been written
            ' with its first two positions.
            If error_flag_inner = True Then blad("Przeniesiono tylko 2 pierwsze pozycje z faktury " + rowGH("do_NrOryg"), Nothing)

        Next ' Naglowki

        ' okInfo reflects only save failures; VAT and payment errors do not change the final
        ' tooltip.
        If okInfo Then
            Wspolne_RALSAZA.TipShowUni(bt_epp, ToolTip1, "Wygenerowane...", True, 1.5D)
        Else
            Wspolne_RALSAZA.TipShowUni(bt_epp, ToolTip1, "Błąd..", True, 1.5D)
        End If

        info_stop()
        genepp.Visible = False
    End Sub


    Private Sub gen_epp(ByVal plik As String)
        Dim lp_poz As Integer
        Dim ilpoz As Integer


        Dim rowH As DataRow

        Dim rowGP As DataRow
        Dim rowGN As DataRow

        Dim dataw As String
        Dim doid As Integer

        Dim dvv As DataView = New DataView(DTVat)
        Dim dvt As DataView = New DataView(DtTw_ceny)
        Dim stVat As Integer

        ' Sorting by tx_idPodatek is required for dvv.Find below, which searches on the sort key.
        ' dvt is sorted so that its per-product RowFilter lists price rows in a stable order.
        dvv.Sort = "tx_idPodatek"
        dvt.Sort = "tc_idTowaru"


        ' tw_update marks products used by the exported positions. It is cleared first so that
        ' only products from this run reach the TOWARY and CENNIK sections.
        For Each rowGP In DtTowary.Rows
            rowGP("tw_update") = 0
        Next

        Dim myFileWriting As StreamWriter
        Try
            myFileWriting = New StreamWriter(plik, False, Encoding.GetEncoding(1250))
        Catch ex As Exception
            blad("Błąd tworzenia pliku " + plik, Nothing)
            Exit Sub
        End Try


        ' Naglowek info
        myFileWriting.WriteLine("[INFO]")
        myFileWriting.Write("""1.05"",3,1250,""EPPConverter"",""PLIK"",")
        myFileWriting.Write("""Firma"",""Firma"",""Adres"",""11-111"",""Miasto"",""111-11-11-111"",""GL"",")
        myFileWriting.Write("""GL"",,,0,,,""Szef"",20060712000000,""Polska""")
        myFileWriting.WriteLine(",""PL"",,0")
        myFileWriting.WriteLine("")

        ' ************************************************************************************************88
        ' ***********************************************     Fakury
        ' ************************************************************************************************88
        Dim trdata As Date
        For Each rowH In DtDokumenty.Rows
            trdata = rowH("do_DataWyst")
            dataw = dateconv(trdata)


            doid = rowH("do_id")
            ' Naglowek fakutra
            myFileWriting.WriteLine("[NAGLOWEK]")

            ' Text values go through nzConv so embedded quotes are doubled inside the quoted EPP
            ' fields. Dates go through dateconv and amounts through NFormat with four decimals.
            myFileWriting.Write("""FZ"",0,0,0,""" + rowH("do_NrOryg") + """" + ",,,,18991230000000,,,")
            myFileWriting.Write("""" & nzConv(rowH("do_fikod")) & """,""" & nzConv(rowH("do_finazwa")) & """,""" & nzConv(rowH("do_finazwap")) & """,")
            myFileWriting.Write("""" + nzConv(rowH("do_fimiasto")) + """,""" + nzConv(rowH("do_fikodpo")) + """,""" + nzConv(rowH("do_fiadres")) + """,""" + rowH("do_fiNIP") + """,,,""" + nzConv(rowH("do_fimiasto")) + """," + dataw + "," + dataw + "," + dataw + "," + rowH("do_lpoz").ToString.Trim + ",1,,")
            myFileWriting.Write(NFormat(rowH("do_WartNetto"), "0.0000") & "," & NFormat(rowH("do_WartVAT"), "0.0000") & "," & NFormat(rowH("do_WartBrutto"), "0.0000") & ",0.0000,,0.0000,""" & nzConv(rowH("do_FormaPl")) & """," & dateconv(rowH("do_TerminPl")))
            ' When the payment date equals the issue date, the gross amount is written into both
            ' of the next two fields. Otherwise the first is 0.0000 and only the second carries
            ' the gross.
            If rowH("do_TerminPl") = rowH("do_DataWyst") Then
                myFileWriting.Write("," & NFormat(rowH("do_WartBrutto"), "0.0000") & "," & NFormat(rowH("do_WartBrutto"), "0.0000"))
            Else
                myFileWriting.Write(",0.0000," & NFormat(rowH("do_WartBrutto"), "0.0000"))
            End If
            myFileWriting.Write(",0,0,0,,""Szef"",,,0.0000,0.0000,""")
            myFileWriting.WriteLine("PLN"",1.0000,,,,,,0,0,,,,,""Polska"",""PL"",1")

            ' Pozycje

            myFileWriting.WriteLine("")
            myFileWriting.WriteLine("[ZAWARTOSC]")

            lp_poz = 1
            For Each rowGP In DtPozycje.Rows
                If rowGP("ob_doid") = doid Then
                    ' Each position must resolve through TowaryFind. A missing product reports an
                    ' error and ends this document's positions, but the export continues with the
                    ' next document.
                    rowGN = TowaryFind(rowGP("ob_twkod").ToString.Trim)
                    If rowGN Is Nothing Then
                        blad("Burdel brak danych towaru przy eksporcie " + rowGP("ob_twkod"), Nothing)
                        Exit For
                    End If
                    ' Marking the product row here is what later includes it in the TOWARY and
                    ' CENNIK sections.
                    rowGN("tw_update") = 1
                    ' lp_poz numbers positions from 1 within each document, independently of the
                    ' row order in DtPozycje.
                    myFileWriting.Write(lp_poz.ToString.Trim & "," & NFormat(rowGP("ob_twtyp"), "0") & ",""" & nzConv(rowGP("ob_twkod")) & """,1,1,0,0,0.0000,0.0000,""" & nzConv(rowGN("tw_jm")) & """,")

                    myFileWriting.Write(NFormat(rowGP("ob_il"), "0.0000") & "," & NFormat(rowGP("ob_il"), "0.0000") & "," & NFormat(rowGP("ob_CNetto"), "0.0000") & "," & NFormat(rowGP("ob_CNetto"), "0.0000") & "," & NFormat(rowGP("ob_CBrutto"), "0.0000") & ",")
                    myFileWriting.WriteLine(NFormat(rowGN("tw_VAT"), "0.0000") & "," & NFormat(rowGP("ob_WNetto"), "0.0000") & "," & NFormat(rowGP("ob_WVAT"), "0.0000") & "," & NFormat(rowGP("ob_WBrutto"), "0.0000") & ",0.0000,,")
                    lp_poz = lp_poz + 1
                End If
            Next
            myFileWriting.WriteLine("")
        Next

        ' ************************************************************************************************88
        ' ***********************************************     TOWARY
        ' ************************************************************************************************88
        myFileWriting.WriteLine("[NAGLOWEK]")
        myFileWriting.WriteLine("""TOWARY""")
        myFileWriting.WriteLine("")
        myFileWriting.WriteLine("[ZAWARTOSC]")

        ' Only products marked during the invoice pass are written. doid is reused here to hold
        ' the product id.
        For Each rowGP In DtTowary.Rows
            If rowGP("tw_update") = 1 Then
                doid = rowGP("tw_idTowaru")
                myFileWriting.Write(NFormat(rowGP("tw_typ"), "0") & ",""" & nzConv(rowGP("tw_symbol")) & """,""""," & """"",""" & nzConv(rowGP("tw_nazwa")) & """,""""," & """"","""","""",""" & nzConv(rowGP("tw_jm")) & """")
                stVat = rowGP("tw_idVAT")
                ' The VAT symbol comes from DTVat through the sorted view. A missing rate reports
                ' the id and ends the whole products section, yet the price list is still written
                ' afterwards.
                ilpoz = dvv.Find(stVat)
                If ilpoz < 0 Then
                    blad("Użyta w towarze stawka VAT ID " & stVat.ToString & " której brak w stawkach VAT", Nothing)
                    Exit For
                End If
                myFileWriting.Write(",""" + dvv(ilpoz)("tx_symbol") + """" + "," + NFormat(rowGP("tw_VAT"), "0.0000") + "," + """" + """" + ",0.0000," + NFormat(rowGP("tw_CenaZkNetto"), "0.0000"))
                myFileWriting.Write(",0.0000,""" & nzConv(rowGP("tw_jm")) & """,0,""PLN"",""""," & """" & ",0.0000,0,""""" & ",,0," & """" & """")
                myFileWriting.Write(",0.0000,0.0000," & """" & """,0,""""" & ",0,0,""" & nzConv(rowGP("tw_inne1")) & """,""" & nzConv(rowGP("tw_inne2")) & """,""" & nzConv(rowGP("tw_inne3")) & """,""" & nzConv(rowGP("tw_inne4")) & """,")
                myFileWriting.WriteLine("""" & nzConv(rowGP("tw_inne5")) & """,""" & nzConv(rowGP("tw_inne6")) & """,""" & """,""" & """")
            End If
        Next

        ' ************************************************************************************************88
        ' ***********************************************     CENNIK
        ' ************************************************************************************************88
        myFileWriting.WriteLine("")
        myFileWriting.WriteLine("[NAGLOWEK]")
        myFileWriting.WriteLine("""CENNIK""")
        myFileWriting.WriteLine("")
        myFileWriting.WriteLine("[ZAWARTOSC]")
        Dim TC As DataRowView



        For Each rowGP In DtTowary.Rows
            If rowGP("tw_update") = 1 Then
                Try
                    ' The filter narrows dvt to one product's price rows, and the foreach then
                    ' writes one CENNIK line per row.
                    dvt.RowFilter = "tc_idTowaru=" & rowGP("tw_idTowaru").ToString.Trim

                    For Each TC In dvt
                        ' Null price fields are replaced with 0 in the underlying DtTw_ceny rows,
                        ' not just in the output, so the data table is changed by exporting it.
                        If TC("tc_Netto").GetType.ToString = "System.DBNull" Then TC("tc_Netto") = 0
                        If TC("tc_Brutto").GetType.ToString = "System.DBNull" Then TC("tc_Brutto") = 0

                        If TC("tc_Narzut").GetType.ToString = "System.DBNull" Then TC("tc_Narzut") = 0
                        If TC("tc_Marza").GetType.ToString = "System.DBNull" Then TC("tc_Marza") = 0
                        If TC("tc_Zysk").GetType.ToString = "System.DBNull" Then TC("tc_Zysk") = 0

                        myFileWriting.Write("""" & nzConv(rowGP("tw_symbol")) & """,""" & nzConv(TC("tc_CenaNazwa")) & """,")
                        myFileWriting.WriteLine(NFormat(TC("tc_Netto"), "0.0000") & "," & NFormat(TC("tc_Brutto"), "0.0000") & "," & NFormat(TC("tc_Narzut"), "0.0000") & "," & NFormat(TC("tc_Marza"), "0.0000") & "," & NFormat(TC("tc_Zysk"), "0.0000"))
                    Next
                Catch ex As Exception
                    ' A failure on one product shows the error form with the filtered view, the
                    ' product table and the filter text, then the loop moves on to the next
                    ' product.
                    Dim fm_err As fm_Bledy = New fm_Bledy
                    fm_Bledy.g1.DataSource = dvt
                    fm_Bledy.g2.DataSource = DtTowary
                    fm_Bledy.T2.Text = "Filtr=" & dvt.RowFilter
                    fm_Bledy.t1.Text = "Błąd generowania towarów: " + ex.Message + "id_Towaru: " + rowGP("tw_idTowaru").ToString.Trim + " KOD: " + rowGP("tw_symbol")
                    fm_Bledy.ShowDialog(Me)
                    fm_Bledy.Dispose()
                End Try

            End If

        Next


        ' The writer is closed only on this normal path; the early returns above happen before or
        ' instead of reaching it.
        myFileWriting.Close()
        dvv.Dispose()
        dvt.Dispose()

        myFileWriting.Dispose()
        Wspolne_RALSAZA.TipShowUni(bt_epp, ToolTip1, "Wygenerowane......", True, 1.5D)
        genepp.Visible = False


    End Sub

    Private Function nzConv(ByVal nw As String) As String
        ' Trims the value and doubles embedded double quotes so it can sit inside a quoted EPP
        ' field; a "b" becomes a ""b"".
        Return nw.Trim.Replace("""", """""")
    End Function

    Public Function sqlConv(ByVal nw As String) As String
        ' Trims the value and doubles single quotes for an SQL string literal; a'b becomes a''b.
        Return nw.Trim.Replace("'", "''")
    End Function


    Private Function dateconv(ByVal p_in As Date) As String
        ' Builds a yyyyMMdd string followed by six zeros for the time part; year 5, month 3, day 9
        ' gives "00050309000000".
        Return p_in.Year.ToString("0000").Trim & p_in.Month.ToString("00").Trim & p_in.Day.ToString("00").Trim & "000000"
    End Function

    Private Function NFormat(licz As Object, ass As String) As String
        ' Format follows the current culture, so a comma decimal separator is swapped for a dot;
        ' 12.5 with "0.0000" under a comma culture gives "12,5000" and then "12.5000". The
        ' patterns used here have no thousands separator.
        Return Format(licz, ass).Replace(",", ".")
    End Function

    Private Sub mnu_oprg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_oprg.Click
        Dim fm_a As New fm_about
        fm_a.SplashScreen = False
        fm_a.init(False, False)
        fm_a.Dispose()
    End Sub

    Private Sub mnu_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_exit.Click
        ' End stops the process immediately, so the connection is disposed first and no further
        ' form events run.
        myConnection.Dispose()
        End
    End Sub


    Private Sub mnu_konfiguracja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_konfiguracja.Click
        ' After the first configuration step succeeds, load_initial_data(0) is retried, with
        ' ReadConfigKey(2) called after every failed attempt. The loop leaves only once loading
        ' succeeds.
        If fm_konfiguracja.ReadConfigKey(1) = True Then
            Do Until load_initial_data(0) = True
                fm_konfiguracja.ReadConfigKey(2)
            Loop
        End If


    End Sub

    Function SortTable(ByVal dt As DataTable, ByVal sort As String) As DataTable
        ' Select with an empty filter returns every row in the order given by the sort expression.
        ' The rows are copied into a clone with the same schema, and the source table is left
        ' unchanged.
        Dim rows = dt.Select("", sort)
        Dim sortedTable As DataTable = dt.Clone()
        For Each row As DataRow In rows
            sortedTable.ImportRow(row)
        Next
        Return sortedTable
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Reloads the initial data on demand; the success result is ignored here.
        load_initial_data(0)
    End Sub
End Class
