Imports System.Security.Cryptography
Imports System.Text
Namespace TelnoRoCom
''' <summary>
''' Licence of a program, read from the text file Licencja_&lt;ProgramNumer&gt;.lic in the program folder
''' (or the folder given to New): lines Klucz=Wartość with Program, Numer, Nazwa, NIP, Wersja,
''' Stanowiska, WaznaDo (yyyy-MM-dd, empty = no end date) and Podpis, the maker's RSA/SHA-256 signature
''' (Base64) of all the other lines joined with LF. A licence is valid only with a correct signature,
''' the program's number, Wersja not below the minimum, WaznaDo not past and, when given to New, the
''' licence number. The project holds no licence and no way to make one: only the public key is here.
''' </summary>
Public Class RALSAZALicense
    Private Const KluczPubliczny As String = "<RSAKeyValue><Modulus>v/mKyPSPLwJip5EcDFTg0QknZGSvdWqQogmMjOPFj3/7uCvBIjEWJNqXHUSZ+oFe5pNSAq454tnvioq/NrXs9AF3I1ZI3RDaOoFiEmsUqIHWF+tNnqhcCSeUoJpdlqmckY/aPqEWrnqn0CY/VjTetC/M+zv4cGq0kt8aFdGJQcNKrbVw0h5on5hO7q84y8tQHdoEBMiJkQC9XzUe3oznBTQMlPLV8zCNXrbG3t6wReLjd5ZIx9b9XjVepCw/AfAt5WUoZUy4izqKny/Z84ZpIROT5MK5tQz9+JGCPauNx9e5n4llvHwR0pDTgMiHx4UkYXVFB6EUnbWpMctUQsKCnQ==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    ''' <summary>
    ''' The licence object created last; fm_about shows its state.
    ''' </summary>
    Public Shared Aktualna As RALSAZALicense

    Private ReadOnly PProgramNr As Byte
    Private ReadOnly PMinWersja As Integer
    Private ReadOnly PKatalog As String
    Private ReadOnly PNazwaProgramu As String
    Private ReadOnly PNumerWymagany As Integer

    Public ReadOnly Property Odczytana As Boolean
    Public ReadOnly Property Numer As Integer
    Public ReadOnly Property Nazwa As String = ""
    Public ReadOnly Property NIP As String = ""
    Public ReadOnly Property WersjaUprawnien As Integer
    Public ReadOnly Property Stanowiska As Integer
    Public ReadOnly Property WaznaDo As Date = Date.MaxValue
    ''' <summary>
    ''' Why the last read failed ("" after a successful read).
    ''' </summary>
    Public ReadOnly Property Blad As String = "Licencji nie odczytano."

    Sub New(ByVal ProgramNumer As Byte, ByVal MinWersjaUprawnien As Integer, Optional ByVal Katalog As String = Nothing, Optional ByVal NazwaProgramu As String = Nothing, Optional ByVal NumerLicencji As Integer = -1)
        PProgramNr = ProgramNumer
        PMinWersja = MinWersjaUprawnien
        PKatalog = If(String.IsNullOrEmpty(Katalog), AppDomain.CurrentDomain.BaseDirectory, Katalog)
        PNazwaProgramu = If(String.IsNullOrEmpty(NazwaProgramu), Application.ProductName, NazwaProgramu)
        PNumerWymagany = NumerLicencji
        Aktualna = Me
    End Sub

    Private ReadOnly Property PlikDomyslny As String
        Get
            Return Path.Combine(PKatalog, "Licencja_" & PProgramNr.ToString & ".lic")
        End Get
    End Property

    ''' <summary>
    ''' Reads and checks the licence file (PlikLicencji, or the default one when empty). Without a valid
    ''' licence it tells the user (unless BezKomunikatu) and returns False.
    ''' </summary>
    Public Function ReadLicense(ByVal PlikLicencji As String, ByVal BezKomunikatu As Boolean) As Boolean
        _Odczytana = False
        _Blad = Sprawdz(If(String.IsNullOrEmpty(PlikLicencji), PlikDomyslny, PlikLicencji))
        _Odczytana = _Blad = ""
        If Not _Odczytana Then Komunikat("Brak ważnej licencji programu." & vbCrLf & _Blad, BezKomunikatu)
        Return _Odczytana
    End Function

    ''' <summary>
    ''' Checks the licence against the database: its NIP must be the NIP of the database's entity.
    ''' The licence is read first when it was not read yet or CzytajPonownie is set.
    ''' </summary>
    Public Function ReadLicenseDB(ByVal mycon As SqlConnection, ByVal BezKomunikatu As Boolean, ByVal PlikLicencji As String, ByVal CzytajPonownie As Boolean) As Boolean
        If (Not Odczytana Or CzytajPonownie) AndAlso Not ReadLicense(PlikLicencji, BezKomunikatu) Then Return False
        If Wspolne_RALSAZA.SprawdzNip(mycon, NIP, False) Then Return True
        Komunikat("Licencja programu (NIP " & NIP & ") nie dotyczy podmiotu wybranej bazy.", BezKomunikatu)
        Return False
    End Function

    ''' <summary>
    ''' Adds the licence item to the Help menu; it shows what was read.
    ''' </summary>
    Public Sub SetUpMenu(ByVal mnuPomoc As ToolStripMenuItem)
        Dim mi As New ToolStripMenuItem("Licencja programu")
        AddHandler mi.Click, Sub() MsgBox(Opis(), MsgBoxStyle.Information, PNazwaProgramu)
        mnuPomoc.DropDownItems.Add(mi)
    End Sub

    Public Function Opis() As String
        If Not Odczytana Then Return "Brak ważnej licencji programu." & vbCrLf & Blad
        Return "Licencja nr " & Numer.ToString & vbCrLf & "Licencjobiorca: " & Nazwa & vbCrLf & "NIP: " & NIP & vbCrLf &
            "Wersja uprawnień: " & WersjaUprawnien.ToString & vbCrLf & "Liczba stanowisk: " & Stanowiska.ToString & vbCrLf &
            "Ważna do: " & If(WaznaDo = Date.MaxValue, "bezterminowo", WaznaDo.ToString("yyyy-MM-dd"))
    End Function

    ''' <summary>
    ''' Reads the file into the properties; returns "" when the licence is valid, else the reason.
    ''' </summary>
    Private Function Sprawdz(ByVal plik As String) As String
        If Not File.Exists(plik) Then Return "Nie znaleziono pliku licencji: " & plik
        Dim pola As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim tresc As New List(Of String)
        Try
            For Each ln In File.ReadAllLines(plik, Encoding.UTF8)
                Dim i = ln.IndexOf("="c)
                If i <= 0 Then Continue For
                pola(ln.Substring(0, i).Trim) = ln.Substring(i + 1).Trim
                If Not ln.Substring(0, i).Trim.Equals("Podpis", StringComparison.OrdinalIgnoreCase) Then tresc.Add(ln.Trim)
            Next
            Dim podpis As String = Nothing
            If Not pola.TryGetValue("Podpis", podpis) Then Return "Licencja nie jest podpisana."
            Using rsa As New RSACryptoServiceProvider
                rsa.FromXmlString(KluczPubliczny)
                If Not rsa.VerifyData(Encoding.UTF8.GetBytes(String.Join(vbLf, tresc)), "SHA256", Convert.FromBase64String(podpis)) Then Return "Podpis licencji jest nieprawidłowy."
            End Using
            _Numer = CInt(pola("Numer"))
            _Nazwa = pola("Nazwa")
            _NIP = pola("NIP")
            _WersjaUprawnien = CInt(pola("Wersja"))
            _Stanowiska = CInt(pola("Stanowiska"))
            _WaznaDo = If(pola("WaznaDo") = "", Date.MaxValue, Date.ParseExact(pola("WaznaDo"), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture))
            If CInt(pola("Program")) <> PProgramNr Then Return "Licencja dotyczy innego programu."
        Catch ex As Exception
            Return "Błędny plik licencji: " & ex.Message
        End Try
        If WersjaUprawnien < PMinWersja Then Return "Licencja nie obejmuje tej wersji programu."
        If WaznaDo < Date.Today Then Return "Licencja wygasła " & WaznaDo.ToString("yyyy-MM-dd") & "."
        If PNumerWymagany >= 0 AndAlso Numer <> PNumerWymagany Then Return "Licencja ma inny numer."
        Return ""
    End Function

    Private Sub Komunikat(ByVal tekst As String, ByVal BezKomunikatu As Boolean)
        If Not BezKomunikatu Then MsgBox(tekst & vbCrLf & vbCrLf & "Program zostanie zamknięty.", MsgBoxStyle.Critical, PNazwaProgramu)
    End Sub
End Class
End Namespace
