' Handles a supplier web-service invoice import, the mapping of external product codes to local
' products, a paste-in import for a second supplier, and several small form helpers.
' bt_web_torsalin_Click checks the settings and calls web_login to open a WCF client. It fetches
' the invoice list and binds it to bd_Faktury, with bd_Pozycje chained to it. The invoices are
' copied into DtFs_web for a selection dialog, and przetworz_import_web_torsalin turns the chosen
' ones into DtImport rows before przetworz_import and ustaw_dane run.
' PodajMapowanieKodowZewnetrznych looks up external codes by EAN and through the
' ralsaza_twdp_dopasuj table, and dodaj_powiazanie_kodow_zewn uses it to avoid adding duplicate
' mappings.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Globalization
Imports InsERT
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports telnoro.DorroTor

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Copies the warehouse id from GTMagazyn onto oSGT; any exception is reported through blad
    ''' instead of propagating to the caller.
    ''' </summary>
    Private Sub cb_magazyn_SelectedIndexChanged()
        Try
            oSGT.MagazynId = GTMagazyn.MagazynId
        Catch ex As Exception
            blad("Błąd Sfera GT zmiany magazynu", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the shared error routine and passes Nothing for its two trailing arguments.
    ''' </summary>
    Public Overloads Sub blad(opis_par As String, Optional ex As Exception = Nothing)
        Wspolne_RALSAZA.blad(opis_par, ex, Nothing, Nothing)
    End Sub

    Private Sub InstrukacjaObsługiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstrukacjaObsługiToolStripMenuItem.Click
        ' Quotes are stripped from the command line so that Path.GetDirectoryName can parse the
        ' executable path.
        Dim cmd As String = System.Environment.CommandLine
        cmd = cmd.Replace("""", "").Replace("""", "").Replace("""", "").Trim

        ' A command line over 230 characters is refused with a message before any path handling is
        ' done.
        If cmd.Length > 230 Then
            blad("Zbyt długa nazwa katalogu, w którym jest zainstalowany program. Nie można wyświetlić opisu.", Nothing)
            Return
        End If
        Dim dir_main As String = Path.GetDirectoryName(cmd)
        ' When the command line has no directory part, the current working directory is used to
        ' locate the manual.
        If String.IsNullOrEmpty(dir_main) Then
            dir_main = System.Environment.CurrentDirectory
        End If

        Dim dokInstrukcja As String = Path.Combine(dir_main, "Instrukcja do Dystrybutor GT.pdf")
        ' If the PDF is missing, nothing happens and no message is shown.
        If File.Exists(dokInstrukcja) Then
            Try
                ' Opening a document path relies on a shell file association; a Win32Exception
                ' sends control to the xdg-open fallback.
                Process.Start(dokInstrukcja)
            Catch ex As System.ComponentModel.Win32Exception
                ' Mono opens no document itself: the desktop's opener (xdg-open) does.
                Process.Start("xdg-open", """" & dokInstrukcja & """")
            End Try
        End If
    End Sub


    Private Sub ModyfikacjaPowiazanTowarowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModyfikacjaPowiazanTowarowToolStripMenuItem.Click
        Dim fm As New fm_PoprawPowiazania()
        fm.ShowDialog(Me)

        ' ShowDialog does not dispose the form, so it is disposed explicitly once the dialog
        ' returns.
        fm.Dispose()
    End Sub

    ''' <summary>
    ''' Returns rows of the form (ZEWN_KOD, SUB_KOD, product id) for an external code, and
    ''' eMapowanie chooses which lookups run. In default mode an EAN lookup comes first, and the
    ''' code-mapping table is consulted only when that lookup is not unique.
    ''' </summary>
    Private Function PodajMapowanieKodowZewnetrznych(sKodZewnetrzny As String, sEAN As String, eMapowanie As eMapowanieTowarow) As DataTable
        Dim dt1 As New DataTable, dt2 As New DataTable, sSQL As String

        ' The EAN search covers both the product's main barcode and the extra barcode table
        ' through UNION ALL, so one product can appear twice.
        If eMapowanie = eMapowanieTowarow.DomyslneWgKonfiguracja OrElse eMapowanie = eMapowanieTowarow.MapowanieWgKodowEan Then
            If TwMapujPoEAN AndAlso sEAN.Trim.Length > 0 Then
                sSQL = "SELECT " & str2sqlQuot(sKodZewnetrzny, False) & " as ZEWN_KOD, tw_Symbol as SUB_KOD, tw_id FROM dbo.tw__Towar WHERE tw_PodstKodKresk=" & str2sqlQuot(sEAN, False) & NewLine(1) &
                        "UNION ALL " &
                       "SELECT " & str2sqlQuot(sKodZewnetrzny, False) & " as ZEWN_KOD, T.tw_Symbol, T.tw_id FROM dbo.tw_KodKreskowy TK " &
                       "INNER JOIN dbo.tw__Towar T ON T.tw_id=TK.kk_IdTowar WHERE TK.kk_Kod=" & str2sqlQuot(sEAN, False)
                ' A failed select leaves dt1 with no rows, so the steps below treat it as no
                ' match.
                If Not Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, True, dt1, sSQL, "Błąd odczytu mapowań towarów EAN", Nothing, 1500, Nothing) Then
                    dt1.Rows.Clear()
                End If
            End If
        End If

        If eMapowanie = eMapowanieTowarow.DomyslneWgKonfiguracja OrElse eMapowanie = eMapowanieTowarow.MapowanieWgTowarow Then
            ' Exactly one EAN hit skips the code-table query. In MapowanieWgTowarow mode dt1 is
            ' never filled, so this query always runs.
            If dt1.Rows.Count = 0 OrElse dt1.Rows.Count > 1 Then
                sSQL = "SELECT twdp_symbol_kh as ZEWN_KOD, tw_symbol as SUB_KOD, twdp_twid FROM dbo.ralsaza_twdp_dopasuj TD " &
                        "INNER JOIN dbo.tw__towar T ON TD.twdp_twid=T.tw_id WHERE twdp_symbol_kh=" & str2sqlQuot(sKodZewnetrzny, False)
                If Not Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, True, dt2, sSQL, "Błąd odczytu mapowań towarów Kody", Nothing, 1500, Nothing) Then
                    dt2.Rows.Clear()
                End If
            End If
        End If

        If eMapowanie = eMapowanieTowarow.DomyslneWgKonfiguracja OrElse eMapowanie = eMapowanieTowarow.MapowanieWgKodowEan Then
            If TwMapujPoEAN Then
                ' A unique EAN hit, or no code mapping, returns dt1, which may be empty. Otherwise
                ' each EAN product not already in dt2 is appended by position. Example: EAN gives
                ' products 5 and 7 and the code table gives 7, so the result is 7 followed by 5.
                If dt1.Rows.Count = 1 OrElse dt2.Rows.Count = 0 Then
                    Return dt1
                End If
                For Each dRow As DataRow In dt1.Rows
                    If dt2.Select("twdp_twid=" & dRow("tw_id").ToString).Length = 0 Then
                        dt2.Rows.Add(New Object() {dRow("ZEWN_KOD"), dRow("SUB_KOD"), dRow("tw_id")})
                    End If
                Next
            End If
        End If
        ' With EAN mapping off, or in MapowanieWgTowarow mode, only the code-table result is
        ' returned.
        Return dt2
    End Function

    ''' <summary>
    ''' Maps an external code to the product found by sKodSGT. It returns True without writing when
    ''' the EAN already resolves. It returns False when the product is missing, a mapping already
    ''' exists, id allocation fails or the insert throws.
    ''' </summary>
    Public Function dodaj_powiazanie_kodow_zewn(sKodZewn As String, sKodSGT As String, sNazwaZewn As String, sEAN As String) As Boolean
        Dim ok As Boolean = True
        Dim cmd As New SqlCommand
        Dim Rc As Integer
        Dim r = TowaryFind(sKodSGT)

        If r Is Nothing Then
            blad("Nie znaleziono towaru w Subiekcie o kodzie: " & sKodSGT)
            Return False
        End If

        ' Any EAN match counts as an existing mapping, so success is reported and no row is
        ' inserted.
        If TwMapujPoEAN AndAlso sEAN.Trim.Length > 0 Then
            If PodajMapowanieKodowZewnetrznych(sKodZewn, sEAN, eMapowanieTowarow.MapowanieWgKodowEan).Rows.Count > 0 Then
                Return True
            End If
        End If

        ' An empty EAN is passed so that only the code-mapping table is checked.
        Dim dtOdczyt As DataTable = PodajMapowanieKodowZewnetrznych(sKodZewn, "", eMapowanieTowarow.MapowanieWgTowarow)
        If dtOdczyt.Rows.Count > 0 Then
            blad("Jest już wpis dopasowania dla tego kodu towaru. Kod Subiekta: " + dtOdczyt.Rows(0)("SUB_KOD"))
            Return False
        End If

        ' A negative result from the id allocator is treated as failure, and no insert is
        ' attempted.
        Rc = tbl_insIdent_max_id(Myconn.SqlConn, "ralsaza_twdp_dopasuj", 1, Nothing)
        If Rc >= 0 Then
            Try
                With cmd
                    .Connection = myConnection
                    .CommandTimeout = 300
                    .CommandType = CommandType.Text
                    ' The numeric id and product id are written into the SQL text, while the
                    ' external code and name go in as parameters. The name is trimmed and cut to
                    ' 70 characters.
                    .CommandText = "INSERT INTO ralsaza_twdp_dopasuj (twdp_id, twdp_symbol_kh, twdp_nazwa_kh, twdp_twid) VALUES (" & Rc.ToString & ", @symbol_kh, @nazwa_kh," & r("tw_id").ToString & ")"
                    .Parameters.AddWithValue("@symbol_kh", sKodZewn.Trim)
                    .Parameters.AddWithValue("@nazwa_kh", Strings.Left(sNazwaZewn.Trim, 70))
                    .ExecuteNonQuery()
                    .Dispose()
                End With
            Catch ex As Exception
                blad("Błąd dodawania danych do powiązań towarów !")
                ok = False
            End Try
        Else
            ok = False
        End If

        Return ok
    End Function

    Private Sub bt_web_torsalin_Click(sender As Object, e As EventArgs) Handles bt_web_torsalin.Click
        ' Both the credentials and the company symbol are checked before any network call is made,
        ' and a tip is shown for 1.5 on the button when either is missing.
        If Not load_initial_data(Dostawca.TORSALIN) Then Return

        If String.IsNullOrEmpty(Torsalin_userName.Trim) Or String.IsNullOrEmpty(Torsalin_password) Then
            TipShowUni(bt_web_torsalin, "Nie ustawione parametry loginu i hasła do WebService", True, 1.5D)
            Return
        End If
        If String.IsNullOrEmpty(torsalin_symbol.Trim) Then
            TipShowUni(bt_web_torsalin, "Nie ustawione parametry symbolu firmy TORSALIN", True, 1.5D)
            Return
        End If

        ' Everything below needs an opened client; when login fails, only the focus change at the
        ' end runs.
        If web_login() Then
            Dim rs As FakturyListType
            Dim i As Integer
            Dim r As DataRow
            Dim F_row As FakturaType

            info_strart()

            Try
                ' Called off the window's thread: Mono's WCF client, waited on from there, can stall until its timeout.
                rs = Threading.Tasks.Task.Run(Function() client.GetFakturyList()).GetAwaiter().GetResult()
                info_stop()
                ' bd_Pozycje takes bd_Faktury as its source with member FakturaPozycje, so its
                ' list follows bd_Faktury.Position, and the processing step depends on this.
                bd_Faktury.DataSource = rs.FakturyList
                bd_Faktury.DataMember = ""
                bd_Pozycje.DataSource = bd_Faktury
                bd_Pozycje.DataMember = "FakturaPozycje"

                ' DtFs_web is cleared only after a successful fetch, so a failed request leaves
                ' the earlier list in place.
                DtFs_web.Clear()
            Catch ex As Exception
                info_stop()
                ' A faulted WCF channel cannot be closed gracefully, so it is aborted instead.
                client.Abort()
                blad("Błąd pobrania danych faktur", ex)
                Return
            End Try

            ' fa_id stores the list index, which is later used as a position in bd_Faktury, so
            ' both lists must keep the same order; fa_wybr starts as 0 (not selected).
            For i = 0 To bd_Faktury.Count - 1
                F_row = bd_Faktury(i)
                r = DtFs_web.NewRow
                r("fa_id") = i
                r("fa_wybr") = 0
                r("fa_DataWyst") = F_row.DataFaktury
                r("fa_NrOryg") = fa_kreska(F_row.Numer)
                r("fa_WartNetto") = F_row.Netto
                r("fa_WartBrutto") = F_row.Brutto

                DtFs_web.Rows.Add(r)
            Next

            Dim frm As New fm_WybierzFakturyWeb
            frm.fs.DataSource = DtFs_web
            ' fa_wybr is the only editable column in the selection grid, and it is shown first.
            frm.fs.Columns("fa_id").Visible = False
            frm.fs.Columns("fa_wybr").Visible = True
            frm.fs.Columns("fa_wybr").HeaderText = "Wybrana"
            frm.fs.Columns("fa_wybr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            frm.fs.Columns("fa_wybr").Width = 70
            frm.fs.Columns("fa_wybr").DisplayIndex = 0
            frm.fs.Columns("fa_wybr").Visible = True
            frm.fs.Columns("fa_wybr").ReadOnly = False

            frm.fs.Columns("fa_dataWyst").HeaderText = "Data wyst."
            frm.fs.Columns("fa_dataWyst").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            frm.fs.Columns("fa_dataWyst").Width = 80
            frm.fs.Columns("fa_dataWyst").DisplayIndex = 1
            frm.fs.Columns("fa_dataWyst").Visible = True
            frm.fs.Columns("fa_dataWyst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The quoted slashes keep '/' as the date separator whatever the current culture is.
            frm.fs.Columns("fa_dataWyst").DefaultCellStyle.Format = "dd'/'MM'/'yyyy"
            frm.fs.Columns("fa_dataWyst").ReadOnly = True

            frm.fs.Columns("fa_NrOryg").HeaderText = "Numer dokumentu"
            frm.fs.Columns("fa_NrOryg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            frm.fs.Columns("fa_NrOryg").Width = 160
            frm.fs.Columns("fa_NrOryg").DisplayIndex = 2
            frm.fs.Columns("fa_NrOryg").Visible = True
            frm.fs.Columns("fa_NrOryg").ReadOnly = True
            frm.fs.Columns("fa_NrOryg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            frm.fs.Columns("fa_WartNetto").HeaderText = "Wartość Netto"
            frm.fs.Columns("fa_WartNetto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            frm.fs.Columns("fa_WartNetto").Width = 120
            frm.fs.Columns("fa_WartNetto").DisplayIndex = 3
            frm.fs.Columns("fa_WartNetto").Visible = True
            frm.fs.Columns("fa_WartNetto").ReadOnly = True
            frm.fs.Columns("fa_WartNetto").DefaultCellStyle.Format = "###,###,###,##0.00"
            frm.fs.Columns("fa_WartNetto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            frm.fs.Columns("fa_WartBrutto").HeaderText = "Wartość Brutto"
            frm.fs.Columns("fa_WartBrutto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            frm.fs.Columns("fa_WartBrutto").Width = 120
            frm.fs.Columns("fa_WartBrutto").DisplayIndex = 4
            frm.fs.Columns("fa_WartBrutto").Visible = True
            frm.fs.Columns("fa_WartBrutto").ReadOnly = True
            frm.fs.Columns("fa_WartBrutto").DefaultCellStyle.Format = "###,###,###,##0.00"
            frm.fs.Columns("fa_WartBrutto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            frm.fs.Columns("fa_XML").Visible = False

            ' tmpAnuluj is reset before the dialog opens, and the import runs only if it is still
            ' False once the dialog closes.
            tmpAnuluj = False
            frm.ShowDialog(Me)
            frm.Close()

            If Not tmpAnuluj Then
                przetworz_import_web_torsalin()
            End If

            Try
                ' Close errors are swallowed because the client is not used again; web_login
                ' builds a new one each time.
                client.Close()
            Catch ex As Exception
            End Try
        End If

        ' Reached after an import or a failed login, but not when the settings checks or the
        ' invoice fetch return early.
        dane.Focus()
    End Sub

    ''' <summary>
    ''' Shows a waiting message and hides the progress bar while a blocking call runs.
    ''' </summary>
    Private Sub info_strart()
        s_label.Text = "Zapytanie trwa..."
        s_label.Visible = True
        pgBar.Visible = False
        pgBar.Value = 0
    End Sub

    Private Sub info_stop()
        s_label.Text = ""
        s_label.Visible = False
        pgBar.Visible = False
        pgBar.Value = 0
    End Sub

    ''' <summary>
    ''' DoEvents lets the status label repaint before the long processing loop starts.
    ''' </summary>
    Private Sub info_przetwarzanie()
        s_label.Visible = True
        s_label.Text = "Przetwarzanie...."
        Application.DoEvents()
        pgBar.Visible = True
        pgBar.Value = 0
    End Sub

    ''' <summary>
    ''' Builds a new client from the named endpoint configuration on every call, and fills in the
    ''' credentials only where the configuration left them empty. Returns False after reporting any
    ''' exception.
    ''' </summary>
    Private Function web_login() As Boolean
        Dim ok As Boolean = True


        Try
            client = New ServiceNetBaseClient("BindingUserPassword_IServiceNetBase")
            If client.State = ServiceModel.CommunicationState.Closed Or client.State = ServiceModel.CommunicationState.Created Then
                If String.IsNullOrEmpty(client.ClientCredentials.UserName.UserName) Then
                    client.ClientCredentials.UserName.UserName = Torsalin_userName
                End If
                If String.IsNullOrEmpty(client.ClientCredentials.UserName.Password) Then
                    client.ClientCredentials.UserName.Password = Torsalin_password
                End If

                info_strart()
                ' Lets the waiting message be painted before the blocking Open call.
                Application.DoEvents()
                client.Open()
                info_stop()
            End If
        Catch ex As Exception
            ok = False
            blad("Błąd logowania do WebService TORSALIN", ex)
            Return ok
        End Try
        Return ok
    End Function

    ''' <summary>
    ''' Produces one DtImport row for every line item of each selected invoice, repeating the
    ''' invoice header fields on each row.
    ''' </summary>
    Private Sub przetworz_import_web_torsalin()
        Dim ddd As DataRow = Nothing
        Dim dt_Fak As DataRow
        Dim F_row As FakturaType
        Dim pp As FakturaPozycjaType
        Dim i As Integer

        DtImport.Clear()

        info_przetwarzanie()
        Try
            For Each ddd In DtFs_web.Rows
                If CBool(ddd("fa_wybr")) Then
                    ' Moving bd_Faktury to the stored index also switches bd_Pozycje to that
                    ' invoice's line items; F_row is read from the same index.
                    bd_Faktury.Position = ddd("fa_id")
                    F_row = bd_Faktury(ddd("fa_id"))

                    For i = 0 To bd_Pozycje.Count - 1
                        dt_Fak = DtImport.NewRow
                        pp = bd_Pozycje(i)
                        dt_Fak("NR_FA") = fa_kreska(F_row.Numer)
                        dt_Fak("DT_FA") = F_row.DataFaktury
                        dt_Fak("TWKOD") = pp.Towar
                        dt_Fak("TWNAZWA") = pp.Nazwa
                        dt_Fak("TWCENA") = pp.Cena
                        dt_Fak("TWILOSC") = pp.Ilość
                        dt_Fak("TWSTVAT") = pp.StawkaVAT
                        ' TWGW is set to 24 on every imported row.
                        dt_Fak("TWGW") = 24
                        dt_Fak("DT_PLA") = F_row.TerminPłatności
                        dt_Fak("DT_NETTO") = F_row.Netto
                        dt_Fak("DT_VAT") = F_row.VAT
                        dt_Fak("DT_BRUTTO") = F_row.Brutto

                        DtImport.Rows.Add(dt_Fak)

                    Next
                End If
            Next
        Catch ex As Exception
            ' ddd still holds the row being processed when the exception is thrown, so its number
            ' is reported; DtImport is cleared so that a partial import is not processed.
            blad("Bład w przetwarzaniu faktur z WebService." + IIf(ddd Is Nothing, "", " Faktura: " + ddd("fa_NrOryg")))
            DtImport.Clear()
        End Try

        If DtImport.Rows.Count > 0 Then
            ' If przetworz_import fails, ustaw_dane is skipped, and info_stop runs on both paths.
            If Not przetworz_import(torsalin_symbol) Then GoTo koniec
            ustaw_dane()
        End If

