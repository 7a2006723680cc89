Imports telnoro
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub MainWindowIsReadyBehindTheLicenceChecks()
        Dim f = Uruchom()
        NaUI(Sub()
                 Assert.Equal("Dystrybutor GT  -  DEMO", f.Text)
                 Assert.True(f.lb_werDemo.Visible)
                 ' Uruchom sets demo when the seeded entity's NIP does not match okNip, or when it
                 ' matches 111-11-11-111; in that second case it also shows lb_werDemo.
                 Assert.True(Form1.demo)
                 Assert.Equal("Magazyn: MAG - Magazyn główny", f.lk_magazyn.Text)
                 ' The symbol comes from the settings file that ZapiszUstawienia writes, which
                 ' ReadConfigKey(0) reads back at the end of the start.
                 Assert.Equal("TORSALIN", Form1.torsalin_symbol)
                 Assert.Equal(7, Form1.DtFirmy.Rows.Count)
                 Assert.Equal(1, Form1.DtOodmiot.Rows.Count)
                 ' The goods of the chosen warehouse, as every import reloads them first.
                 Assert.True(f.load_initial_data(3))
                 Assert.Contains(Form1.DtTowary.Rows.Cast(Of DataRow)(), Function(r) r("tw_PodstKodKresk").ToString() <> "")
             End Sub)
    End Sub
End Class
