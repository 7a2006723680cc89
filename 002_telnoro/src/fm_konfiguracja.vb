Imports System.Xml
Imports System.IO
Imports InsERT
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Threading
Imports System.Runtime.InteropServices

Public Class fm_konfiguracja
    ''' <summary>
    ''' Mode passed to ReadConfigKey, kept on the instance that calls it: 0 loads the file and
    ''' applies it silently, 1 loads it and shows the editor, and any other value shows the editor
    ''' with empty fields.
    ''' </summary>
    Public konfig As Byte
    ''' <summary>
    ''' Set by init_val_xml. Every instance of this form needs it, because each one reads and writes
    ''' the file through these paths.
    ''' </summary>
    Public xml_konfig_dir As String
    ''' <summary>
    ''' Full path of the XML file that ReadConfigKey, WriteConfigkey and init_xml work on. It is
    ''' empty until init_val_xml has run.
    ''' </summary>
    Public xml_konfig_file As String

    ''' <summary>
    ''' Contractor list shared between a picker button handler and aktywujDokLista. The handler must
    ''' assign it before it starts the background thread that displays it.
    ''' </summary>
    Public okhLista As KontrahenciLista

    ''' <summary>
    ''' reg_przelaczanie runs before the values are written. The dialog closes with OK even when
    ''' WriteConfigkey fails to save, so ReadConfigKey then returns whatever it had validated before
    ''' the dialog opened.
    ''' </summary>
    Private Sub Zapisz_konfig_Click(sender As Object, e As EventArgs) Handles bt_ZapiszKonfig.Click
        reg_przelaczanie()
        WriteConfigkey()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A Cancel result makes ReadConfigKey end the whole program when it was called with mode 0 or
    ''' 2. With mode 1 it only makes ReadConfigKey return False.
    ''' </summary>
    Private Sub bt_anuluj_Click(sender As Object, e As EventArgs) Handles bt_anuluj.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Parses liczbareg into liczba and accepts values from 0 to max. Val("5") with max 8 gives 5
    ''' and True. Val("9") gives 0 and False. Val("300") overflows the Byte, the exception is
    ''' caught, and the result is 0 and False. A non-numeric text makes Val return 0, which passes.
    ''' </summary>
    Private Function txtval(ByRef liczba As Byte, liczbareg As String, max As Byte) As Boolean
        txtval = True
        Try
            liczba = Val(liczbareg)
            If liczba > max Then
                liczba = 0
                txtval = False
            End If
        Catch ex As Exception
            liczba = 0
            txtval = False
        End Try
    End Function
    'odczyt konfiguracji z pliku xml
    'konfigurowanie programu moze byc uruchomione lokalnie z f1 jako konfigurator z emodyfikacja i zapisem lub bez zapisu
    'lub z poziomu podmioty z uruchomienia programu jako podglad bez mozliwosci modyfikacji i zapisu do pliku konfiguracyjnego
    Public Function ReadConfigKey(ByVal rodzaj As Byte) As Boolean
        Dim torsalin_symbol As String
        Dim action_symbol As String
        Dim max_symbol As String
        Dim yamo_symbol As String
        Dim ab_symbol As String
        Dim abcdata_symbol As String
        Dim GwarPoleTxt As String
        Dim WyborTowaruTxt As String
        Dim torsalin_userName As String
        Dim torsalin_password As String
        Dim max_lista_fs As String
        Dim max_fs As String
        Dim TwPrzepisywanieSymboluTxt As String
        Dim TwPrzepisywanieEANTxt As String
        Dim TwMapujEANTxt As String
        Dim GwarPole As Byte = 8
        Dim WyborTowaru As Byte = 0
        Dim TwPrzepisywanieSymbolu As Byte = 0
        Dim TwPrzepisywanieEAN As Byte = 0
        Dim TwMapujEAN As Byte = 0
        Dim konfig_ok As Boolean = True
        Dim konfig As XmlDocument = New XmlDocument
        Dim konfList As XmlNodeList
        Dim konfNode As XmlNode
        Dim wynik As DialogResult

        ' Me. is required because the local XmlDocument named konfig hides the Byte field of the
        ' same name.
        Me.konfig = rodzaj
        ab_symbol = ""
        torsalin_symbol = ""
        action_symbol = ""
        max_symbol = ""
        yamo_symbol = ""
        abcdata_symbol = ""
        torsalin_userName = ""
        torsalin_password = ""
        max_lista_fs = ""
        max_fs = ""
        ' Only modes 0 and 1 read the file. For any other mode the editor opens with empty texts,
        ' field 8 for the warranty and 0 for every other choice.
        If rodzaj = 0 Or rodzaj = 1 Then
            Try
                ' On a load error the function exits without an explicit value, so it returns
                ' False, and no globals are changed and no dialog is shown.
                konfig.Load(xml_konfig_file)
            Catch ex As Exception
                Form1.blad("Błąd ładowania pliku konfiguracyjnego xml: " & xml_konfig_file, ex)
                Exit Function
            End Try
            ' The root must be TelnoRo with a Konfiguracja child. Otherwise the file is rejected,
            ' again returning False.
            konfList = konfig.GetElementsByTagName("TelnoRo")
            konfNode = Wspolne_RALSAZA.FindDataSubXml(konfList(0), "Konfiguracja")
            If konfList.Count < 1 Or konfNode Is Nothing Then
                Form1.blad("Podany plik nie jest plikiem konfiguracyjnym programu: " & xml_konfig_file, Nothing)
                Exit Function
            End If
            torsalin_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "Torsalin_Symbol")
            action_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "Action_Symbol")
            max_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "Max_Symbol")
            abcdata_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "ABCData_Symbol")
            yamo_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "Yamo_Symbol")
            ab_symbol = Wspolne_RALSAZA.FindDataXml(konfNode, "AB_Symbol")
            GwarPoleTxt = Wspolne_RALSAZA.FindDataXml(konfNode, "Gwarancja_Pole")
            WyborTowaruTxt = Wspolne_RALSAZA.FindDataXml(konfNode, "Wybor_Towarow")

            torsalin_userName = Wspolne_RALSAZA.FindDataXml(konfNode, "DorroTor_Login")
            max_lista_fs = Wspolne_RALSAZA.FindDataXml(konfNode, "MaxListaFS")
            TwPrzepisywanieSymboluTxt = Wspolne_RALSAZA.FindDataXml(konfNode, "TowaryPrzepisujSymbol")
            TwPrzepisywanieEANTxt = Wspolne_RALSAZA.FindDataXml(konfNode, "TowaryPrzepisujEAN")
            TwMapujEANTxt = Wspolne_RALSAZA.FindDataXml(konfNode, "TowaryMapujEAN")
            ' The stored password is encoded by Lpasscode, so it is decoded here. The plain text
            ' is what goes to Form1 and into the dialog.
            torsalin_password = Lpassdecode(Wspolne_RALSAZA.FindDataXml(konfNode, "DorroTor_Passwd"))
            max_fs = Wspolne_RALSAZA.FindDataXml(konfNode, "MaxFaktura")
            ' Each failed check resets that value to 0 and clears konfig_ok. The reading
            ' continues, so all five checks always run. The warranty field allows 0 to 8, matching
            ' the nine entries later put in cb_gwar.
            If Not txtval(GwarPole, GwarPoleTxt, 8) Then konfig_ok = False
            If Not txtval(WyborTowaru, WyborTowaruTxt, 1) Then konfig_ok = False
            If Not txtval(TwPrzepisywanieSymbolu, TwPrzepisywanieSymboluTxt, 1) Then konfig_ok = False
            If Not txtval(TwPrzepisywanieEAN, TwPrzepisywanieEANTxt, 1) Then konfig_ok = False
            If Not txtval(TwMapujEAN, TwMapujEANTxt, 1) Then konfig_ok = False

        End If

        ' Only mode 0 with a fully valid file applies the values and returns without a dialog.
        ' Mode 0 with an invalid value falls through and opens the editor so the user can correct
        ' it.
        If rodzaj = 0 AndAlso konfig_ok Then
            Form1.torsalin_symbol = torsalin_symbol
            Form1.action_symbol = action_symbol
            Form1.max_symbol = max_symbol
            Form1.abcdata_symbol = abcdata_symbol
            Form1.ab_symbol = ab_symbol
            Form1.yamo_symbol = yamo_symbol
            Form1.Torsalin_userName = torsalin_userName
            Form1.Torsalin_password = torsalin_password
            Form1.MAX_ListaFS = max_lista_fs
            Form1.MAX_Faktura = max_fs
            ' WyborTowaru 0 means the own-selection mode; 1 turns it off.
            Form1.WyborTowarowWlasne = (WyborTowaru = 0)                'nadpisanie z samego pliku
            Form1.PoleGwarancji = GwarPole
            Form1.PrzepisywanieSymbolu = (TwPrzepisywanieSymbolu <> 0)
            Form1.PrzepisywanieEAN = (TwPrzepisywanieEAN <> 0)
            Form1.TwMapujPoEAN = (TwMapujEAN <> 0)
            Return True
        End If

        ' A separate instance is shown. Its Load handler runs init_val_xml, so its Save button
        ' writes to the same file path.
        Dim konfigForm As New fm_konfiguracja

        konfigForm.tx_torsalin.Text = torsalin_symbol
        konfigForm.tx_action.Text = action_symbol
        konfigForm.tx_max.Text = max_symbol
        konfigForm.tx_yamo.Text = yamo_symbol
        konfigForm.tx_abcdata.Text = abcdata_symbol
        konfigForm.tx_ab.Text = ab_symbol
        konfigForm.cb_gwar.Items.Clear()
        ' Fills the combo with the nine texts at indexes 0 to 8 of Form1.WzTwPolaWlasne. This is
        ' why txtval caps the warranty field at 8: SelectedIndex below must stay inside this
        ' range.
        For j As Byte = 0 To 8
            konfigForm.cb_gwar.Items.Add(Form1.WzTwPolaWlasne(j))
        Next
        konfigForm.cb_gwar.SelectedIndex = GwarPole
        konfigForm.inc_haslo.Text = torsalin_password
        konfigForm.inc_login.Text = torsalin_userName
        konfigForm.tx_max_link_listaFS.Text = max_lista_fs
        konfigForm.tx_max_link_fs.Text = max_fs
        konfigForm.cb_towary.SelectedIndex = WyborTowaru
        konfigForm.ch_PrzepisujSymbolDostawcy.Checked = (TwPrzepisywanieSymbolu <> 0)
        konfigForm.ch_EanDopsiszTowrary.Checked = (TwPrzepisywanieEAN <> 0)
        konfigForm.ch_EanMapujTowary.Checked = (TwMapujEAN <> 0)
        ' The dialog is modal and owned by the calling form. Its Save button calls WriteConfigkey
        ' on konfigForm, which updates the Form1 globals itself.
        wynik = konfigForm.ShowDialog(Me)
        ' End terminates the application immediately for modes 0 and 2. For mode 1 the result is
        ' only reported as False.
        If (wynik = DialogResult.Cancel Or wynik = DialogResult.Abort) Then
            If (rodzaj = 0 Or rodzaj = 2) Then
                konfigForm.Dispose()
                End
            End If
            konfig_ok = False
        End If
        konfigForm.Dispose()
        ' After OK this is konfig_ok from the file checks above, not the outcome of the save. Mode
        ' 2 has no checks, so it returns True after OK.
        Return (konfig_ok)
    End Function
    'zapis konfiguracji do pliku xml
    Private Function WriteConfigkey() As Boolean
        ' Builds a whole new document and overwrites the file, so any element that is not written
        ' here disappears from it. The element names must match those ReadConfigKey looks up.
        Dim konfig As XmlDocument = New XmlDocument()
        Dim node As XmlElement = DirectCast(konfig.AppendChild(konfig.CreateElement("TelnoRo")).AppendChild(konfig.CreateElement("Konfiguracja")), XmlElement)
        Dim konfig_ok As Boolean = True

        ' Symbols and the password are wrapped in CDATA so that their characters need no XML
        ' escaping.
        node.AppendChild(konfig.CreateElement("Torsalin_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_torsalin.Text.Trim))
        node.AppendChild(konfig.CreateElement("Max_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_max.Text.Trim))
        node.AppendChild(konfig.CreateElement("Action_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_action.Text.Trim))
        node.AppendChild(konfig.CreateElement("ABCData_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_abcdata.Text.Trim))
        node.AppendChild(konfig.CreateElement("Yamo_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_yamo.Text.Trim))
        node.AppendChild(konfig.CreateElement("AB_Symbol")).AppendChild(konfig.CreateCDataSection(Me.tx_ab.Text.Trim))
        ' Indexes are stored as plain numbers, which ReadConfigKey parses back with txtval (at
        ' most 8 and at most 1).
        node.AppendChild(konfig.CreateElement("Gwarancja_Pole")).AppendChild(konfig.CreateTextNode(Me.cb_gwar.SelectedIndex.ToString))
        node.AppendChild(konfig.CreateElement("Wybor_Towarow")).AppendChild(konfig.CreateTextNode(Me.cb_towary.SelectedIndex.ToString))
        node.AppendChild(konfig.CreateElement("DorroTor_Login")).AppendChild(konfig.CreateTextNode(Me.inc_login.Text.Trim))
        ' Only the encoded form of the password reaches the file. Lpasscode keeps at most its
        ' first 40 characters.
        node.AppendChild(konfig.CreateElement("DorroTor_Passwd")).AppendChild(konfig.CreateCDataSection(Lpasscode(Me.inc_haslo.Text.Trim)))
        node.AppendChild(konfig.CreateElement("MaxListaFS")).AppendChild(konfig.CreateTextNode(Me.tx_max_link_listaFS.Text.Trim))
        node.AppendChild(konfig.CreateElement("MaxFaktura")).AppendChild(konfig.CreateTextNode(Me.tx_max_link_fs.Text.Trim))
        ' Check boxes are stored as "1" or "0"; ReadConfigKey treats any nonzero value up to 1 as
        ' checked.
        node.AppendChild(konfig.CreateElement("TowaryPrzepisujSymbol")).AppendChild(konfig.CreateTextNode(If(Me.ch_PrzepisujSymbolDostawcy.Checked, "1", "0")))
        node.AppendChild(konfig.CreateElement("TowaryPrzepisujEAN")).AppendChild(konfig.CreateTextNode(If(Me.ch_EanDopsiszTowrary.Checked, "1", "0")))
        node.AppendChild(konfig.CreateElement("TowaryMapujEAN")).AppendChild(konfig.CreateTextNode(If(Me.ch_EanMapujTowary.Checked, "1", "0")))
        Try
            ' A save failure is reported and makes the function return False.
            konfig.Save(xml_konfig_file)
        Catch ex As Exception
            Form1.blad("Blad zapisu pliku konfiguracyjnego: " & xml_konfig_file, Nothing)
            konfig_ok = False
        End Try
        ' The globals are updated even when the save failed, so the program runs with the edited
        ' values for this session. Form1 gets the plain password.
        Form1.torsalin_symbol = Me.tx_torsalin.Text.Trim
        Form1.action_symbol = Me.tx_action.Text.Trim
        Form1.max_symbol = Me.tx_max.Text.Trim
        Form1.abcdata_symbol = tx_abcdata.Text.Trim
        Form1.yamo_symbol = tx_yamo.Text.Trim
        Form1.ab_symbol = tx_ab.Text.Trim
        Form1.MAX_ListaFS = tx_max_link_listaFS.Text.Trim
        Form1.MAX_Faktura = tx_max_link_fs.Text.Trim
        Form1.Torsalin_userName = Me.inc_login.Text.Trim
        Form1.Torsalin_password = Me.inc_haslo.Text.Trim
        Form1.WyborTowarowWlasne = (Me.cb_towary.SelectedIndex = 0)
        Form1.PoleGwarancji = Me.cb_gwar.SelectedIndex
        Form1.PrzepisywanieSymbolu = Me.ch_PrzepisujSymbolDostawcy.Checked
        Form1.PrzepisywanieEAN = Me.ch_EanDopsiszTowrary.Checked
        Form1.TwMapujPoEAN = Me.ch_EanMapujTowary.Checked
        Return (konfig_ok)
    End Function
    ' create config paths and check if not exists
    Private Sub init_val_xml()
        ' Paths are rebuilt from the machine-wide common application-data folder on every call.
        ' The file name is the lowercased program name with .xml.
        xml_konfig_dir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\GET IT\TelnoRo"
        xml_konfig_file = xml_konfig_dir & "\" & "TelnoRo".ToLower & ".xml"

        ' The parent folder is created first, then the program folder. Either failure is reported
        ' and ends the program with End.
        If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\GET IT") Then
            Try
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\GET IT")
            Catch ex As Exception
                Form1.blad("Blad tworzenia katalogu plikow konfiguracyjnych: " & Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\GET IT", ex)
                End
            End Try
        End If
        If Not Directory.Exists(xml_konfig_dir) Then
            Try
                Directory.CreateDirectory(xml_konfig_dir)
            Catch ex As Exception
                Form1.blad("Blad tworzenia katalogu plikow konfiguracyjnych: " & xml_konfig_dir, ex)
                End
            End Try
        End If
    End Sub
    ' initiate values set in xml config file
    Public Function init_xml() As Boolean
        ' Makes sure the folders exist and, only when the file is missing, writes a default file
        ' and runs first-time setup. If the file already exists nothing is read here, and the
        ' function returns True.
        Dim konfig As XmlDocument = New XmlDocument()

        init_val_xml()
        Dim konfig_ok As Boolean = True

        If Not File.Exists(xml_konfig_file) Then
            Dim node As XmlElement = DirectCast(konfig.AppendChild(konfig.CreateElement("TelnoRo")).AppendChild(konfig.CreateElement("Konfiguracja")), XmlElement)
            konfig_ok = True
            node.AppendChild(konfig.CreateElement("Torsalin_Symbol")).AppendChild(konfig.CreateCDataSection(""))
            node.AppendChild(konfig.CreateElement("Max_Symbol")).AppendChild(konfig.CreateCDataSection(""))
            node.AppendChild(konfig.CreateElement("Action_Symbol")).AppendChild(konfig.CreateCDataSection(""))
            node.AppendChild(konfig.CreateElement("AB_Symbol")).AppendChild(konfig.CreateCDataSection(""))
            ' 8 is the same default warranty field that ReadConfigKey starts with.
            node.AppendChild(konfig.CreateElement("Gwarancja_Pole")).AppendChild(konfig.CreateTextNode("8"))
            node.AppendChild(konfig.CreateElement("Wybor_Towarow")).AppendChild(konfig.CreateTextNode("0"))
            node.AppendChild(konfig.CreateElement("DorroTor_Login")).AppendChild(konfig.CreateTextNode(""))
            ' Even the empty password is stored encoded, so Lpassdecode always gets a string of at
            ' least 42 characters.
            node.AppendChild(konfig.CreateElement("DorroTor_Passwd")).AppendChild(konfig.CreateCDataSection(Lpasscode("")))
            node.AppendChild(konfig.CreateElement("MaxListaFS")).AppendChild(konfig.CreateTextNode(""))
            node.AppendChild(konfig.CreateElement("MaxFaktura")).AppendChild(konfig.CreateTextNode(""))
            node.AppendChild(konfig.CreateElement("TowaryPrzepisujSymbol")).AppendChild(konfig.CreateTextNode("0"))
            node.AppendChild(konfig.CreateElement("TowaryPrzepisujEAN")).AppendChild(konfig.CreateTextNode("0"))
            Try
                konfig.Save(xml_konfig_file)
            Catch ex As Exception
                Form1.blad("Blad zapisu pliku konfiguracyjnego: " & xml_konfig_file, ex)
                konfig_ok = False
            End Try

            ' Mode 0 applies the defaults to Form1 when they pass validation. Mode 1 then opens
            ' the editor for the first setup without ending the program on Cancel. The return
            ' value still reflects only the save.
            reg_przelaczanie()
            ReadConfigKey(0)
            ReadConfigKey(1)

        End If
        Return (konfig_ok)
    End Function
    ''' <summary>
    ''' Encodes a password into pairs of characters. The output starts with two marker characters
    ''' whose code difference is the real length. The text is padded with random letters to at least
    ''' 20 characters, and each character c becomes Chr(32+c-r) followed by Chr(32+r), where r is
    ''' random. Because r is random, the same password encodes differently on each call.
    ''' </summary>
    Private Function Lpasscode(ByVal ps As String) As String
        Dim result As String
        Dim ps2 As String
        Dim odrow As Byte
        Dim dokoda As Byte
        Dim l As Short
        Dim kas As Random = New Random()
        Dim bf As Byte
        Dim cf As Byte

        ' Longer input is cut to 40 characters, so the length marker stays at most 69+40.
        If ps.Length > 40 Then
            ps2 = ps.Substring(0, 40)
        Else
            ps2 = ps
        End If

        ' Next(65, 70) excludes 70, so the first marker is one of the codes 65 to 69.
        l = kas.Next(65, 70)
        result = Chr(l) & Chr(l + ps2.Length)
        ' Padding uses codes 65 to 89. Lpassdecode never reads these extra pairs because it stops
        ' after the recorded length.
        Do While ps2.Length < 20
            ps2 = ps2 & Chr(kas.Next(65, 90))
        Loop

        ' Example: for "ab" with l=66, the output starts with "BD" (difference 2). For 'a' (97), r
        ' comes from 65 to 89; with r=70 the pair is codes 59 and 102. The result is always 2 +
        ' 2×20 = 42 characters for input of 20 characters or fewer.
        For l = 0 To ps2.Length - 1
            bf = Asc(ps2.Substring(l, 1))
            If bf < 32 Then cf = 0
            If bf >= 32 And bf < 65 Then cf = kas.Next(0, 30)
            If bf >= 65 And bf < 90 Then cf = kas.Next(33, 57)
            If bf >= 90 Then cf = kas.Next(65, 90)
            ' The random range is picked by the character's code band so that both stored codes
            ' fall inside the Byte range.
            odrow = (32 + bf - cf)
            dokoda = (32 + cf)
            result = result & Chr(odrow)
            result = result & Chr(dokoda)
        Next
        Return result
    End Function
    ''' <summary>
    ''' Reverses Lpasscode. With "BD" the length is 68-66=2, and the pairs are read from index 2.
    ''' The pair (59, 102) gives 59-32+(102-32)=97, which is 'a'.
    ''' </summary>
    Public Function Lpassdecode(ByVal ps As String) As String
        Dim result As String
        Dim del As Byte
        Dim shift As Byte
        Dim i As Short
        Dim kas As Random = New Random()

        ' Strings shorter than 3 characters, including an empty element, decode to "".
        If (ps.Length < 3) Then Return ""
        result = ""
        del = Asc(ps.Substring(1, 1)) - Asc(ps.Substring(0, 1))
        i = 2
        ' The input must hold the two markers plus one pair for every recorded character;
        ' otherwise the result is "".
        If Not (ps.Length >= (del * 2 + 2)) Then Return ""
        ' Stops after del characters, so the random padding pairs are skipped.
        Do While result.Length < del
            Dim znak1 As Byte = Asc(ps.Substring(i, 1))
            shift = Asc(ps.Substring(i + 1, 1)) - 32
            Dim znak2 As Byte = znak1 - 32 + shift
            result = result & Chr(znak2)
            i = i + 2
        Loop

        Return result
    End Function
    ''' <summary>
    ''' Sets ForegroundFlashCount and ForegroundLockTimeout to 0 for the current Windows user. These
    ''' settings control whether a window from another process may come to the foreground without
    ''' only flashing in the taskbar. It returns False on any error, including a missing key.
    ''' </summary>
    Private Function reg_przelaczanie()
        Dim wynik As Boolean = True
        Try
            Dim oKey As RegistryKey
            oKey = Registry.CurrentUser.OpenSubKey("Control Panel\\Desktop", True)
            oKey.SetValue("ForegroundFlashCount", 0)
            oKey.SetValue("ForegroundLockTimeout", 0)
            oKey.Close()
        Catch ex As Exception
            wynik = False
        End Try
        Return (wynik)
    End Function

    ''' <summary>
    ''' Paths must be set here because ReadConfigKey shows a fresh instance, and WriteConfigkey on
    ''' that instance uses its own xml_konfig_file.
    ''' </summary>
    Private Sub konfiguracja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call init_val_xml()
        tx_stawkavat.Text = Form1.stawka_vat
    End Sub
    ''' <summary>
    ''' Shows tekst for 5 seconds, centered under obj. For a control at (10,20) sized 100×30, the
    ''' tip appears at x=60, y=65.
    ''' </summary>
    Public Sub tipshow(ByVal obj As Control, ByVal tekst As String)
        ' A call with a 1 ms duration comes before the visible 5000 ms call at the same position.
        ToolTip1.Show(tekst, Me, obj.Location.X + obj.Size.Width / 2, obj.Location.Y + 1.5 * obj.Size.Height, 1)
        ToolTip1.Show(tekst, Me, obj.Location.X + obj.Size.Width / 2, obj.Location.Y + 1.5 * obj.Size.Height, 5000)
    End Sub

    ''' <summary>
    ''' Lets the user pick one contractor from the InsERT Sfera list and puts its symbol into
    ''' tx_action. The handlers for the other buttons repeat this flow and differ only in the target
    ''' text box.
    ''' </summary>
    Private Sub bt_Action_Click(sender As Object, e As EventArgs) Handles bt_Action.Click
        ' The picker needs the Sfera session object on Form1, so nothing happens before the user
        ' logs in.
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            ' Wybierz prepares the list and the settings below restrict it to a single selection
            ' of any contractor kind; the list is shown later by Wyswietl.
            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            ' Wyswietl runs on a background thread while this thread polls every 100 ms and pumps
            ' messages, so this form keeps repainting while the list is open.
            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            ' Toggling TopMost brings this form back above other windows once the list has closed.
            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            ' The error path switches the program-active flag off and reports the error; the text
            ' box stays unchanged.
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        ' With single selection at most one contractor is iterated. oKon keeps the last one, and
        ' if nothing was picked it stays Nothing and the text stays as before.
        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_action.Text = oKon.Symbol
        Next

        ' The selected contractor object is closed, and any error while closing it is ignored.
        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same picker flow as bt_Action_Click, writing the chosen symbol into tx_torsalin.
    ''' </summary>
    Private Sub bt_torsalin_Click(sender As Object, e As EventArgs) Handles bt_torsalin.Click
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_torsalin.Text = oKon.Symbol
        Next

        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub
    
    ''' <summary>
    ''' Same picker flow as bt_Action_Click, writing the chosen symbol into tx_max.
    ''' </summary>
    Private Sub bt_max_Click(sender As Object, e As EventArgs) Handles bt_max.Click
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_max.Text = oKon.Symbol
        Next

        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs on the background thread started by the picker handlers. It returns when the user
    ''' closes the list, which ends their polling loop.
    ''' </summary>
    Private Sub aktywujDokLista()
        Me.okhLista.Wyswietl()
    End Sub

    
    ''' <summary>
    ''' Same picker flow as bt_Action_Click, writing the chosen symbol into tx_abcdata.
    ''' </summary>
    Private Sub bt_abcdata_Click(sender As Object, e As EventArgs) Handles bt_abcdata.Click
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_abcdata.Text = oKon.Symbol
        Next

        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same picker flow as bt_Action_Click, writing the chosen symbol into tx_yamo.
    ''' </summary>
    Private Sub bt_yamo_Click(sender As Object, e As EventArgs) Handles bt_yamo.Click
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_yamo.Text = oKon.Symbol
        Next

        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same picker flow as bt_Action_Click, writing the chosen symbol into tx_ab.
    ''' </summary>
    Private Sub bt_AB_Click(sender As Object, e As EventArgs) Handles bt_AB.Click
        If Form1.oSGT Is Nothing Then
            Form1.blad("Wybór kontrahenta możliwy dopiero po zalogowaniu się do Subiekta GT", Nothing)
            Exit Sub
        End If
        Dim t1 As Thread
        Dim oKon As Kontrahent = Nothing

        Try
            Form1.set_program_active(True)

            Me.okhLista = Form1.oSGT.KontrahenciManager.Wybierz
            Me.okhLista.MultiSelekcja = False
            Me.okhLista.FiltrRodzaj = FiltrKontrahentRodzajEnum.gtaFiltrKontrahentRodzajDowolny

            t1 = New Thread(AddressOf aktywujDokLista)
            t1.IsBackground = True

            t1.Start()

            While (t1.ThreadState <> ThreadState.Stopped)
                Thread.Sleep(100)
                Application.DoEvents()
            End While

            Me.Activate()
            Me.TopMost = True
            Me.BringToFront()
            Application.DoEvents()
            Me.TopMost = False
            Application.DoEvents()


        Catch ex As Exception
            Form1.set_program_active(False)
            Form1.blad("Błąd Sfera GT wyboru dokumentu", ex)
            If (oKon IsNot Nothing) Then oKon.Zamknij()
            Exit Sub
        End Try

        For Each oKon In Me.okhLista.ZaznaczeniKontrahenci
            Me.tx_ab.Text = oKon.Symbol
        Next

        Try
            If (oKon IsNot Nothing) Then
                oKon.Zamknij()
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