koniec:
        info_stop()
    End Sub
    ''' <summary>
    ''' Puts a slash between a letter prefix and the number and drops leading zeros, while numbers
    ''' that already contain '/' are returned unchanged. Example: "FV000123" has its first digit at
    ''' index 2, giving "FV/123". The result is "" when there is no digit or the first digit is at
    ''' index 0 or 1, and "FV000" becomes "FV/".
    ''' </summary>
    Private Function fa_kreska(nr As String) As String
        Dim P As String = ""
        Dim a As Int16
        Dim nr2 As Int16 = 30000
        Dim lnn As Int16 = nr.Length - 1

        If InStr(nr, "/") > 0 Then
            P = nr
        Else
            For a = 0 To lnn
                If Char.IsDigit(nr, a) Then
                    nr2 = a
                    Exit For
                End If
            Next
            If nr2 < 30000 And nr2 < nr.Length And nr2 > 1 Then
                P = nr.Substring(0, nr2) & "/"
                For a = nr2 To nr.Length - 1
                    If nr.Substring(a, 1) <> "0" Then Exit For
                Next
                P += nr.Substring(a)
            End If
        End If

        Return P
    End Function

    ''' <summary>
    ''' Returns "" unless every character is 0-9 or A-F in either case. Each pair of hex digits
    ''' becomes one character through Chr, so "4142" gives "AB". A trailing odd digit is ignored,
    ''' and a parse failure also gives "".
    ''' </summary>
    Public Shared Function hex2str(str As String) As String
        Dim pp As Integer = 0
        Dim c As Byte
        Dim s As String = ""


        For Each c2 As Char In str.ToUpper
            If Not ((Asc(c2) >= 48 And Asc(c2) <= 57) Or (Asc(c2) >= 65 And Asc(c2) <= 70)) Then
                pp = -1
                Exit For
            End If
        Next
        If pp = 0 Then
            Try
                While pp < str.Length - 1
                    c = Byte.Parse(str.Substring(pp, 2), NumberStyles.HexNumber)
                    s &= Chr(c)
                    pp += 2
                End While
            Catch ex As Exception
                s = ""
            End Try
        Else
            s = ""
        End If
        Return s
    End Function

    Private Sub bt_max_Click(sender As Object, e As EventArgs) Handles bt_max.Click
        ' Without max_symbol set, a tip is shown and no dialog opens.
        If String.IsNullOrEmpty(max_symbol) Then
            TipShowUni(bt_max, ToolTip1, "Nie ustawione parametry symbolu firmy MX Solution", True, 1.5D)
            Return
        End If

        Dim fm As New fm_Dodaj_MaxComp
        fm.ShowDialog()

        Dim max_tx As String = fm.tx_dane.Text
        ' The cancel flag and the pasted text are read before the form is disposed.
        Dim anuluj As Boolean = fm.anuluj
        fm.Close()
        fm.Dispose()

        If max_tx.Trim.Count > 0 And Not anuluj Then
            Dim plik_tmp As String

            Try
                plik_tmp = Path.GetTempFileName()
                ' The pasted text is written in code page 1250 to a temporary file, which is what
                ' import_max reads.
                File.WriteAllText(plik_tmp, max_tx, System.Text.Encoding.GetEncoding(1250))
            Catch ex As Exception
                blad("Błąd tworzenia pliku tymczasowego")
                Return
            End Try

            ' Each step runs only if the one before succeeded; the temporary file is deleted
            ' afterwards in every case, and deletion errors are ignored.
            Dim ok As Boolean = import_max(plik_tmp, lnmax, lnmax2)
            If ok Then ok = przetworz_import(max_symbol)
            If ok Then ustaw_dane()

            Try
                File.Delete(plik_tmp)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Round-trips the string through UTF-8 bytes. GetBytes adds no byte-order mark, so well-formed
    ''' text comes back unchanged, and unpaired surrogates become U+FFFD.
    ''' </summary>
    Public Shared Function UTF8encode(str As String) As String
        Dim utf8 As New System.Text.UTF8Encoding(True)
        Dim a As Byte() = utf8.GetBytes(str)

        Return utf8.GetString(a)
    End Function

End Class
