Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports telnoro
Imports Xunit

''' <summary>The settings file and the settings dialog (Dane → Konfiguracja).</summary>
Public Class UstawieniaTests
    Private Shared ReadOnly Property Konfig As fm_konfiguracja
        Get
            Return telnoro.My.MyProject.Forms.fm_konfiguracja
        End Get
    End Property

    Private Shared Function Wartosc(nazwa As String) As String
        Dim doc As New XmlDocument
        doc.Load(PlikUstawien)
        Return FindDataXml(FindDataSubXml(doc.DocumentElement, "Konfiguracja"), nazwa)
    End Function

    <Fact>
    Public Sub KonfiguracjaZMenuZapisujeAAnulowanieNieZmienia()
        Dim f = Uruchom()
        Try
            ' Save: one symbol typed, one picked from Subiekt's contractor list (shown from a background thread), the web login.
            Dialog = Sub(okno)
                         If TypeOf okno Is fm_konfiguracja Then
                             Dim k = DirectCast(okno, fm_konfiguracja)
                             k.BeginInvoke(Sub()
                                               k.tx_torsalin.Text = "TORS-2" : k.tx_ab.Text = "AB-2"
                                               k.inc_login.Text = "uzytkownik" : k.inc_haslo.Text = "Tajne#Haslo 7"
                                               k.bt_yamo.PerformClick()
                                               k.bt_ZapiszKonfig.PerformClick()
                                           End Sub)
                         Else
                             okno.Invoke(Sub()
                                             Dim g = okno.Controls.OfType(Of DataGridView)().First()
                                             g.ClearSelection()
                                             g.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("Symbol").Value.ToString() = "ALSO").Selected = True
                                             okno.DialogResult = DialogResult.OK
                                         End Sub)
                         End If
                     End Sub
            NaUI(Sub() f.mnu_konfiguracja.PerformClick())
            Assert.Equal("TORS-2", Form1.torsalin_symbol)
            Assert.Equal("ALSO", Form1.yamo_symbol)
            Assert.Equal("AB-2", Form1.ab_symbol)
            Assert.Equal("Tajne#Haslo 7", Form1.Torsalin_password)
            ' The backslashed path lands, under MONO_IOMAP=all, on the same file; the password is kept coded there.
            Assert.Equal("ALSO", Wartosc("Yamo_Symbol"))
            Assert.NotEqual("Tajne#Haslo 7", Wartosc("DorroTor_Passwd"))
            Form1.Torsalin_password = ""
            ' Reading the file at start, and the start's check that it exists, report success.
            NaUI(Sub()
                     Assert.True(Konfig.ReadConfigKey(0))
                     Assert.True(Konfig.init_xml())
                 End Sub)
            Assert.Equal("Tajne#Haslo 7", Form1.Torsalin_password)

            ' Cancel leaves the program's values and the file as they were.
            Dim przed = File.ReadAllText(PlikUstawien)
            Dialog = Sub(okno)
                         Dim k = DirectCast(okno, fm_konfiguracja)
                         k.tx_torsalin.Text = "INNY"
                         k.bt_anuluj.PerformClick()
                     End Sub
            NaUI(Sub() f.mnu_konfiguracja.PerformClick())
            Assert.Equal("TORS-2", Form1.torsalin_symbol)
            Assert.Equal(przed, File.ReadAllText(PlikUstawien))
        Finally
            Dialog = Nothing
            ZapiszUstawienia()
            NaUI(Sub() Konfig.ReadConfigKey(0))
        End Try
    End Sub

    <Fact>
    Public Sub PierwszyStartHasloIObcyPlik()
        Uruchom()
        Try
            ' First start: init_xml writes the defaults and offers the dialog (cancelled here).
            File.Delete(PlikUstawien)
            Dialog = Sub(okno) DirectCast(okno, fm_konfiguracja).bt_anuluj.PerformClick()
            NaUI(Sub() Konfig.init_xml())
            Assert.Equal("8", Wartosc("Gwarancja_Pole"))
            Assert.Equal("", Form1.torsalin_symbol)
            Assert.Equal("", Form1.Torsalin_password)

            ' The password coding: random each time, decoded back (up to 40 characters).
            For Each haslo In {"", "a", "Zaq1@wsx ~}", New String("x"c, 45)}
                Dim kod = CStr(Wywolaj(Konfig, "Lpasscode", haslo))
                Assert.Equal(Left(haslo, 40), Konfig.Lpassdecode(kod))
            Next

            ' A file that is not the program's, and one that is not XML: the program says so and keeps its values.
            ZapiszUstawienia()
            NaUI(Sub() Konfig.ReadConfigKey(0))
            Komunikaty.Clear()
            File.WriteAllText(PlikUstawien, "<Ustawienia><Konfiguracja><Torsalin_Symbol>X</Torsalin_Symbol></Konfiguracja></Ustawienia>")
            NaUI(Sub() Assert.False(Konfig.ReadConfigKey(0)))
            File.WriteAllText(PlikUstawien, "to nie XML")
            NaUI(Sub() Assert.False(Konfig.ReadConfigKey(0)))
            Assert.Contains(Komunikaty, Function(k) k.Contains("Podany plik nie jest plikiem konfiguracyjnym programu: "))
            Assert.Contains(Komunikaty, Function(k) k.Contains("Błąd ładowania pliku konfiguracyjnego xml: "))
            Assert.Equal("TORSALIN", Form1.torsalin_symbol)
        Finally
            Dialog = Nothing
            ZapiszUstawienia()
            NaUI(Sub() Konfig.ReadConfigKey(0))
        End Try
    End Sub
End Class
