Imports Microsoft.Win32
Imports System.Security.Cryptography
Namespace TelnoRoCom
''' <summary>
''' Database dialog: server, Windows or SQL authentication, login, password and the entity database,
''' chosen from the server's databases. The values are kept in HKCU\Software\&lt;RegProj&gt; (a
''' NrKonfiguracji above 0 adds \Baza&lt;n&gt;), the password encrypted for the user; the chosen database
''' only with ZapiszWybranaBaze. The com_* values (an operator and warehouse handed on when the ERP itself
''' starts the program) stay empty: no ERP starts it here.
''' </summary>
Public Class fm_konfiguracja_bazy
    ''' <summary>
    ''' With NieZapisujWybranejBazy the Baza, Podmiot and PodmiotId values are neither read nor
    ''' written, so fmResult starts False and the database must be chosen each time.
    ''' </summary>
    Public Enum ZapiszWybranaBazeEnum
        ZapiszWybranaBaze = 0
        NieZapisujWybranejBazy = 1
    End Enum

    ''' <summary>
    ''' One entry of cb_baza; ToString gives its list text, e.g. Podmiot "Firma" and Nazwa "DB1"
    ''' give "Firma  (DB1)", and a database without an entity shows its name alone.
    ''' </summary>
    Private Class Baza
        Public Nazwa As String
        Public Podmiot As String = ""
        Public PodmiotId As Integer
        Public Overrides Function ToString() As String
            Return If(Podmiot = "", Nazwa, Podmiot & "  (" & Nazwa & ")")
        End Function
    End Class

    Private PKlucz As String
    Private PZapisz As ZapiszWybranaBazeEnum
    Private PProdukt As Integer

    ''' <summary>
    ''' True when a database is chosen (saved, given at start or confirmed with OK).
    ''' </summary>
    Public ReadOnly Property fmResult As Boolean
    Public ReadOnly Property SQLServerNazwa As String = ""
    Public ReadOnly Property SQLServerWinAuth As Boolean
    Public ReadOnly Property SQLServerLogin As String = ""
    Public ReadOnly Property SQLServerHaslo As String = ""
    Public ReadOnly Property SQLWybranaBaza As String = ""
    Public ReadOnly Property SQLWybranyPodmiot As String = ""
    Public ReadOnly Property SQLIntWybranyPodmiot As Integer
    ''' <summary>
    ''' Not read from the database; stays 0.
    ''' </summary>
    Public ReadOnly Property SQLWersjaBazy As Integer
    ''' <summary>
    ''' The com_* properties are never assigned in this class, so they keep their defaults.
    ''' </summary>
    Public ReadOnly Property com_dll As Boolean
    Public ReadOnly Property com_GTUserID As Integer
    Public ReadOnly Property com_GTUserNazwiskoImie As String = ""
    Public ReadOnly Property com_GTUserPasswd As String = ""
    Public ReadOnly Property com_GTMagId As Integer

    ''' <summary>
    ''' Reads the saved values (Serwer, Login, Haslo, WinAuth give the defaults). Produkt above 0 lists only databases
    ''' with an entity (pd__Podmiot). False when the registry key cannot be read.
    ''' </summary>
    Public Function Init(ByVal fm As Form, ByVal NrKonfiguracji As Integer, ByVal RegProj As String, ByVal NazwaProgramu As String, ByVal Produkt As Integer,
                         ByVal Serwer As String, ByVal Login As String, ByVal Haslo As String, ByVal WinAuth As Boolean,
                         ByVal Zapisz As ZapiszWybranaBazeEnum, ByVal ParametryUruchomienia As String) As Boolean
        ' For example RegProj "Prog" with NrKonfiguracji 2 gives "Software\Prog\Baza2"; 0 or below
        ' gives "Software\Prog".
        PKlucz = "Software\" & RegProj & If(NrKonfiguracji > 0, "\Baza" & NrKonfiguracji.ToString, "")
        PZapisz = Zapisz
        PProdukt = Produkt
        If fm IsNot Nothing Then Icon = fm.Icon
        Text = "Konfiguracja bazy danych - " & NazwaProgramu
        Try
            ' CreateSubKey opens the key or creates it, so on a first run every GetValue falls
            ' back to the arguments.
            Using k = Registry.CurrentUser.CreateSubKey(PKlucz)
                _SQLServerNazwa = k.GetValue("Serwer", Serwer).ToString
                ' WinAuth is stored as 1 or 0; any nonzero value means Windows authentication.
                _SQLServerWinAuth = CInt(k.GetValue("WinAuth", If(WinAuth, 1, 0))) <> 0
                _SQLServerLogin = k.GetValue("Login", Login).ToString
                Dim h = k.GetValue("Haslo")
                ' The password is stored as DPAPI bytes for the current Windows user; if
                ' decryption fails, the exception reaches the Catch and Init returns False.
                _SQLServerHaslo = If(h Is Nothing, Haslo, System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(CType(h, Byte()), Nothing, DataProtectionScope.CurrentUser)))
                If Zapisz = ZapiszWybranaBazeEnum.ZapiszWybranaBaze Then
                    _SQLWybranaBaza = k.GetValue("Baza", "").ToString
                    _SQLWybranyPodmiot = k.GetValue("Podmiot", "").ToString
                    _SQLIntWybranyPodmiot = CInt(k.GetValue("PodmiotId", 0))
                End If
            End Using
        Catch ex As Exception
            Wspolne_RALSAZA.blad("Błąd odczytu ustawień bazy danych z rejestru", ex)
            Return False
        End Try

        ' A saved database name already counts as a choice, so fmResult is True before the dialog
        ' is shown.
        _fmResult = SQLWybranaBaza <> ""
        tx_serwer.Text = SQLServerNazwa
        rb_windows.Checked = SQLServerWinAuth
        rb_sql.Checked = Not SQLServerWinAuth
        tx_login.Text = SQLServerLogin
        tx_haslo.Text = SQLServerHaslo
        Return True
    End Function

    ''' <summary>
    ''' Built from the controls, not the properties, so unsaved edits are used; the login and
    ''' password go in only with SQL authentication.
    ''' </summary>
    Private Function Polaczenie(ByVal baza As String) As SqlConnection
        Dim sb As New SqlConnectionStringBuilder With {.DataSource = tx_serwer.Text.Trim, .InitialCatalog = baza, .IntegratedSecurity = rb_windows.Checked}
        If rb_sql.Checked Then
            sb.UserID = tx_login.Text.Trim
            sb.Password = tx_haslo.Text
        End If
        Return New SqlConnection(sb.ConnectionString)
    End Function

    ''' <summary>
    ''' Lists the server's databases with their entity names; cicho shows no error.
    ''' </summary>
    Private Sub PobierzBazy(ByVal cicho As Boolean)
        Dim dt As New DataTable
        ' The list is cleared first, so a failed connection leaves it empty.
        cb_baza.Items.Clear()
        Cursor = Cursors.WaitCursor
        Try
            Dim bazy As New List(Of String)
            ' An empty catalog connects to the login's default database, which c.Database then
            ' names.
            Using c = Polaczenie("")
                c.Open()
                If Wspolne_RALSAZA.sql_Select(c, True, dt, "SELECT name FROM sys.databases ORDER BY name", Nothing, Nothing, 30, Nothing) Then
                    bazy.AddRange(dt.Rows.Cast(Of DataRow).Select(Function(r) r("name").ToString))
                Else
                    ' Without the right to list the server's databases, the login's default one is offered.
                    bazy.Add(c.Database)
                End If
            End Using
            For Each nazwa In bazy
                Dim b As New Baza With {.Nazwa = nazwa}
                ' System databases are skipped; ToLower makes the check case-insensitive.
                If {"master", "tempdb", "model", "msdb"}.Contains(b.Nazwa.ToLower) Then Continue For
                Dim pd As New DataTable
                ' A database that cannot be opened or has no pd__Podmiot keeps Podmiot "" and
                ' PodmiotId 0; the inner Catch lets the loop go on with the next database.
                Try
                    Using c = Polaczenie(b.Nazwa)
                        c.Open()
                        ' The entity name is the first row's adr_Nazwa from the address of type 8
                        ' linked to pd_Id.
                        If Wspolne_RALSAZA.sql_Select(c, True, pd, "SELECT pd_Id, adr_Nazwa FROM pd__Podmiot INNER JOIN adr__Ewid ON adr_IdObiektu = pd_Id AND adr_TypAdresu = 8", Nothing, Nothing, 30, Nothing) AndAlso pd.Rows.Count > 0 Then
                            b.Podmiot = pd.Rows(0)("adr_Nazwa").ToString.Trim
                            b.PodmiotId = CInt(pd.Rows(0)("pd_Id"))
                        End If
                    End Using
                Catch ex As Exception
                End Try
                ' With PProdukt above 0, databases without an entity are left out of the list.
                If PProdukt > 0 AndAlso b.Podmiot = "" Then Continue For
                cb_baza.Items.Add(b)
                ' The saved database is reselected by name, ignoring case.
                If b.Nazwa.Equals(SQLWybranaBaza, StringComparison.OrdinalIgnoreCase) Then cb_baza.SelectedItem = b
            Next
        Catch ex As Exception
            If Not cicho Then Wspolne_RALSAZA.blad("Błąd połączenia z serwerem SQL: " & tx_serwer.Text, ex)
        End Try
        ' Without a match the first listed database is selected.
        If cb_baza.SelectedIndex < 0 AndAlso cb_baza.Items.Count > 0 Then cb_baza.SelectedIndex = 0
        Cursor = Cursors.Default
    End Sub

    Private Sub fm_konfiguracja_bazy_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The silent fetch runs only when a server name is filled in.
        If tx_serwer.Text.Trim <> "" Then PobierzBazy(True)
    End Sub

    Private Sub rb_sql_CheckedChanged(sender As Object, e As EventArgs) Handles rb_sql.CheckedChanged
        tx_login.Enabled = rb_sql.Checked
        tx_haslo.Enabled = rb_sql.Checked
    End Sub

    Private Sub bt_polacz_Click(sender As Object, e As EventArgs) Handles bt_polacz.Click
        PobierzBazy(False)
    End Sub

    ''' <summary>
    ''' Needs a Baza item to be selected; the control values then become the properties and are
    ''' saved.
    ''' </summary>
    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click
        Dim b = TryCast(cb_baza.SelectedItem, Baza)
        If b Is Nothing Then
            Wspolne_RALSAZA.TipShowUni(cb_baza, "Nie wybrano bazy podmiotu", True, 1.5)
            Return
        End If
        _SQLServerNazwa = tx_serwer.Text.Trim
        _SQLServerWinAuth = rb_windows.Checked
        _SQLServerLogin = tx_login.Text.Trim
        _SQLServerHaslo = tx_haslo.Text
        _SQLWybranaBaza = b.Nazwa
        _SQLWybranyPodmiot = b.Podmiot
        _SQLIntWybranyPodmiot = b.PodmiotId
        Try
            Using k = Registry.CurrentUser.CreateSubKey(PKlucz)
                k.SetValue("Serwer", SQLServerNazwa)
                k.SetValue("WinAuth", If(SQLServerWinAuth, 1, 0))
                k.SetValue("Login", SQLServerLogin)
                ' The password is always saved encrypted, even with Windows authentication.
                k.SetValue("Haslo", ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(SQLServerHaslo), Nothing, DataProtectionScope.CurrentUser))
                If PZapisz = ZapiszWybranaBazeEnum.ZapiszWybranaBaze Then
                    k.SetValue("Baza", SQLWybranaBaza)
                    k.SetValue("Podmiot", SQLWybranyPodmiot)
                    k.SetValue("PodmiotId", SQLIntWybranyPodmiot)
                End If
            End Using
        Catch ex As Exception
            ' A registry write failure is reported, but the choice is still accepted below.
            Wspolne_RALSAZA.blad("Błąd zapisu ustawień bazy danych do rejestru", ex)
        End Try
        _fmResult = True
        DialogResult = DialogResult.OK
    End Sub

    Private Sub fm_konfiguracja_bazy_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing without OK clears fmResult, even when Init found a saved database.
        If DialogResult <> DialogResult.OK Then _fmResult = False
    End Sub
End Class
End Namespace
