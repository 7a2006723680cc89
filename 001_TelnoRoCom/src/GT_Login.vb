Imports Microsoft.Win32
Namespace TelnoRoCom
''' <summary>
''' Operator login: operator and warehouse from the database (pd_Uzytkownik, sl_Magazyn), password checked
''' against uz_Haslo. The last operator and warehouse are remembered in HKCU\Software\&lt;RegKlucz&gt;\Login.
''' fmResult is the operator's id after a login and -1 when cancelled.
''' </summary>
Public Class GT_Login
    Private PConn As SqlConnection
    Private PKlucz As String
    Private PUzId, PMagId As Integer

    Public ReadOnly Property fmResult As Integer = -1
    Public ReadOnly Property GTUserId As Integer
    Public ReadOnly Property GTNazwiskoImie As String = ""
    Public ReadOnly Property GTHaslo As String = ""
    Public ReadOnly Property GTMagazynId As Integer
    ''' <summary>
    ''' No cash registers are chosen here; stays 0.
    ''' </summary>
    Public ReadOnly Property GTKasaId As Integer

    ''' <summary>
    ''' Reads operators and warehouses; UzId (or, when below 0, the remembered one) is preselected and
    ''' Haslo filled in; BezWyboruMagazynu locks the warehouse. False when no operator can be read.
    ''' </summary>
    Public Function Init(ByVal mycon As SqlConnection, ByVal RegKlucz As String, ByVal BezWyboruMagazynu As Boolean, ByVal UzId As Integer, ByVal Haslo As String) As Boolean
        Dim dtUz As New DataTable, dtMag As New DataTable
        PConn = mycon
        PKlucz = "Software\" & RegKlucz & "\Login"
        If Not Wspolne_RALSAZA.sql_Select(mycon, True, dtUz, "SELECT uz_Id, RTRIM(uz_Nazwisko + ' ' + uz_Imie) AS uz_NazwiskoImie FROM pd_Uzytkownik WHERE uz_Status = 1 ORDER BY uz_Nazwisko, uz_Imie", "Błąd odczytu listy operatorów", Nothing, 30, Nothing) OrElse dtUz.Rows.Count = 0 Then Return False
        If Not Wspolne_RALSAZA.sql_Select(mycon, True, dtMag, "SELECT mag_Id, RTRIM(mag_Symbol) + ' - ' + RTRIM(mag_Nazwa) AS mag_Opis FROM sl_Magazyn ORDER BY mag_Id", "Błąd odczytu listy magazynów", Nothing, 30, Nothing) Then Return False
        Try
            Using k = Registry.CurrentUser.CreateSubKey(PKlucz)
                PUzId = If(UzId >= 0, UzId, CInt(k.GetValue("UzId", -1)))
                PMagId = CInt(k.GetValue("MagId", -1))
            End Using
        Catch ex As Exception
            PUzId = UzId
        End Try
        cb_operator.DisplayMember = "uz_NazwiskoImie"
        cb_operator.ValueMember = "uz_Id"
        cb_operator.DataSource = dtUz
        cb_magazyn.DisplayMember = "mag_Opis"
        cb_magazyn.ValueMember = "mag_Id"
        cb_magazyn.DataSource = dtMag
        cb_magazyn.Enabled = Not BezWyboruMagazynu
        tx_haslo.Text = If(Haslo, "")
        Return True
    End Function

    Private Sub GT_Login_Load(sender As Object, e As EventArgs) Handles Me.Load
        If PUzId >= 0 Then cb_operator.SelectedValue = PUzId
        If PMagId >= 0 Then cb_magazyn.SelectedValue = PMagId
        If cb_operator.SelectedIndex < 0 Then cb_operator.SelectedIndex = 0
        tx_haslo.Select()
    End Sub

    ''' <summary>
    ''' True when the password is the operator's uz_Haslo (a missing one counts as empty).
    ''' </summary>
    Private Function SprawdzHaslo(ByVal uzId As Integer, ByVal haslo As String) As Boolean
        Try
            Using cmd As New SqlCommand("SELECT COUNT(*) FROM pd_Uzytkownik WHERE uz_Id = @id AND COALESCE(uz_Haslo, '') = @haslo", PConn)
                cmd.Parameters.AddWithValue("@id", uzId)
                cmd.Parameters.AddWithValue("@haslo", haslo)
                Return CInt(cmd.ExecuteScalar()) = 1
            End Using
        Catch ex As Exception
            Wspolne_RALSAZA.blad("Błąd sprawdzania hasła operatora", ex, PConn)
            Return False
        End Try
    End Function

    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click
        If cb_operator.SelectedIndex < 0 OrElse cb_magazyn.SelectedIndex < 0 Then
            Wspolne_RALSAZA.TipShowUni(bt_ok, "Wybierz operatora i magazyn", True, 1.5)
            Return
        End If
        If Not SprawdzHaslo(CInt(cb_operator.SelectedValue), tx_haslo.Text) Then
            Wspolne_RALSAZA.TipShowUni(tx_haslo, "Błędne hasło operatora", True, 1.5)
            tx_haslo.SelectAll()
            Return
        End If
        _GTUserId = CInt(cb_operator.SelectedValue)
        _GTNazwiskoImie = cb_operator.Text
        _GTHaslo = tx_haslo.Text
        _GTMagazynId = CInt(cb_magazyn.SelectedValue)
        _fmResult = GTUserId
        Try
            Using k = Registry.CurrentUser.CreateSubKey(PKlucz)
                k.SetValue("UzId", GTUserId)
                k.SetValue("MagId", GTMagazynId)
            End Using
        Catch ex As Exception
        End Try
        DialogResult = DialogResult.OK
    End Sub

    Private Sub GT_Login_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then _fmResult = -1
    End Sub
End Class
End Namespace
