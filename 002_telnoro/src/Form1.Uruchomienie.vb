' Starts the program and prepares a working session with a Subiekt GT database. Form1_Shown checks
' the license file, sets up the update checker and then calls WyborBazy. WyborBazy picks the
' database and operator, fills the shared Myconn, opens SQL, checks the database license, starts
' Sfera GT into oSGT and works out demo or trial status. It then creates the helper table and
' fills the shared DataTables through load_initial_data. Many failures end the whole process with
' End rather than returning, so callers see a False result only for the SQL, database license and
' login failures.
Imports InsERT
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ZmianaBazy True always shows both the configuration dialog and the login dialog. False
    ''' reuses a stored choice or the credentials FmKonfig already holds. lb starts True and is
    ''' changed only just before an End, so a normal return is True. Early SQL, database license or
    ''' login failures return False.
    ''' </summary>
    Private Function WyborBazy(ByVal ZmianaBazy As Boolean) As Boolean
        Dim lb As Boolean
        lb = True

        Dim FmKonfig As New fm_konfiguracja_bazy
        ' Resets the custom field labels to their templates before a database is chosen;
        ' load_initial_data later overwrites them with names from the chosen database.
        TwPolaWlasne = WzTwPolaWlasne
        KhPolaWlasne = WzKhPolaWlasne

        ' A False result from Init ends the program at once, before any dialog is shown.
        If Not FmKonfig.Init(Me, 0, Reg_Proj, Reg_Proj_XML, 1, "", "", "", False, fm_konfiguracja_bazy.ZapiszWybranaBazeEnum.NieZapisujWybranejBazy, "") Then
            'Jesli zwraca false to oznacza ze rejestr nie jest zapisany poprawnie i program nie bedzie pracowal
            End
        End If
        If ZmianaBazy Then
            FmKonfig.ShowDialog(Me)
        Else
            ' Without com_dll the dialog appears only when no database is already selected. With
            ' it, operator, password and warehouse are copied straight into Myconn. The positive
            ' user id then skips the login dialog below, and ComRun later keeps the Subiekt window
            ' visible.
            If Not FmKonfig.com_dll Then
                ComRun = False
                If String.IsNullOrEmpty(FmKonfig.SQLWybranaBaza) Then FmKonfig.ShowDialog(Me)
            Else
                Myconn.GTUserId = FmKonfig.com_GTUserID
                Myconn.GTUserNazwiskoImie = FmKonfig.com_GTUserNazwiskoImie
                Myconn.GTUserHaslo = FmKonfig.com_GTUserPasswd
                Myconn.GTMagazynId = FmKonfig.com_GTMagId
                ComRun = True
            End If
        End If

        ' fmResult False takes the Else branch, which ends the program.
        If FmKonfig.fmResult Then
            Myconn.GTNazwaPodmiotu = FmKonfig.SQLWybranyPodmiot
            Myconn.GTPodmiotIdx = FmKonfig.SQLIntWybranyPodmiot
            Myconn.SqlBaza = FmKonfig.SQLWybranaBaza
            Myconn.SqlLogin = FmKonfig.SQLServerLogin.Trim
            Myconn.SqlHaslo = FmKonfig.SQLServerHaslo
            Myconn.WinAuth = FmKonfig.SQLServerWinAuth
            Myconn.SqlSrv = FmKonfig.SQLServerNazwa.Trim
            Myconn.GTWersja = FmKonfig.SQLWersjaBazy
            ' Disposed only after every needed value has been copied into Myconn.
            FmKonfig.Dispose()

            ' Every later query uses Myconn.SqlConn, so SQL setup must succeed before the database
            ' license is read.
            If Not UstawSQL(Myconn, Reg_Proj, Me, "") Then
                ZamknijSQL()
                Return False
            End If

            If Not LicInfo.ReadLicenseDB(Myconn.SqlConn, False, "", False) Then
                Application.DoEvents()
                ZamknijSQL()
                Return False
            End If

            ' The login dialog runs when no operator is known yet or the user asked to change
            ' databases. A negative fmResult, or a failed Init, closes SQL and returns False.
            If (Myconn.GTUserId <= 0) Or ZmianaBazy = True Then
                Dim f_GT_Login As New GT_Login
                If f_GT_Login.Init(Myconn.SqlConn, Reg_Proj_XML, False, -1, "") Then
                    f_GT_Login.ShowDialog(Me)
                    If f_GT_Login.fmResult < 0 Then
                        ZamknijSQL()
                        Return False
                    End If
                    Myconn.GTUserNazwiskoImie = f_GT_Login.GTNazwiskoImie
                    Myconn.GTUserId = f_GT_Login.GTUserId
                    Myconn.GTUserHaslo = f_GT_Login.GTHaslo
                    Myconn.GTMagazynId = f_GT_Login.GTMagazynId
                    Myconn.GTKasaId = f_GT_Login.GTKasaId
                Else
                    ZamknijSQL()
                    Return False
                End If
            End If

            ' Sfera is started with the same server, database and operator as the SQL connection.
            ' With Windows authentication the SQL login and password are not passed.
            oGT = New InsERT.GT
            oSGT = Nothing

            Try
                oGT.Produkt = InsERT.ProduktEnum.gtaProduktSubiekt
                oGT.Serwer = Myconn.SqlSrv
                oGT.Baza = Myconn.SqlBaza
                oGT.Operator = Myconn.GTUserNazwiskoImie
                oGT.OperatorHaslo = Myconn.GTUserHaslo
                If Myconn.WinAuth Then
                    oGT.Autentykacja = InsERT.AutentykacjaEnum.gtaAutentykacjaWindows
                Else
                    oGT.Autentykacja = InsERT.AutentykacjaEnum.gtaAutentykacjaMieszana
                    oGT.Uzytkownik = Myconn.SqlLogin
                    oGT.UzytkownikHaslo = Myconn.SqlHaslo
                End If

                oSGT = oGT.Uruchom(0, 18) '2 + 16
                If Not IsNothing(oSGT) Then
                    oSGT.Okno.Widoczne = False
                End If

                ' Toggling TopMost brings this form forward so the error box is not hidden behind
                ' other windows, then the process ends.
                If IsNothing(oSGT) Then
                    Me.Activate()
                    Me.Show()
                    Me.BringToFront()
                    Me.TopMost = True
                    Application.DoEvents()
                    Me.TopMost = False
                    Application.DoEvents()
                    blad("Nie wybrano podmiotu mającego uruchomioną Sferę GT", Nothing)
                    End
                End If
            Catch ex As Exception
                blad("Błąd Sfery uruchomienia Insert GT", ex)
                oSGT = Nothing
                End
            End Try

            ' myConnection mirrors Myconn.SqlConn. create_table_twdp and the configuration object
            ' use it.
            myConnection = Myconn.SqlConn

            check_program_version()
            Me.Show()
            ' On a first run, writes a default configuration record with VBool1 False and VStr1
            ' empty.
            konf = New Konfiguracja_RALSAZA(myConnection, 1, ProgramNumer, Nothing)
            If Not konf.ConfigurationExists(Nothing) Then
                konf.VBool1 = False
                konf.VStr1 = ""
                konf.WriteConfig(Nothing, Nothing)
            End If

            ' A failed session registration still lets the user continue; the question defaults to
            ' No, which ends the program.
            If SetInsertGT_pd_Sesja(oSGT.OperatorId, pdSesjaApplicationId.Subiekt, myConnection) = False Then
                If MsgBox("Nie udało się poprawnie sesji połączeniowej z Subiektem GT. " +
                    "Niektóre obliczenia mogą nie być poprawne. Kontynuować ?",
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                         "Pytanie") = MsgBoxResult.No Then End
            End If
            set_program_active(False)
            ' lb is always True here, so in practice the status label and ustaw_bazy run.
            If Not lb Then
                ZamknijSQL()
            Else
                st_label.Text = "Zalogowano: " & Myconn.GTUserNazwiskoImie
                ustaw_bazy()
            End If

            ' A failed check against okNip turns on demo. A database whose NIP is 111-11-11-111
            ' also shows the demo label and sets WersjaUprawenien to 999.
            If Not SprawdzNip(Myconn.SqlConn, okNip, False, Nothing) Then demo = True

            If Not demo Then
                If SprawdzNip(Myconn.SqlConn, "111-11-11-111", False, Nothing) Then
                    lb_werDemo.Visible = True
                    WersjaUprawenien = 999
                    demo = True
                End If
            End If

            ' False here means the program may not run; the texts are templates whose <RegProj> and
            ' <DemoData> are filled in by the call.
            If Not Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(ProgramNumer, demo, WersjaDoPisania, WersjaUprawenien, Myconn.SqlConn, Reg_Proj, DemoData, Licencja_Numer, lb_werDemo, okNip, False,
                    "<c><b>Aktywowano czasową wersję próbną programu <RegProj></b><cr>Wersja DEMO aktywna do dnia: <DemoData><cr>Po minięciu okresu testowego funkcjonalność programu zostanie ograniczona do pracy z podmiotem DEMO o NIP 111-11-11-111",
                    "<c><b>Uruchomiono wersję testową programu.</b><cr>Program będzie działał bez ograniczeń do dnia: <DemoData>",
                    "<c><b>Uruchomiono wersję DEMO programu. Minął czas testowy.</b><cr>Program bez ograniczeń działa tylko z podmiotem DEMO o numerze NIP 111-11-11-111") Then
                ZamknijSQL()
                System.Windows.Forms.Application.DoEvents()
                End
            End If
        Else
            lb = False
            End
        End If

        myConnection = Myconn.SqlConn
        ' This runs after the demo checks and overrides them. An all-zero okNip, such as
        ' 000-000-00-00, or a ComRun start shows the Subiekt window, sets ISGETIT and clears demo.
        ' Otherwise the window stays hidden.
        If okNip.Replace("-", "") = "0000000000" Or ComRun Then
            Me.oSGT.Aplikacja.Okno.Widoczne = True
            ISGETIT = True
            demo = False
        Else
            Me.oSGT.Aplikacja.Okno.Widoczne = False
            ISGETIT = False
        End If

        check_program_version()
        Me.Show()
        ' Reapplies Subiekt window visibility using the same all-zero okNip test.
        set_program_active(False)

        ' The helper table must exist before the data load. Failure at either step closes SQL and
        ' ends the program.
        If Not create_table_twdp() Then
            ZamknijSQL()
            End
        End If
        If load_initial_data(0) = False Then
            ZamknijSQL()
            End
        End If

        GTMagazyn.Init(lk_magazyn, myConnection, 0, False)
        ' Registers cb_magazyn_SelectedIndexChanged to run whenever the warehouse selection
        ' changes.
        GTMagazyn.DodajUruchomienieProceduryPoZmianieMagazynu(Sub() Call Me.cb_magazyn_SelectedIndexChanged()) 'Dodatkowa procedura reagująca na zmiane magazynu
        ' Example: in March, 2000 + 3 × 200 = 2600; in December it is 4400.
        fakt_numer = 2000 + (DateAndTime.Month(Date.Today) * 200)

        Return lb
    End Function

    ''' <summary>
    ''' Order matters here. Culture and the license file come first, then the update checker, which
    ''' needs LicInfo. The database session follows, and the configuration is read only once the
    ''' database is ready. oSGT is cleared so WyborBazy starts without a previous Sfera object.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Application.DoEvents()
        culture = Globalization.CultureInfo.CreateSpecificCulture("pl-PL")
        info_stop()

        If Not LicInfo.ReadLicense("", False) Then
            Application.DoEvents()
            End
        End If
        Me.Activate()
        Me.Refresh()

        Application.DoEvents()

        Me.NowaWersja.Init(Reg_Proj_Update_Url, Reg_Proj_XML, 7, True, PomocToolStripMenuItem, pgBar, pb_NowaWersja, s_label, MinWersjaUprawenien, Reg_Proj_WersjaInt, "Subiekt", LicInfo)
        LicInfo.SetUpMenu(PomocToolStripMenuItem)

        oSGT = Nothing

        If Not WyborBazy(False) Then
            ZamknijSQL()
            Application.DoEvents()
            End
        End If

        fm_konfiguracja.init_xml()
        fm_konfiguracja.ReadConfigKey(0)
    End Sub

    ''' <summary>
    ''' A failed probe select on the helper table means the table is missing. Only a Yes answer
    ''' creates it; No or Cancel, with Cancel as the default, closes the connection and ends the
    ''' program.
    ''' </summary>
    Private Function create_table_twdp() As Boolean

        Dim lb As Boolean = True

        Dim instr As String
        Dim dt, dt1 As New DataTable
        Dim trans As SqlClient.SqlTransaction = Nothing

        Me.Activate()
        Me.BringToFront()
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False
        Application.DoEvents()

        If Not Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, True, dt, "Select * from dbo.ralsaza_twdp_dopasuj", Nothing, Nothing, 1500, Nothing) Then
            If MsgBox("Nie znaleziono tabel programu w bazie Insert GT. Czy utworzyć nowe ?" + vbCrLf +
                      "Uwaga jesli program już działa od jakiegoś czasu, należy anulować" + vbCrLf +
                      "i skontaktować się z serwisem.",
                      MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton3, "Dystrybutor GT") <> MsgBoxResult.Yes Then
                myConnection.Close()
                myConnection.Dispose()
                End
            End If

            Dim myupdatecmd As New SqlClient.SqlCommand

            Try
                myupdatecmd.Connection = myConnection
                ' The drop-if-exists, the create and the primary key all run in one transaction,
                ' so an error rolls back the partial table and returns False.
                trans = myConnection.BeginTransaction

                myupdatecmd.CommandTimeout = 300
                myupdatecmd.Transaction = trans
                myupdatecmd.CommandType = CommandType.Text
                instr = "if exists (select * from sysobjects where id = object_id('[dbo].[ralsaza_twdp_dopasuj]') and xtype = 'U')"
                instr = instr & "drop table [dbo].[ralsaza_twdp_dopasuj]" & vbNewLine
                instr = instr & "CREATE TABLE [dbo].[ralsaza_twdp_dopasuj] ("
                instr = instr & "[twdp_id] [int] NOT NULL ,"
                instr = instr & "[twdp_symbol_kh] [varchar] (30) NOT NULL ,"
                instr = instr & "[twdp_nazwa_kh] [varchar] (70) NOT NULL ,"
                instr = instr & "[twdp_twid] [int] NOT NULL"
                instr = instr & ") ON [PRIMARY]" & vbNewLine
                myupdatecmd.CommandText = instr
                myupdatecmd.ExecuteNonQuery()

                instr = "ALTER TABLE [dbo].[ralsaza_twdp_dopasuj] ADD" & vbNewLine
                instr = instr & "CONSTRAINT [PK___twdp_id] PRIMARY KEY  CLUSTERED ([twdp_id])  ON [PRIMARY]" & vbNewLine
                myupdatecmd.CommandText = instr
                myupdatecmd.ExecuteNonQuery()

                trans.Commit()
                lb = True

            Catch ex As Exception
                trans.Rollback()
                blad("Błąd podczas tworzenia tabel powiązań kodów", Nothing)
                lb = False
            End Try
            myupdatecmd.Dispose()
        End If

        ' Runs on every start, not only after creation, so a missing ins_ident row for the table
        ' is added with starting value 1. A failed lookup returns False.
        If sql_Select(Myconn.SqlConn, True, dt1, "SELECT * FROM dbo.ins_ident WHERE ido_nazwa='ralsaza_twdp_dopasuj'", "Błąd podczas dodawania wpisów do tabli ID", Nothing, 1500, Nothing) Then
            If dt1.Rows.Count = 0 Then
                Dim myupdatecmd As New SqlClient.SqlCommand

                Try
                    myupdatecmd.Connection = myConnection
                    myupdatecmd.CommandTimeout = 300
                    myupdatecmd.CommandType = CommandType.Text
                    myupdatecmd.CommandText = "INSERT INTO ins_ident (ido_wartosc, ido_nazwa, ido_minIdValue) VALUES (1, 'ralsaza_twdp_dopasuj', 0)"
                    myupdatecmd.ExecuteNonQuery()
                Catch ex As Exception
                    blad("Błąd podczas dodawania wpisów do tabli ID", ex)
                    lb = False
                End Try
                myupdatecmd.Dispose()
            End If
        Else
            lb = False
        End If

        Try
            ' Both tables are released however the steps above ended; Dispose errors are ignored.
            If Not IsNothing(dt) Then dt.Dispose()
        Catch ex As Exception
        End Try
        Try
            If Not IsNothing(dt1) Then dt1.Dispose()
        Catch ex As Exception
        End Try

        Return lb
    End Function

    ''' <summary>
    ''' Uses the current GTMagazyn.MagazynId in both queries. The inner joins drop goods that lack a
    ''' stock row for that warehouse, a price row or a purchase VAT rate. tw_update and tw_new are
    ''' added as constant 0 columns, and twct holds symbol, name and stock sorted by symbol.
    ''' </summary>
    Public Shared Function ReloadTowary() As Boolean
        Dim lb As Boolean = True

        lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtTowary, "SELECT tw_id, tw_rodzaj, tw_symbol, tw_nazwa, tw_opis, tw_DostSymbol, vat_Stawka as tw_vat, tw_idVatZak as tw_idVAT, " +
                                      "tw_PodstKodKresk, tc_CenaNetto0, tw_JednMiary, tw_Pole1, tw_Pole2, tw_Pole3, tw_Pole4, tw_Pole5, tw_Pole6, tw_Pole7, tw_Pole8, st_stan, 0 as tw_update, 0 as tw_new, tw_MechanizmPodzielonejPlatnosci, tw_GrupaJpkVat " +
                                      "FROM dbo.tw__Towar T INNER JOIN dbo.sl_StawkaVAT V ON V.vat_id=T.tw_idVatZak INNER JOIN dbo.tw_Stan S ON (S.st_MagId=" + GTMagazyn.MagazynId.ToString + "  and S.st_TowId=T.tw_id)" +
                                      " INNER JOIN dbo.tw_Cena C ON T.tw_id=C.tc_IdTowar", "Błąd ustawienia odczytu danych towarów.", Nothing, 1500, Nothing)
        ' Each query receives the result flag of the previous one and its own result replaces it.
        lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, twct, "SELECT tw_symbol, tw_nazwa, st_stan FROM tw_Stan, tw__towar WHERE st_MagId=" + GTMagazyn.MagazynId.ToString + " AND st_TowId=tw_id ORDER BY tw_symbol", "Błąd ustawienia odczytu danych towarów.", Nothing, 1500, Nothing)
        Return lb
    End Function


    'All - Wszystkie na raz, = 0
    'Products - Tylko Produkty = 1
    'Firmy - Tylko firmy = 2
    'Parametry cen towarów = 3
    'Dane podmiotu = 4
    'Ceny towarów = 5
    'Ustawienia VAT'u i formy płatności = 6
    Friend Function load_initial_data(ByVal co As Byte) As Boolean
        ' co selects which group to load, as listed above; 0 loads all of them. The one dt is
        ' reused for every small lookup, and lb flows into each next sql_Select call.
        Dim dt As New DataTable, lb As Boolean = True

        If co = 0 Or co = 1 Then
            'dane produktów
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, dt, "SELECT twp_Nazwa1, twp_Nazwa2, twp_Nazwa3, twp_Nazwa4, twp_Nazwa5, twp_Nazwa6, twp_Nazwa7, twp_Nazwa8 from tw_parametr", "Błąd odczytu ustawień danych pól własnych towarów.", Nothing, 1500, Nothing)
            TwPolaWlasne = WzTwPolaWlasne
            If lb Then
                If dt.Rows.Count = 0 Then
                    blad("Błąd odczytu ustawień danych pól własnych towarów.", Nothing)
                    lb = False
                    TwPolaWlasne = WzTwPolaWlasne
                Else
                    For i As Byte = 1 To 8
                        ' Builds the label for array index i-1. Example: twp_Nazwa3 = "Kolor"
                        ' gives "Pole Własne 3: Kolor". A null or blank name gives just "Pole
                        ' Własne 3".
                        TwPolaWlasne(i - 1) = "Pole Własne " + i.ToString + If(IsDBNull(dt.Rows(0)("twp_Nazwa" + i.ToString)), "", If(dt.Rows(0)("twp_Nazwa" + i.ToString).ToString.Trim.Length > 0, ": " + dt.Rows(0)("twp_Nazwa" + i.ToString), ""))
                    Next
                End If
            End If


            'dane kontrahentow
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, dt, "SELECT khp_Nazwa1, khp_Nazwa2, khp_Nazwa3, khp_Nazwa4, khp_Nazwa5, khp_Nazwa6, khp_Nazwa7, khp_Nazwa8 from kh_parametrG", "Błąd ustawienia odczytu danych pól własnych kontrahentów.", Nothing, 1500, Nothing)
            KhPolaWlasne = WzKhPolaWlasne
            If lb Then
                If dt.Rows.Count = 0 Then
                    blad("Błąd ustawienia odczytu danych pól własnych kontrahentów.", Nothing)
                    lb = False
                    KhPolaWlasne = WzKhPolaWlasne
                Else
                    For i As Byte = 1 To 8
                        KhPolaWlasne(i - 1) = "Pole Własne " + i.ToString + If(IsDBNull(dt.Rows(0)("khp_Nazwa" + i.ToString)), "", If(dt.Rows(0)("khp_Nazwa" + i.ToString).ToString.Trim.Length > 0, ": " + dt.Rows(0)("khp_Nazwa" + i.ToString), ""))
                    Next
                End If
            End If

            ' Runs only after the custom field reads succeeded. stawka_vat keeps its previous
            ' value when the row or symbol is missing.
            If lb Then
                lb = sql_Select(Myconn.SqlConn, lb, dt, "SELECT vat_id, vat_symbol, vat_stawka FROM dbo.tw_Parametr INNER JOIN dbo.sl_stawkaVAT ON twp_StawkaVAT=vat_id WHERE twp_id=1", "Błąd odczytu domyślnej stawki VAT", Nothing, 1500, Nothing)
                If lb Then
                    If dt.Rows.Count >= 1 Then
                        If Not IsDBNull(dt.Rows(0)("vat_symbol")) Then stawka_vat = dt.Rows(0)("vat_symbol")
                    End If
                End If
            End If

            If lb Then
                lb = sql_Select(Myconn.SqlConn, lb, dt, "SELECT dkp_InsxTwSortuj, dkp_InsxTwWarunekAnd, dkp_InsxLiczbaPozTw, dkp_InsxTwBezZerowych, dkp_InsxTwRezerwacje FROM dbo.dok_Parametr WHERE dkp_Typ=1 and dkp_Podtyp=0", "Błąd odczytu parametrów instynktu", Nothing, 1500, Nothing)
                If lb Then
                    If dt.Rows.Count >= 1 Then
                        ' Each setting is changed only when its column is not null, so the earlier
                        ' value stays otherwise.
                        If Not IsDBNull(dt.Rows(0)("dkp_InsxTwSortuj")) Then insx_sort = CBool(dt.Rows(0)("dkp_InsxTwSortuj"))
                        If Not IsDBNull(dt.Rows(0)("dkp_InsxTwWarunekAnd")) Then insx_and = CBool(dt.Rows(0)("dkp_InsxTwWarunekAnd"))
                        If Not IsDBNull(dt.Rows(0)("dkp_InsxLiczbaPozTw")) Then insx_count = CInt(dt.Rows(0)("dkp_InsxLiczbaPozTw"))
                        If Not IsDBNull(dt.Rows(0)("dkp_InsxTwBezZerowych")) Then insx_dostepne = CBool(dt.Rows(0)("dkp_InsxTwBezZerowych"))
                        If Not IsDBNull(dt.Rows(0)("dkp_InsxTwRezerwacje")) Then insx_rezerwacja = CBool(dt.Rows(0)("dkp_InsxTwRezerwacje"))
                    End If
                End If
            End If
        End If

        If co = 0 Or co = 2 Then
            'dane kontrahentow
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtFirmy, "SELECT * from kh__kontrahent", "Błąd ustawienia odczytu danych kontrahentów.", Nothing, 1500, Nothing)
        End If
        If co = 6 Or co = 0 Then
            'stawki VAT i formy płatności

            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DTVat, "SELECT * from dbo.sl_StawkaVAT WHERE vat_CzyWidoczna=1", "Błąd ładowania danych stawek VAT.", Nothing, 1500, Nothing)
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtPlatn, "SELECT * from dbo.sl_FormaPlatnosci", "Błąd ładowania danych form płatności.", Nothing, 1500, Nothing)
        End If

        If co = 0 Or co = 3 Then
            'parametry cen towarów
            idhurt = -1 : idspec = -1 : iddetal = -1
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtTw_ceny_opis, "SELECT * from tw_parametr", "Błąd ustawienia odczytu danych parametrów cen towarów.", Nothing, 1500, Nothing)
            If lb Then
                If DtTw_ceny_opis.Rows.Count >= 1 Then
                    With DtTw_ceny_opis.Rows(0)
                        Dim symb As String
                        For i As Byte = 1 To 10
                            symb = .Item("twp_NazwaCeny" + i.ToString.Trim).ToString.ToUpper
                            If symb = "hurtowa".ToUpper Then
                                idhurt = i
                            End If
                            If symb = "specjalna".ToUpper Then
                                idspec = i
                            End If
                            If symb = "detaliczna".ToUpper Then
                                iddetal = i
                            End If
                        Next
                    End With
                End If
            End If
            'dane towarow
            lb = ReloadTowary() And lb
        End If

        If co = 0 Or co = 4 Then
            'podmiot (TYLKO JEDEN REKORD INACZEJ BLAD !!!)
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtOodmiot, "SELECT pd_licEmail, adr_Nazwa, adr_NazwaPelna, adr_Adres, adr_Kod, adr_Miejscowosc, pd_NIPUE, pd_OpisDzialalnosci as ILNSeller, adr_nip, pd_TypKsiegowosci, pa_KodPanstwaUE as adr_Panstwo from sl_Panstwo, adr__Ewid, pd__podmiot where adr_id=1 And adr_TypAdresu=8 And adr_IdPanstwo=pa_Id", "Błąd ładowania danych podmiotów.", Nothing, 1500, Nothing)
        End If

        If co = 5 Or co = 0 Then
            lb = Wspolne_RALSAZA.sql_Select(Myconn.SqlConn, lb, DtTw_ceny, "SELECT * from tw_cena", "Błąd ładowania danych cen towarow.", Nothing, 1500, Nothing)
        End If

        ' Checked for every co value, using whatever DtOodmiot currently holds. Anything but one
        ' row closes SQL and ends the program. An error while setting the title also ends it.
        If DtOodmiot.Rows.Count = 1 Then
            Try
                Me.Text = "Dystrybutor GT  -  " + oSGT.PodmiotNazwa
            Catch ex As Exception
                blad("Błąd ustawienia nazwy podmiotu.", ex)
                End
            End Try
        Else
            ' The error box appears only when a load failed; a row-count mismatch with lb True
            ' ends silently.
            If Not lb Then blad("Błąd w danych podmiotu w Subiekcie", Nothing)
            ZamknijSQL()
            End
        End If

        Return lb
    End Function

    Private Sub Form1_Close(sender As Object, e As EventArgs) Handles Me.FormClosed
        ' Closing the form always closes the SQL session.
        ZamknijSQL()
    End Sub

    ''' <summary>
    ''' False shows and activates the Subiekt application only for an all-zero okNip and hides it
    ''' otherwise. True shows Sfera's window and brings its process forward. Errors are ignored and
    ''' the result is always True.
    ''' </summary>
    Public Function set_program_active(ByVal SubiektGT As Boolean) As Boolean
        If Not SubiektGT Then
            If okNip.Replace("-", "") = "0000000000" Then
                Try
                    oSGT.Aplikacja.Okno.Widoczne = True
                    oSGT.Okno.Aktywuj()
                    AppActivate(oSGT.IdentyfikatorProcesu)
                Catch ex As Exception
                End Try
            Else
                Try
                    oSGT.Aplikacja.Okno.Widoczne = False
                Catch ex As Exception
                End Try
            End If
        Else
            Try
                oSGT.Okno.Widoczne = True
                oSGT.Okno.Aktywuj()
                AppActivate(oSGT.IdentyfikatorProcesu)
            Catch ex As Exception
            End Try
        End If
        Return True
    End Function

End Class
