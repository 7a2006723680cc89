Imports System.IO
Imports telnoro
Imports TelnoRoCom
Imports Xunit

''' <summary>
''' Starts the program behind its licence checks: the main form (My.Forms' default instance, which
''' the other forms reach as Form1) and the steps WyborBazy takes after ReadLicenseDB, through the
''' program's own members, on the SQL Server and Sfera stand-ins.
''' </summary>
Public Module Uruchomienie
    Private uruchomiono As Boolean

    Public ReadOnly Property PlikUstawien As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "GET IT", "TelnoRo", "telnoro.xml")
        End Get
    End Property

    ''' <summary>The default instance of the main form.</summary>
    Public ReadOnly Property Glowne As Form1
        Get
            Return telnoro.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>Writes the program's settings file with each distributor's contractor symbol from the seed.</summary>
    Public Sub ZapiszUstawienia(Optional dodatkowe As String = "")
        Directory.CreateDirectory(Path.GetDirectoryName(PlikUstawien))
        File.WriteAllText(PlikUstawien, "<TelnoRo><Konfiguracja>" &
            "<Torsalin_Symbol>TORSALIN</Torsalin_Symbol><Action_Symbol>ACTION</Action_Symbol><Max_Symbol>MAXCOMP</Max_Symbol>" &
            "<ABCData_Symbol>ALSO</ABCData_Symbol><Yamo_Symbol>YAMO</Yamo_Symbol><AB_Symbol>AB</AB_Symbol>" &
            "<Gwarancja_Pole>8</Gwarancja_Pole><Wybor_Towarow>0</Wybor_Towarow>" &
            "<MaxListaFS>http://127.0.0.1:18732/api/invoices</MaxListaFS><MaxFaktura>http://127.0.0.1:18732/api/invoice</MaxFaktura>" &
            "<TowaryPrzepisujSymbol>0</TowaryPrzepisujSymbol><TowaryPrzepisujEAN>0</TowaryPrzepisujEAN><TowaryMapujEAN>0</TowaryMapujEAN>" &
            dodatkowe & "</Konfiguracja></TelnoRo>")
    End Sub

    ''' <summary>Runs the start once per test run; later calls only return the main form.</summary>
    Public Function Uruchom() As Form1
        Dim f As Form1 = Nothing
        NaUI(Sub()
                 f = Glowne
                 If uruchomiono Then Return
                 ZapiszUstawienia()
                 ' The licence checks of Form1_Shown are where the test begins behind: the window is shown without them.
                 GetType(Windows.Forms.Form).GetEvent("Shown").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, "Form1_Shown"))
                 f.Show()
                 ' What Form1_Shown does before the licence check.
                 f.GetType().GetField("culture", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, Globalization.CultureInfo.CreateSpecificCulture("pl-PL"))
                 Wywolaj(f, "info_stop")
                 With Form1.Myconn
                     .SqlSrv = "127.0.0.1" : .SqlBaza = "DEMO" : .SqlLogin = "sa" : .SqlHaslo = "Sfera2026" : .WinAuth = False
                     .GTUserNazwiskoImie = "Szef" : .GTUserHaslo = "szef" : .GTUserId = 1 : .GTMagazynId = 1
                 End With
                 Assert.True(UstawSQL(Form1.Myconn, Form1.Reg_Proj, f, ""))

                 Form1.oGT = New InsERT.GT With {.Produkt = InsERT.ProduktEnum.gtaProduktSubiekt, .Serwer = Form1.Myconn.SqlSrv,
                     .Baza = Form1.Myconn.SqlBaza, .Operator = Form1.Myconn.GTUserNazwiskoImie, .OperatorHaslo = Form1.Myconn.GTUserHaslo,
                     .Autentykacja = InsERT.AutentykacjaEnum.gtaAutentykacjaMieszana, .Uzytkownik = "sa", .UzytkownikHaslo = "Sfera2026"}
                 Form1.oSGT = Form1.oGT.Uruchom(0, 18)
                 Form1.oSGT.Okno.Widoczne = False
                 Form1.myConnection = Form1.Myconn.SqlConn

                 Wywolaj(f, "check_program_version")
                 Form1.konf = New Konfiguracja_RALSAZA(Form1.myConnection, 1, Form1.ProgramNumer, Nothing)
                 If Not Form1.konf.ConfigurationExists(Nothing) Then
                     Form1.konf.VBool1 = False
                     Form1.konf.VStr1 = ""
                     Form1.konf.WriteConfig(Nothing, Nothing)
                 End If
                 Assert.True(SetInsertGT_pd_Sesja(Form1.oSGT.OperatorId, pdSesjaApplicationId.Subiekt, Form1.myConnection))
                 Wywolaj(f, "set_program_active", False)
                 Wywolaj(f, "ustaw_bazy")
                 If Not SprawdzNip(Form1.Myconn.SqlConn, Form1.okNip, False, Nothing) Then Form1.demo = True
                 If Not Form1.demo AndAlso SprawdzNip(Form1.Myconn.SqlConn, "111-11-11-111", False, Nothing) Then
                     f.lb_werDemo.Visible = True
                     Form1.WersjaUprawenien = 999
                     Form1.demo = True
                 End If
                 Assert.True(Konfiguracja_RALSAZA.SprawdzWersjaDemoCzasowa(Form1.ProgramNumer, Form1.demo, Form1.WersjaDoPisania, Form1.WersjaUprawenien,
                     Form1.Myconn.SqlConn, Form1.Reg_Proj, Form1.DemoData, Form1.Licencja_Numer, f.lb_werDemo, Form1.okNip, False, "<c>a", "<c>b", "<c>c"))
                 Form1.oSGT.Aplikacja.Okno.Widoczne = False
                 ' The seeded database has no mapping table yet: the user agrees to create it.
                 Odpowiedzi.Enqueue(Windows.Forms.DialogResult.Yes)
                 Assert.True(CBool(Wywolaj(f, "create_table_twdp")))
                 Odpowiedzi.Clear()
                 Assert.True(f.load_initial_data(0))
                 Form1.GTMagazyn.Init(f.lk_magazyn, Form1.myConnection, 0, False)
                 Form1.GTMagazyn.DodajUruchomienieProceduryPoZmianieMagazynu(Sub() Wywolaj(f, "cb_magazyn_SelectedIndexChanged"))
                 Form1.fakt_numer = 2000 + (DateAndTime.Month(Date.Today) * 200)
                 telnoro.My.MyProject.Forms.fm_konfiguracja.init_xml()
                 telnoro.My.MyProject.Forms.fm_konfiguracja.ReadConfigKey(0)
                 uruchomiono = True
             End Sub)
        Return f
    End Function
End Module
