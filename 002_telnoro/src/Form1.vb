' Holds program-wide state as Shared fields: licence and version numbers, SQL login data, the
' InsERT COM objects, in-memory DataTables and header lines used to recognise supplier import
' files. ustaw_bazy lays out the columns of the import, document, invoice-list, line-item and
' linked tables. TowaryFind then searches DtTowary by id or symbol, so DtTowary must already hold
' tw_id and tw_symbol columns. The exit button asks first while genepp is visible, then ZamknijSQL
' shuts the Subiekt object, the SQL connection and the pools before End stops the process. Being
' Shared, this state outlives any single form instance.
Imports System.Data.SqlClient
Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built with each form instance. It reads ProgramNumer and MinWersjaUprawenien, declared
    ''' below, which already hold 6 and 210 then, because shared fields are initialized before any
    ''' instance field.
    ''' </summary>
    Public LicInfo As New RALSAZALicense(ProgramNumer, MinWersjaUprawenien, Nothing, Nothing, -1)

    Public Shared ReadOnly ProgramNumer As Byte = 6
    Public Shared oSGT As InsERT.Subiekt
    ''' <summary>
    ''' Starts equal to MinWersjaUprawenien (210) but is writable, so it can change at run time
    ''' while the minimum stays fixed.
    ''' </summary>
    Public Shared WersjaUprawenien As Integer = 210
    Public Shared ReadOnly MinWersjaUprawenien As Integer = 210

    Public Shared myConnection As SqlConnection
    Public Shared srv_login As String
    Public Shared srv_pass As String
    Public Shared srv_bdp As String
    Public Shared srv_mdw As String

    Public Shared pdm_idx As Int16
    ''' <summary>
    ''' Created when the class's shared fields initialize, before the first form exists; oSGT, by
    ''' contrast, starts as Nothing and is released again by ZamknijSQL.
    ''' </summary>
    Public Shared oGT As New InsERT.GT

    Public Const WersjaMin As Short = 6400
    Public Const Reg_Proj As String = "TelnoRo"
    Public Const Reg_Proj_XML As String = "TelnoRo"
    Public Const Reg_Proj_Wersja As String = "2.10 z 21.12.2025"
    ''' <summary>
    ''' Same number, 210, that WersjaUprawenien and MinWersjaUprawenien start with.
    ''' </summary>
    Public Const Reg_Proj_WersjaInt As Integer = 210
    Public Const Reg_Proj_Update_Url As String = "https://updates.example/dane/AktualneWersje/TelnoRo.xml"
    Public Const TxWersjaMin As String = "1.64"

    Public Shared loaded As Boolean = False
    Public Shared demo As Boolean = False
    Public Shared listatw_esc As Boolean = False

    Public Shared paths As String = "C:\"
    Public Shared Torsalin_userName As String = ""
    Public Shared Torsalin_password As String = ""

    Public Shared MAX_ListaFS As String = ""
    Public Shared MAX_Faktura As String = ""

    Public Shared PoleGwarancji As Byte = 0
    Public Shared WyborTowarowWlasne As Boolean = True
    Public Shared PrzepisywanieSymbolu As Boolean = False
    Public Shared PrzepisywanieEAN As Boolean = False
    Public Shared TwMapujPoEAN As Boolean = False

    Public Shared client As telnoro.DorroTor.ServiceNetBaseClient = Nothing

    Public Shared tmpAnuluj As Boolean = False

    Public Shared insert_symbol As String = ""
    Public Shared torsalin_symbol As String = ""
    Public Shared action_symbol As String = ""
    Public Shared max_symbol As String = ""
    Public Shared ab_symbol As String = ""
    Public Shared abcdata_symbol As String = ""
    Public Shared yamo_symbol As String = ""
    ''' <summary>
    ''' bd starts as Nothing and can be reassigned. The two sources below are ReadOnly and created
    ''' once, so anything bound to them keeps the same object for the life of the process.
    ''' </summary>
    Public Shared bd As BindingSource
    Public Shared ReadOnly bd_Faktury As New BindingSource
    Public Shared ReadOnly bd_Pozycje As New BindingSource

    Public Shared fakt_numer As Int16 = -1

    Public Shared stawka_vat As String = "23"
    Public Shared ReadOnly WersjaDoPisania As Boolean = False

    Public Shared Licencja_Numer As Integer = 0
    Public Shared SerwisInsert As Boolean = False
    Public Shared Login_Serwis As String = ""
    Public Shared licNazwa As String = "Wersja DEMO"
    Public Shared okNip As String = "111-111-11-11"
    Public Shared Haslo_Serwis As String = ""
    Public Shared Master_Haslo_Serwis As String = ""
    Public Shared Myconn As New Wspolne_RALSAZA.StructBazaSQL_NonCOM
    Public Shared ComRun As Boolean = False

    Public Shared insx_count As Integer = 15
    Public Shared insx_sort As Boolean = True
    Public Shared insx_and As Boolean = False
    Public Shared insx_dostepne As Boolean = False
    Public Shared insx_rezerwacja As Boolean = False

    Private Shared WersjaGT As Integer = -1

    Public Shared DemoData As Date = CDate("2016-06-15")
    Public Shared ReadOnly GTMagazyn As New GT_WyborMagazynu
    ' With the system's separator: under Mono a folder c:/Moje dokumenty/... in the working folder.
    Private Shared ReadOnly MaxPDFDIR As String = "c:\Moje dokumenty\EFaktura\MX Solution".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Private Shared ISGETIT As Boolean = False

    Public Shared KhPolaWlasne As String()
    Public Shared TwPolaWlasne As String()

    Public Shared Data_Waznosci_Hasla As Date
    Public Shared Liczba_Stanowisk As Integer

    ''' <summary>
    ''' Created empty at type initialization. ustaw_bazy gives columns only to DtImport,
    ''' DtDokumenty, DtFs_web, DtPozycje, DtPowiazane and twkodyimp; the rest get none there.
    ''' </summary>
    Public Shared DtFs_web As DataTable = New DataTable
    Public Shared DtTw_ceny_opis As DataTable = New DataTable
    Public Shared twct As DataTable = New DataTable
    Public Shared DtTw_ceny As DataTable = New DataTable
    Public Shared DtTowary As DataTable = New DataTable
    Public Shared DtFirmy As DataTable = New DataTable
    Public Shared DtPlatn As DataTable = New DataTable
    Public Shared DtDokumenty As DataTable = New DataTable
    Public Shared DtPozycje As DataTable = New DataTable
    Public Shared DtImport As DataTable = New DataTable
    Public Shared DtOodmiot As DataTable = New DataTable
    Public Shared DTVat As DataTable = New DataTable
    Public Shared DtPowiazane As DataTable = New DataTable

    Public Shared column As DataColumn
    Public Shared column1 As DataColumn
    Public Shared column2 As DataColumn
    Public Shared column3 As DataColumn
    Public Shared tx_naglowek_txt As String
    Public Shared tx_miasto As String
    Public Shared tx_nazwa As String
    Public Shared tx_ulica As String
    Public Shared tx_kod As String
    Public Shared tx_nip As String
    Public Shared wn_towar As String
    ''' <summary>Pairs of the distributor's code and the chosen Subiekt symbol kept for this import by the older matching screens.</summary>
    Public Shared twkodyimp As DataTable = New DataTable
    ''' <summary>What load_initial_data reloads before a distributor's web import: 3 is the goods.</summary>
    Public Enum Dostawca As Byte
        TORSALIN = 3
    End Enum

    Public Shared listatw_row As Int32
    Public Shared listatw_filtr As Boolean
    Public Shared konf As Konfiguracja_RALSAZA
    Public Shared iddetal As Int16
    Public Shared idspec As Int16
    Public Shared idhurt As Int16
    ''' <summary>
    ''' Header line of a quoted, comma-separated export with 19 columns. lnAction1 is the same
    ''' header written without Polish letters, apart from the brutto column, which keeps them.
    ''' </summary>
    Public ReadOnly lnAction As String = """Numer faktury"",""Data"",""Liczba porządkowa"",""Id produktu"",""Opis"",""Cena(PLN)"",""Ilość"",""Magazyn"",""Metoda doręczenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce świadczenia"",""Numer seryjny"",""Stawka VAT"",""Wartość VAT(PLN)"",""Wartość brutto(PLN)"",""Numer zamówienia klienta"""
    Public ReadOnly lnAction1 As String = """Numer faktury"",""Data"",""Liczba porzadkowa"",""Id produktu"",""Opis"",""Cena(PLN)"",""Ilosc"",""Magazyn"",""Metoda doreczenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce swiadczenia"",""Numer seryjny"",""Stawka VAT"",""Wartosc VAT(PLN)"",""Wartość brutto(PLN)"",""Numer zamowienia klienta"""
    ''' <summary>
    ''' 18 columns: lnAction without the final order-number column. lnAction2Win lists the same
    ''' columns with the accented letters spelled differently, so the header is recognised in either
    ''' spelling.
    ''' </summary>
    Public ReadOnly lnAction2Uni As String = """Numer faktury"",""Data"",""Liczba porządkowa"",""Id produktu"",""Opis"",""Cena(PLN)"",""Ilość"",""Magazyn"",""Metoda doręczenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce świadczenia"",""Numer seryjny"",""Stawka VAT"",""Wartość VAT(PLN)"",""Wartość brutto(PLN)"""
    Private ReadOnly lnAction2Win As String = """Numer faktury"",""Data"",""Liczba porzÄ…dkowa"",""Id produktu"",""Opis"",""Cena(PLN)"",""IloĹ›Ä‡"",""Magazyn"",""Metoda dorÄ™czenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce Ĺ›wiadczenia"",""Numer seryjny"",""Stawka VAT"",""WartoĹ›Ä‡ VAT(PLN)"",""WartoĹ›Ä‡ brutto(PLN)"""
    ''' <summary>
    ''' 20 columns: Cena has no (PLN) suffix, there is no order number, and Adres and Telefon are
    ''' added. The Win twin again differs only in the accented letters.
    ''' </summary>
    Private ReadOnly lnAction3Uni As String = """Numer faktury"",""Data"",""Liczba porządkowa"",""Id produktu"",""Opis"",""Cena"",""Ilość"",""Magazyn"",""Metoda doręczenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce świadczenia"",""Numer seryjny"",""Stawka VAT"",""Wartość VAT(PLN)"",""Wartość brutto(PLN)"",""Adres"",""Telefon"""
    Private ReadOnly lnAction3Win As String = """Numer faktury"",""Data"",""Liczba porzÄ…dkowa"",""Id produktu"",""Opis"",""Cena"",""IloĹ›Ä‡"",""Magazyn"",""Metoda dorÄ™czenia"",""Dostawca"",""List przewozowy"",""EAN"",""Gwarancja"",""Miejsce Ĺ›wiadczenia"",""Numer seryjny"",""Stawka VAT"",""WartoĹ›Ä‡ VAT(PLN)"",""WartoĹ›Ä‡ brutto(PLN)"",""Adres"",""Telefon"""

    ''' <summary>
    ''' A different layout: ten unquoted column names separated by semicolons, written without
    ''' Polish letters.
    ''' </summary>
    Private ReadOnly lnincom As String = "Data faktury;Nr faktury;Specyfikacja do rozchodu;Nr listu przewozowego;Towar;Nazwa;Nr Seryjny;Rekojmia (mies.);Data uplywu rekojmi;Miejsce swiadczenia"
    ''' <summary>
    ''' Two marker texts, a label and a seller name, rather than a full header line.
    ''' </summary>
    Public ReadOnly lnmax As String = "Sprzedawca:"
    Public ReadOnly lnmax2 As String = "MX Solution Sp. Z o.o."

    ''' <summary>
    ''' Eight labels for contractor custom fields.
    ''' </summary>
    Private ReadOnly WzKhPolaWlasne As String() = {"Pole Własne 1", "Pole Własne 2", "Pole Własne 3", "Pole Własne 4", "Pole Własne 5", "Pole Własne 6", "Pole Własne 7", "Pole Własne 8"}
    ''' <summary>
    ''' Nine entries: the same eight labels as WzKhPolaWlasne, plus a ninth choice for not using a
    ''' guarantee field.
    ''' </summary>
    Public ReadOnly WzTwPolaWlasne As String() = {"Pole Własne 1", "Pole Własne 2", "Pole Własne 3", "Pole Własne 4", "Pole Własne 5", "Pole Własne 6", "Pole Własne 7", "Pole Własne 8", "Nie używaj pola gwarancji"}

    ''' <summary>
    ''' The Win32 ShowWindow command value for restoring a minimized or maximized window.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9

    Private culture As CultureInfo
    Private ReadOnly NowaWersja As New UpdateProgramVersion("", "", -1)

    Public pos As Integer

    'Wymagane przez Projektanta formularzy systemu Windows
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles clauses on these WithEvents fields attach when the field is assigned, so no control
    ''' events reach the handlers until InitializeComponent has run in New.
    ''' </summary>
    Friend WithEvents bt_epp As System.Windows.Forms.Button
    Friend WithEvents bt_end As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PomocToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_oprg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_konfiguracja As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lb_werDemo As System.Windows.Forms.Label
    Friend WithEvents bt_faktura_z_pliku As System.Windows.Forms.Button
    Friend WithEvents bt_usun As System.Windows.Forms.Button
    Friend WithEvents genepp As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents InstrukacjaObsługiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bt_web_torsalin As System.Windows.Forms.Button
    Friend WithEvents sStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents s_label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ModyfikacjaPowiazanTowarowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bt_max As System.Windows.Forms.Button
    Friend WithEvents bt_MXSolution_Web As System.Windows.Forms.Button
    Friend WithEvents lk_magazyn As System.Windows.Forms.LinkLabel
    Friend WithEvents st_label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pb_NowaWersja As PictureBox

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Defines the column layout of the shared tables and leaves them without rows. Types are given
    ''' by name through Type.GetType, which resolves these core types.
    ''' </summary>
    Private Sub ustaw_bazy()

        ' All these tables are Shared, so a second call in the same process would add columns that
        ' already exist, and Columns.Add would throw DuplicateNameException. Call it once.
        twkodyimp.Columns.Add("ZEWN_KOD", Type.GetType("System.String"))
        twkodyimp.Columns.Add("SUB_KOD", Type.GetType("System.String"))
        DtImport.Columns.Add("NR_FA", Type.GetType("System.String"))
        DtImport.Columns.Add("DT_FA", Type.GetType("System.DateTime"))
        DtImport.Columns.Add("TWKOD", Type.GetType("System.String"))
        DtImport.Columns.Add("TWTYP", Type.GetType("System.Int16"))
        DtImport.Columns.Add("TWNAZWA", Type.GetType("System.String"))
        DtImport.Columns.Add("TWEAN", Type.GetType("System.String"))
        DtImport.Columns.Add("TWCENA", Type.GetType("System.Decimal"))
        ' TWILOSC is Int32 while DtPozycje's ob_il is Int16, so a quantity above 32767 fits in the
        ' import but not in a line item.
        DtImport.Columns.Add("TWILOSC", Type.GetType("System.Int32"))
        DtImport.Columns.Add("TWSTVAT", Type.GetType("System.Decimal"))
        DtImport.Columns.Add("TWGW", Type.GetType("System.Int16"))
        DtImport.Columns.Add("DT_PLA", Type.GetType("System.DateTime"))
        DtImport.Columns.Add("DT_NETTO", Type.GetType("System.Decimal"))
        DtImport.Columns.Add("DT_VAT", Type.GetType("System.Decimal"))
        DtImport.Columns.Add("DT_BRUTTO", Type.GetType("System.Decimal"))
        DtImport.Clear()
        ' do_id, like fa_id and DtPozycje's ob_doid, is Int16, so none of them can hold values
        ' above 32767.
        DtDokumenty.Columns.Add("do_id", Type.GetType("System.Int16"))
        DtDokumenty.Columns.Add("do_fikod", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_fityp", Type.GetType("System.Byte"))
        DtDokumenty.Columns.Add("do_finazwa", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_finazwap", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_fiadres", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_fikodpo", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_fimiasto", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_fiNIP", Type.GetType("System.String"))

        DtDokumenty.Columns.Add("do_FormaPl", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_TerminPl", Type.GetType("System.DateTime"))
        DtDokumenty.Columns.Add("do_DataWyst", Type.GetType("System.DateTime"))
        DtDokumenty.Columns.Add("do_NrOryg", Type.GetType("System.String"))
        DtDokumenty.Columns.Add("do_WartNetto", Type.GetType("System.Decimal"))
        DtDokumenty.Columns.Add("do_WartVAT", Type.GetType("System.Decimal"))
        DtDokumenty.Columns.Add("do_WartBrutto", Type.GetType("System.Decimal"))
        DtDokumenty.Columns.Add("do_lpoz", Type.GetType("System.Int16"))
        DtDokumenty.Clear()

        DtFs_web.Columns.Add("fa_id", Type.GetType("System.Int16"))
        DtFs_web.Columns.Add("fa_wybr", Type.GetType("System.Boolean"))
        DtFs_web.Columns.Add("fa_dataWyst", Type.GetType("System.DateTime"))
        DtFs_web.Columns.Add("fa_NrOryg", Type.GetType("System.String"))
        DtFs_web.Columns.Add("fa_WartNetto", Type.GetType("System.Decimal"))
        DtFs_web.Columns.Add("fa_WartBrutto", Type.GetType("System.Decimal"))
        DtFs_web.Columns.Add("fa_XML", Type.GetType("System.String"))
        DtFs_web.Clear()

        DtPozycje.Columns.Add("ob_doid", Type.GetType("System.Int16"))
        DtPozycje.Columns.Add("ob_twkod", Type.GetType("System.String"))
        DtPozycje.Columns.Add("ob_twtyp", Type.GetType("System.Int16"))
        DtPozycje.Columns.Add("ob_twnazwa", Type.GetType("System.String"))
        DtPozycje.Columns.Add("ob_il", Type.GetType("System.Int16"))
        ' Whole numbers only, unlike TWSTVAT in DtImport, which is Decimal.
        DtPozycje.Columns.Add("ob_stvat", Type.GetType("System.Int16"))
        DtPozycje.Columns.Add("ob_CNetto", Type.GetType("System.Decimal"))
        DtPozycje.Columns.Add("ob_CVAT", Type.GetType("System.Decimal"))
        DtPozycje.Columns.Add("ob_CBrutto", Type.GetType("System.Decimal"))
        DtPozycje.Columns.Add("ob_WNetto", Type.GetType("System.Decimal"))
        DtPozycje.Columns.Add("ob_WVAT", Type.GetType("System.Decimal"))
        DtPozycje.Columns.Add("ob_WBrutto", Type.GetType("System.Decimal"))
        DtPozycje.Clear()

        ' DtPowiazane gets only these two amount columns here.
        DtPowiazane.Columns.Add("DT_VAT", Type.GetType("System.Decimal"))
        DtPowiazane.Columns.Add("DT_BRUTTO", Type.GetType("System.Decimal"))
        DtPowiazane.Clear()
    End Sub

    ''' <summary>
    ''' Returns the first DtTowary row whose tw_id equals twId, or Nothing when none matches.
    ''' DataTable.Select evaluates the filter text in memory, without the database.
    ''' </summary>
    Public Shared Function TowaryFind(ByVal twId As Integer) As DataRow
        Dim resultTows As DataRow()
        Dim resultTow As DataRow = Nothing
        ' For twId 42 the filter is "tw_id=42". If DtTowary lacks a tw_id column, Select throws
        ' instead of returning an empty array.
        resultTows = DtTowary.Select("tw_id=" & twId.ToString)
        If resultTows.Length > 0 Then
            resultTow = resultTows(0)
        Else
            resultTow = Nothing
        End If
        Return resultTow
    End Function
    ''' <summary>
    ''' Same search by symbol. A Nothing argument throws NullReferenceException at ToString before
    ''' any filter is built.
    ''' </summary>
    Public Shared Function TowaryFind(ByVal twSymbol As String) As DataRow
        Dim resultTows As DataRow()
        Dim resultTow As DataRow = Nothing
        ' The symbol goes through Wspolne_RALSAZA.str2sqlQuot before it is joined into the filter
        ' text; only the first match is returned, even if several rows share the symbol.
        resultTows = DtTowary.Select("tw_symbol=" & Wspolne_RALSAZA.str2sqlQuot(twSymbol.ToString, True))
        If resultTows.Length > 0 Then
            resultTow = resultTows(0)
        Else
            resultTow = Nothing
        End If
        Return resultTow
    End Function

    ''' <summary>
    ''' Ends the whole program, not just this form.
    ''' </summary>
    Private Sub bt_end_Click(sender As Object, e As EventArgs) Handles bt_end.Click
        ' The confirmation appears only while the genepp label is visible. Answering No leaves the
        ' program running, and nothing is closed.
        If genepp.Visible Then
            ' The dialog title is Reg_Proj with underscores made spaces, so "TelnoRo" shows
            ' as "Dystrybutor GT".
            If MsgBox("Nie przesłano danych do Subiekta GT. Czy na pewno chcesz wyjść ?", MsgBoxStyle.YesNo, Reg_Proj.Replace("_", " ")) = MsgBoxResult.No Then Exit Sub
        End If
        ' End stops the process at once, so the COM and SQL shutdown has to run first.
        ZamknijSQL()
        End
    End Sub

    ''' <summary>
    ''' Shuts down in three steps, each in its own Try with errors ignored, so a failure in one step
    ''' still lets the later ones run.
    ''' </summary>
    Private Sub ZamknijSQL()
        Try
            ' Zakoncz is asked to finish before the COM reference is released. The one-second
            ' pause gives it time before ReleaseComObject drops the runtime wrapper's reference.
            If oSGT IsNot Nothing Then oSGT.Zakoncz()

            System.Threading.Thread.Sleep(1000)
            ' oSGT is set to Nothing afterwards, so a repeated call skips both the Zakoncz and the
            ' release.
            If oSGT IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oSGT)
            oSGT = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Closes only a connection that is not already closed. If SqlConn is Nothing, the
            ' resulting exception is swallowed.
            If Myconn.SqlConn.State <> ConnectionState.Closed Then Myconn.SqlConn.Close()
        Catch ex As Exception
        End Try
        Try
            ' Empties every SqlClient connection pool, so pooled physical connections are closed
            ' too, not just returned to the pool.
            SqlClient.SqlConnection.ClearAllPools()
        Catch ex As Exception

        End Try
    End Sub

End Class
