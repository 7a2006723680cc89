Namespace TelnoRoCom
''' <summary>
''' About window: program name, version and the state of the licence read last (RALSAZALicense.Aktualna).
''' As a splash screen it has no button and closes itself after 3 seconds.
''' </summary>
Public Class fm_about
    Public SplashScreen As Boolean

    ''' <summary>
    ''' Fills and shows the window: modal unless Niemodalny; ZawszeNaWierzchu keeps it on top.
    ''' </summary>
    Public Sub init(ByVal Niemodalny As Boolean, ByVal ZawszeNaWierzchu As Boolean)
        lb_nazwa.Text = Application.ProductName
        lb_wersja.Text = "Wersja " & Application.ProductVersion
        lb_licencja.Text = If(RALSAZALicense.Aktualna Is Nothing, "Brak ważnej licencji programu.", RALSAZALicense.Aktualna.Opis())
        TopMost = ZawszeNaWierzchu
        If SplashScreen Then
            bt_ok.Visible = False
            ControlBox = False
            tm_zamknij.Start()
        End If
        If Niemodalny Then Show() Else ShowDialog()
    End Sub

    Private Sub tm_zamknij_Tick(sender As Object, e As EventArgs) Handles tm_zamknij.Tick
        tm_zamknij.Stop()
        Close()
    End Sub
End Class
End Namespace
