' Loads a catalogue of SQL scripts from a ".trc" container and picks which script section to run
' for a given program version. Init_Skrypty_SQL_Tabele reads two sections through
' Deszyfruj_Szyfruj: "DEKLARACJA_SKRYPTOW" gives "id,name" rows, and "DEKLARACJA_SKRYPTOW_POZYCJA"
' gives "id,min,max,add,restore" rows. The program version is passed as the container's program
' number, so it must match the header byte. After a successful load, znajdz_wersje_skryptu maps an
' id and version to a section name, and CzytajSkrpytSQL reads that section as batches.
Imports System.IO
Imports Microsoft.VisualBasic
Namespace TelnoRoCom
Public Class Skrypty_SQL
    Public Structure wlasne_skrypty
        Public id As Int16
        Public nazwa_skryptu As String
    End Structure
    Public Structure wlasne_skrypty_poz
        Public id As Int16                              'id ze struktury wlasne_skrypty
        Public min_ver As Int32                         'minimal version Gold Teaser with sript
        Public max_ver As Int32                         'max version Gold Teaser with sript
        Public nazwa_funkcji_SQL_w_pliku_dodaj As String        'nazwa skryptu do dodania funkcji - Dzialanie = 1
        Public nazwa_funkcji_SQL_w_pliku_przywroc As String     'nazwa skryptu do przywrócenia funkcji - Dzialanie = 0
    End Structure
    Dim Pinitialized As Boolean
    Dim Pfilename As String
    Dim Pwersja_programu As Integer = -1
    Public ReadOnly Property tbl_initialized() As Boolean
        Get
            Return Pinitialized
        End Get
    End Property
    ''' <summary>
    ''' The tables are loaded only when a name is given and the version is above 0; otherwise
    ''' Init_Skrypty_SQL_Tabele must be called later.
    ''' </summary>
    Sub New(Optional ByVal nazwa_pliku As String = Nothing, Optional ByVal wersja_programu As Int16 = -1)
        If nazwa_pliku IsNot Nothing And wersja_programu > 0 Then
            Init_Skrypty_SQL_Tabele(nazwa_pliku, wersja_programu)
        End If
    End Sub
    Public tbl_wlasne_skrypty_poz() As wlasne_skrypty_poz = New wlasne_skrypty_poz() {}
    Public tbl_wlasne_skrypty() As wlasne_skrypty = New wlasne_skrypty() {}


    ''' <summary>
    ''' The positions section is read only if the declarations read reported no error. Pinitialized,
    ''' and the stored version, are set only when both sections parse without exceptions. The
    ''' parsers append to the existing arrays, so calling this again adds duplicate rows.
    ''' </summary>
    Public Function Init_Skrypty_SQL_Tabele(ByVal nazwa_pliku As String, ByVal wersja_programu As Byte) As Boolean
        Dim deszyfruj_szyfruj As Deszyfruj_Szyfruj
        Dim OK_wlasne_skrypty As Boolean = False
        Dim OK_wlasne_skrypty_poz As Boolean = False
        Dim OK_all As Boolean = False
        Dim tmpstr As String

        If IO.File.Exists(nazwa_pliku) Then
            Pfilename = nazwa_pliku
            deszyfruj_szyfruj = New Deszyfruj_Szyfruj(nazwa_pliku, wersja_programu)
            tmpstr = deszyfruj_szyfruj.CzytajSekcjeDanych("DEKLARACJA_SKRYPTOW")
            If deszyfruj_szyfruj.BladNr = ERR_nr.NO_ERR Then
                'deklaracja skryptow
                OK_wlasne_skrypty = Init_Deklaracja_Skryptow(tmpstr)
                tmpstr = deszyfruj_szyfruj.CzytajSekcjeDanych("DEKLARACJA_SKRYPTOW_POZYCJA")
                If deszyfruj_szyfruj.BladNr = ERR_nr.NO_ERR Then
                    'deklaracja skryptow - POZYCJA
                    OK_wlasne_skrypty_poz = Init_Deklaracja_Skryptow_Pozycje(tmpstr)
                End If
            End If
            If OK_wlasne_skrypty And OK_wlasne_skrypty_poz Then
                OK_all = True
                Pinitialized = True
                Pwersja_programu = wersja_programu
            End If
        End If

        Return OK_all
    End Function
    Private Function Init_Deklaracja_Skryptow_Pozycje(ByVal tmpstr As String) As Boolean
        Dim Tczytano_all As Boolean = True
        Dim tmptablicaB() As String
        Dim tmpstring As String
        Dim tmptablicaA() As String
        ' The section text is joined with CRLF, so splitting on CR leaves an LF at the start of
        ' each later line. Val skips that LF, and the text fields are taken from the positions
        ' that follow it. Lines with other than 5 fields, such as the empty tail, are skipped
        ' silently. For example, LF "3,100,250,F_A,F_R" gives id 3, range 100–250, add F_A,
        ' restore F_R.
        tmptablicaB = tmpstr.Split(New Char() {Chr(13)})
        For Each tmpstring In tmptablicaB
            tmptablicaA = tmpstring.Split(New Char() {","c})
            If tmptablicaA.Length = 5 Then
                Try
                    Dim max_length As Int32 = tbl_wlasne_skrypty_poz.Length
                    Array.Resize(tbl_wlasne_skrypty_poz, max_length + 1)
                    With tbl_wlasne_skrypty_poz(max_length)
                        .id = Val(tmptablicaA(0))
                        .min_ver = Val(tmptablicaA(1))
                        .max_ver = Val(tmptablicaA(2))
                        .nazwa_funkcji_SQL_w_pliku_dodaj = tmptablicaA(3)
                        .nazwa_funkcji_SQL_w_pliku_przywroc = tmptablicaA(4)
                    End With
                Catch ex As Exception
                    Tczytano_all = False
                    MsgBox("Błąd czytania skryptów pozycji. Linia: " & tmpstring)
                End Try
            End If
        Next
        Return Tczytano_all
    End Function
    ''' <summary>
    ''' Same line splitting as the positions parser, but rows need exactly 2 fields: id, then script
    ''' name.
    ''' </summary>
    Private Function Init_Deklaracja_Skryptow(ByVal tmpstr As String) As Boolean
        Dim Tczytano_all As Boolean = True
        Dim tmptablicaB() As String
        Dim tmpstring As String
        Dim tmptablicaA() As String
        tmptablicaB = tmpstr.Split(New Char() {Chr(13)})
        For Each tmpstring In tmptablicaB
            Try
                tmptablicaA = tmpstring.Split(New Char() {","c})
                If tmptablicaA.Length = 2 Then
                    Dim max_length As Int32 = tbl_wlasne_skrypty.Length
                    Array.Resize(tbl_wlasne_skrypty, max_length + 1)
                    tbl_wlasne_skrypty(max_length).nazwa_skryptu = tmptablicaA(1)
                    tbl_wlasne_skrypty(max_length).id = Val(tmptablicaA(0))
                End If
            Catch ex As Exception
                Tczytano_all = False
                MsgBox("Bład dekodowania Deklaracji Skryptów, linia: " & tmpstring)
            End Try
        Next
        Return Tczytano_all
    End Function

    ''' <summary>
    ''' Scans every row, so when several rows match the id and the inclusive version range, the last
    ''' one wins. For example, version 120 against a row with id 3 and range 100–250 selects that
    ''' row. oryginalna chooses the restore name, otherwise the add name is used. Returns "" when
    ''' the tables are not loaded or no row matches.
    ''' </summary>
    Public Function znajdz_wersje_skryptu(ByVal oryginalna As Boolean, ByVal wersja_gt As Integer, ByVal id_skryptu As Int16) As String
        Dim a As Int16
        Dim nazwa_funkcji As String = ""
        'sprawdzenie czy inicjalizowano poprawnie
        If Pinitialized Then
            For a = 0 To tbl_wlasne_skrypty_poz.Length - 1
                'szukanie danego Skryptu
                If tbl_wlasne_skrypty_poz(a).id = id_skryptu And wersja_gt >= tbl_wlasne_skrypty_poz(a).min_ver And wersja_gt <= tbl_wlasne_skrypty_poz(a).max_ver Then
                    'odpowiedni skrypt oraz wersja programu
                    If oryginalna Then
                        'wersja Oryginalna
                        nazwa_funkcji = tbl_wlasne_skrypty_poz(a).nazwa_funkcji_SQL_w_pliku_przywroc
                    Else
                        'wersja +/- pozostałe opcje
                        nazwa_funkcji = tbl_wlasne_skrypty_poz(a).nazwa_funkcji_SQL_w_pliku_dodaj
                    End If
                End If
            Next
        End If
        Return nazwa_funkcji
    End Function


    ''' <summary>
    ''' Each call reopens the stored file with the stored version. The result is an empty array when
    ''' the tables are not loaded or the constructor reported an error.
    ''' </summary>
    Public Function CzytajSkrpytSQL(ByVal skrypt_nazwa As String) As String()
        Dim deszyfruj_szyfruj As Deszyfruj_Szyfruj = Nothing
        Dim wynik() As String = New String() {}
        If Pinitialized Then
            deszyfruj_szyfruj = New Deszyfruj_Szyfruj(Pfilename, Pwersja_programu)
            If deszyfruj_szyfruj.BladNr = ERR_nr.NO_ERR Then
                wynik = deszyfruj_szyfruj.CzytajSkryptSQL(skrypt_nazwa)
            End If
        End If
        Return wynik
    End Function


End Class
End Namespace
