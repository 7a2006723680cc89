Imports System.Net
Namespace TelnoRoCom
''' <summary>
''' New-version notice. The version file at the given address is XML with elements
''' &lt;Program nazwa="..." wersja="211" opis="2.11 z ..." produkt="..."/&gt;; the element for this program
''' (and product, when it names one) with wersja above the running version shows the picture box with a
''' tooltip and a status text. A failed or timed-out read shows nothing.
''' </summary>
Public Class UpdateProgramVersion
    Private PAdres As String
    Private PNazwa As String
    Private PWersja As Integer
    Private PProdukt As String = ""
    Private PLicencja As RALSAZALicense
    Private PPicture As PictureBox
    Private PStatus As ToolStripStatusLabel

    Sub New(ByVal Adres As String, ByVal NazwaProgramu As String, ByVal WersjaProgramu As Integer)
        PAdres = Adres
        PNazwa = NazwaProgramu
        PWersja = WersjaProgramu
    End Sub

    ''' <summary>
    ''' Reads the version file: in the background when WTle (given up after TimeoutSek seconds), otherwise
    ''' at once.
    ''' </summary>
    Public Sub Init(ByVal Adres As String, ByVal NazwaProgramu As String, ByVal TimeoutSek As Integer, ByVal WTle As Boolean, ByVal mnuPomoc As ToolStripMenuItem,
                    ByVal pgBar As ToolStripProgressBar, ByVal pbNowaWersja As PictureBox, ByVal sLabel As ToolStripStatusLabel,
                    ByVal MinWersjaUprawnien As Integer, ByVal WersjaProgramu As Integer, ByVal Produkt As String, ByVal Licencja As RALSAZALicense)
        PAdres = Adres
        PNazwa = NazwaProgramu
        PWersja = WersjaProgramu
        PProdukt = If(Produkt, "")
        PLicencja = Licencja
        PPicture = pbNowaWersja
        PStatus = sLabel
        Try
            Dim wc As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
            If Not WTle Then
                Pokaz(wc.DownloadString(PAdres))
                wc.Dispose()
                Return
            End If
            ' Math.Max turns a zero or negative TimeoutSek into one second; for example 5 gives an
            ' Interval of 5000 ms and 0 gives 1000 ms.
            Dim t As New Timer With {.Interval = Math.Max(1, TimeoutSek) * 1000}
            ' If the timer fires first, it disposes itself and cancels the download, so the
            ' completed handler runs with Cancelled set and Pokaz is not called.
            AddHandler t.Tick, Sub()
                                   t.Dispose()
                                   wc.CancelAsync()
                               End Sub
            ' Whichever finishes first, the timer is disposed here so a late tick cannot cancel
            ' anything; Pokaz runs only when the download ended without error or cancellation.
            AddHandler wc.DownloadStringCompleted, Sub(s, e)
                                                       t.Dispose()
                                                       If e.Error Is Nothing AndAlso Not e.Cancelled Then Pokaz(e.Result)
                                                       wc.Dispose()
                                                   End Sub
            t.Start()
            wc.DownloadStringAsync(New Uri(PAdres))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Parses the version file and shows the notice for the first matching Program element in
    ''' document order; malformed XML ends in the empty Catch with nothing shown.
    ''' </summary>
    Private Sub Pokaz(ByVal xmlText As String)
        Try
            Dim doc As New XmlDocument
            doc.LoadXml(xmlText)
            For Each n As XmlNode In doc.GetElementsByTagName("Program")
                Dim produkt = Wspolne_RALSAZA.FindDataXmlAttribute(n, "produkt")
                Dim wersja As Integer
                ' An element is skipped when its nazwa differs from PNazwa (case ignored), when it
                ' names a produkt other than PProdukt, or when wersja is not a number or not above
                ' PWersja; with PWersja 210, wersja="211" passes and wersja="210" is skipped.
                If Not Wspolne_RALSAZA.FindDataXmlAttribute(n, "nazwa").Equals(PNazwa, StringComparison.OrdinalIgnoreCase) OrElse
                   (produkt <> "" AndAlso Not produkt.Equals(PProdukt, StringComparison.OrdinalIgnoreCase)) OrElse
                   Not Integer.TryParse(Wspolne_RALSAZA.FindDataXmlAttribute(n, "wersja"), wersja) OrElse wersja <= PWersja Then Continue For

                Dim opis = Wspolne_RALSAZA.FindDataXmlAttribute(n, "opis")
                ' Without an opis the bare number is shown, e.g. "Dostępna nowa wersja programu:
                ' 211".
                Dim tekst = "Dostępna nowa wersja programu: " & If(opis = "", wersja.ToString, opis)
                ' The licence note is added only for a licence that was read and whose rights are
                ' below the new version, e.g. rights 205 against wersja 211.
                If PLicencja IsNot Nothing AndAlso PLicencja.Odczytana AndAlso PLicencja.WersjaUprawnien < wersja Then tekst &= vbCrLf & "Wymaga rozszerzenia licencji (obecne uprawnienia: " & PLicencja.WersjaUprawnien.ToString & ")."
                If PPicture IsNot Nothing Then
                    Dim tt As New ToolTip
                    tt.SetToolTip(PPicture, tekst)
                    PPicture.Visible = True
                End If
                If PStatus IsNot Nothing Then
                    ' The status label takes only the text before the first vbCr, so the licence
                    ' note appears in the tooltip alone.
                    PStatus.Text = tekst.Split(CChar(vbCr))(0)
                    PStatus.Visible = True
                End If
                Exit For
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
