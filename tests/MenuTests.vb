Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports telnoro
Imports TelnoRoCom
Imports Xunit

''' <summary>The main window's warehouse link, reload link, Help menu and exit.</summary>
Public Class MenuTests
    ''' <summary>
    ''' Raises the link's protected OnLinkClicked through reflection, as a mouse click would. It
    ''' passes the label's first link, so a label with no links fails on Links(0) before anything is
    ''' clicked.
    ''' </summary>
    Private Shared Sub Kliknij(lk As LinkLabel)
        Wywolaj(lk, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lk.Links(0)))
    End Sub

    ''' <summary>Picks the warehouse from the link's menu as a user does.</summary>
    Private Shared Sub WybierzMagazyn(f As Form1, nr As Integer)
        Kliknij(f.lk_magazyn)
        ' The click on lk_magazyn opens a context menu held in the private "menu" field of the
        ' shared GTMagazyn object. The item at index nr is clicked and the menu is then closed so
        ' it does not stay open for the next step. Index 0 gives warehouse 1 and index 1 gives
        ' warehouse 2, as the assertions below show.
        Dim menu = DirectCast(Pole(Form1.GTMagazyn, "menu"), ContextMenuStrip)
        menu.Items(nr).PerformClick()
        menu.Close()
    End Sub

    <Fact>
    Public Sub ZmianaMagazynuIOdswiezenieCzytajaJegoStany()
        Dim f = Uruchom()
        Dim stany As New Dictionary(Of Integer, Decimal)
        For Each m In {1, 2}
            ' The stock of product 1 in each warehouse is read straight from the database. The
            ' test needs the two numbers to differ, or a reload of the wrong warehouse could not
            ' be told from the right one.
            stany(m) = CDec(Wartosc("SELECT st_Stan FROM tw_Stan WHERE st_TowId=1 AND st_MagId=@p0", m))
        Next
        Assert.NotEqual(stany(1), stany(2))
        ' Reads product 1's stock from the form's shared DtTowary rather than from the database,
        ' so it shows what the last data load brought in.
        Dim stan = Function() CDec(Form1.DtTowary.Select("tw_id=1")(0)("st_stan"))
        Try
            NaUI(Sub()
                     WybierzMagazyn(f, 1)
                     Assert.Equal(2, Form1.oSGT.MagazynId)
                     Assert.Equal("Magazyn: MAG2 - Magazyn pomocniczy", f.lk_magazyn.Text)
                     ' "Odśwież dane konfiguracyjne" reloads the data, goods with the chosen warehouse's stock.
                     Kliknij(f.LinkLabel1)
                     ' After the reload link, DtTowary must carry warehouse 2's stock, not the
                     ' stock it held before the switch.
                     Assert.Equal(stany(2), stan())
                     WybierzMagazyn(f, 0)
                     Assert.Equal(1, Form1.oSGT.MagazynId)
                     ' Switching back is checked through a direct load_initial_data(3), the same
                     ' reload the other tests call. It returns True when the load succeeds and
                     ' must bring warehouse 1's stock back.
                     Assert.True(f.load_initial_data(3))
                     Assert.Equal(stany(1), stan())
                 End Sub)
        Finally
            ' Form1's warehouse is shared by every test using the same form. A failure partway
            ' would leave warehouse 2 chosen, so this puts warehouse 1 back whenever GTMagazyn
            ' reports another one.
            NaUI(Sub() If Form1.GTMagazyn.MagazynId <> 1 Then WybierzMagazyn(f, 0))
        End Try
    End Sub

    ''' <summary>The manual missing is skipped; lying beside the program it is handed to the desktop's opener.</summary>
    Private Shared Sub Instrukcja(f As Form1, katalog As String)
        Dim pdf = Path.Combine(katalog, "Instrukcja do Dystrybutor GT.pdf")
        Dim utworzony = katalog
        ' Climbs to the highest missing ancestor of katalog, so cleanup can remove everything this
        ' test creates. Example: katalog /a/b/c with only /a existing stops at /a/b. If katalog
        ' already exists, utworzony stays katalog but nothing is deleted, because nowy is False.
        Do Until Directory.Exists(Path.GetDirectoryName(utworzony))
            utworzony = Path.GetDirectoryName(utworzony)
        Loop
        Dim nowy = Not Directory.Exists(katalog)
        ' The desktop's opener, replaced by one that notes what it was given.
        Dim otwieracz = Path.Combine(Path.GetTempPath(), "telnoro-xdg")
        Directory.CreateDirectory(otwieracz)
        ' The script writes its first argument to a file named "otwarto" beside itself. The quotes
        ' around $1 keep a path with spaces as one argument.
        File.WriteAllText(Path.Combine(otwieracz, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & otwieracz & "/otwarto""" & vbLf)
        ' The script must be executable before the menu click, hence chmod with a wait for it to
        ' finish.
        Process.Start("chmod", "+x """ & otwieracz & "/xdg-open""").WaitForExit()
        Dim sciezka = Environment.GetEnvironmentVariable("PATH")
        ' Prepending to PATH makes this opener found before the system's. The ":" separator means
        ' this setup works only on Unix-like systems.
        Environment.SetEnvironmentVariable("PATH", otwieracz & ":" & sciezka)
        Try
            NaUI(Sub() f.InstrukacjaObsługiToolStripMenuItem.PerformClick())
            Assert.Empty(Komunikaty)
            ' With no manual present, the click shows no message and never calls the opener.
            Assert.False(File.Exists(Path.Combine(otwieracz, "otwarto")))
            Directory.CreateDirectory(katalog)
            ' Only a PDF header is written; the fake opener receives just the path and never reads
            ' the file.
            File.WriteAllText(pdf, "%PDF-1.4")
            NaUI(Sub() f.InstrukacjaObsługiToolStripMenuItem.PerformClick())
            ' The opener runs as a separate process, so the test polls for its output for up to 50
            ' × 100 ms, about five seconds.
            For i = 1 To 50
                If File.Exists(Path.Combine(otwieracz, "otwarto")) Then Exit For
                Thread.Sleep(100)
            Next
            ' Trim drops the newline that echo appends.
            Assert.Equal(pdf, File.ReadAllText(Path.Combine(otwieracz, "otwarto")).Trim)
        Finally
            Environment.SetEnvironmentVariable("PATH", sciezka)
            File.Delete(pdf)
            ' Only a directory tree that did not exist before the test is removed; an existing
            ' program directory is left alone.
            If nowy AndAlso Directory.Exists(utworzony) Then Directory.Delete(utworzony, True)
            Directory.Delete(otwieracz, True)
        End Try
    End Sub

    <Fact>
    Public Sub MenuPomocy()
        Dim f = Uruchom()
        ' The manual: the program looks beside its own command line, here the test runner's; one over 230 characters it refuses.
        Dim linia = Environment.CommandLine.Replace("""", "").Trim
        Komunikaty.Clear()
        ' Which branch runs depends on the runner's own command line. A 240-character line expects
        ' exactly one refusal message; a shorter one exercises opening the manual beside it.
        If linia.Length > 230 Then
            NaUI(Sub() f.InstrukacjaObsługiToolStripMenuItem.PerformClick())
            Assert.StartsWith("Zbyt długa nazwa katalogu", Komunikaty.Single())
        Else
            Instrukcja(f, Path.GetDirectoryName(linia))
        End If

        ' About shows the program and the state of the licence.
        Dim licencja As String = Nothing
        ' The message-box timer calls this hook for the modal About window. The hook reads the
        ' licence label and clicks OK; closing the window is what lets PerformClick return.
        Dialog = Sub(okno)
                     licencja = okno.Controls("lb_licencja").Text
                     DirectCast(okno.Controls("bt_ok"), Button).PerformClick()
                 End Sub
        NaUI(Sub() f.mnu_oprg.PerformClick())
        ' The hook is cleared so later modal windows in this test are not handled by it.
        Dialog = Nothing
        Assert.StartsWith("Brak ważnej licencji programu.", licencja)
        ' Its name and version are the program's own (Application reads them from telnoro.exe when it runs).
        Dim program = GetType(Form1).Assembly
        Assert.Equal("Dystrybutor GT", program.GetCustomAttribute(Of AssemblyProductAttribute).Product)
        ' Only the first space-separated word of Reg_Proj_Wersja has to begin the assembly's
        ' informational version.
        Assert.StartsWith(Form1.Reg_Proj_Wersja.Split(" "c)(0), program.GetCustomAttribute(Of AssemblyInformationalVersionAttribute).InformationalVersion)

        ' The licence item (added as the start does, after the licence check) shows what that check read.
        Komunikaty.Clear()
        NaUI(Sub()
                 Assert.False(f.LicInfo.ReadLicense("", False))
                 ' SetUpMenu adds the licence item only while the Help menu still has its three
                 ' items, so a second run does not add another copy. The added item is then the
                 ' one at index 3.
                 If f.PomocToolStripMenuItem.DropDownItems.Count = 3 Then f.LicInfo.SetUpMenu(f.PomocToolStripMenuItem)
                 f.PomocToolStripMenuItem.DropDownItems(3).PerformClick()
             End Sub)
        Assert.Equal(2, Komunikaty.Count)
        Assert.StartsWith("Brak ważnej licencji programu." & vbCrLf & "Nie znaleziono pliku licencji: ", Komunikaty(1))
        ' The first message must begin with the whole text of the second.
        Assert.StartsWith(Komunikaty(1), Komunikaty(0))

        ' The new-version notice, from a version file served on 127.0.0.1.
        Dim wersja = "210"
        Dim http As New HttpListener
        Dim wolny As New Sockets.TcpListener(IPAddress.Loopback, 0)
        wolny.Start()
        ' Binding to port 0 lets the system choose a free port. The listener is stopped at once so
        ' HttpListener can use that port.
        Dim port = DirectCast(wolny.LocalEndpoint, IPEndPoint).Port
        wolny.Stop()
        http.Prefixes.Add("http://127.0.0.1:" & port & "/")
        http.Start()
        Dim serwer As New Thread(Sub()
                                     Try
                                         Do
                                             Dim k = http.GetContext()
                                             ' Every request gets the same document. The entry
                                             ' under another name with a higher number checks that
                                             ' the program picks its own entry by name.
                                             Dim b = Text.Encoding.UTF8.GetBytes("<Wersje><Program nazwa=""Inny"" wersja=""999""/><Program nazwa=""TelnoRo"" wersja=""" & wersja & """ opis=""2.11 z 01.02.2026""/></Wersje>")
                                             k.Response.OutputStream.Write(b, 0, b.Length)
                                             ' The loop ends when http.Stop makes GetContext
                                             ' throw. That exception is swallowed, and
                                             ' IsBackground keeps the thread from holding the
                                             ' process open.
                                             k.Response.Close()
                                         Loop
                                     Catch ex As Exception
                                     End Try
                                 End Sub) With {.IsBackground = True}
        serwer.Start()
        Dim nowa = DirectCast(Pole(f, "NowaWersja"), UpdateProgramVersion)
        Dim status = f.s_label.Text
        ' Wraps NowaWersja.Init with the URL of the served file and the program's own version
        ' number. Only the boolean varies between the two calls.
        Dim init = Sub(wTle As Boolean) nowa.Init("http://127.0.0.1:" & port & "/TelnoRo.xml", Form1.Reg_Proj_XML, 7, wTle, f.PomocToolStripMenuItem, f.pgBar,
                                              f.pb_NowaWersja, f.s_label, Form1.MinWersjaUprawenien, Form1.Reg_Proj_WersjaInt, "Subiekt", f.LicInfo)
        Try
            Dim widoczna As Boolean
            NaUI(Sub()
                     init(False)
                     widoczna = f.pb_NowaWersja.Visible
                 End Sub)
            ' Served as 210, the version does not show the new-version icon at once.
            Assert.False(widoczna)
            wersja = "211"
            NaUI(Sub() init(True))
            ' Called with True, the result arrives later, so Visible is polled on the UI thread
            ' for up to about five seconds.
            For i = 1 To 50
                NaUI(Sub() widoczna = f.pb_NowaWersja.Visible)
                If widoczna Then Exit For
                Thread.Sleep(100)
            Next
            NaUI(Sub()
                     Assert.True(f.pb_NowaWersja.Visible)
                     ' The status text is built from the served entry's opis attribute.
                     Assert.Equal("Dostępna nowa wersja programu: 2.11 z 01.02.2026", f.s_label.Text)
                 End Sub)
        Finally
            ' Stopping the listener also ends the server thread. The icon and the saved status
            ' text are restored for the other tests that share this form.
            http.Stop()
            NaUI(Sub()
                     f.pb_NowaWersja.Visible = False
                     f.s_label.Text = status
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub WyjscieZNiewyslanymiPyta()
        Dim f = Uruchom()
        ' Invoices not sent: the user is asked, and "No" keeps the program running. ("Yes" and Dane → Wyjście end the process.)
        Komunikaty.Clear()
        ' The queued No answers the exit question. Without it the timer answers No anyway, but
        ' queuing it makes the answer explicit.
        Odpowiedzi.Enqueue(DialogResult.No)
        NaUI(Sub()
                 ' With genepp visible, bt_end asks before exiting. It is hidden again right away
                 ' so later tests start without that state.
                 f.genepp.Visible = True
                 f.bt_end.PerformClick()
                 f.genepp.Visible = False
             End Sub)
        Assert.Equal({"Nie przesłano danych do Subiekta GT. Czy na pewno chcesz wyjść ?"}, Komunikaty)
        Assert.NotNull(Form1.oSGT)
        ' After No, the shared Sfera object and the SQL connection must both still be usable.
        Assert.Equal(ConnectionState.Open, Form1.Myconn.SqlConn.State)

        ' What bt_end does before End: Sfera and the connection are closed; they are opened again for the other tests.
        Try
            NaUI(Sub() Wywolaj(f, "ZamknijSQL"))
            ' Once ZamknijSQL has run, any call into oSGT is expected to throw.
            Assert.ThrowsAny(Of Exception)(Sub() Form1.oSGT.TowaryManager.WczytajTowar(1))
            Assert.Equal(ConnectionState.Closed, Form1.Myconn.SqlConn.State)
        Finally
            ' Reopens the connection only if it is closed, starts Sfera again with its window
            ' hidden, and gives it the warehouse GTMagazyn still holds. Other tests depend on this
            ' state.
            NaUI(Sub()
                     If Form1.Myconn.SqlConn.State = ConnectionState.Closed Then Form1.Myconn.SqlConn.Open()
                     Form1.oSGT = Form1.oGT.Uruchom(0, 18)
                     Form1.oSGT.Okno.Widoczne = False
                     Form1.oSGT.MagazynId = Form1.GTMagazyn.MagazynId
                 End Sub)
        End Try
    End Sub
End Class

