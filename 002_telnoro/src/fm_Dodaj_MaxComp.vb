''' <summary>
''' Closes the form from either button and records in the public anuluj flag which one was pressed:
''' True for bt_anuluj, False for bt_ok; closing any other way leaves the flag unchanged.
''' </summary>
Public Class fm_Dodaj_MaxComp

    Public anuluj As Boolean

    Private Sub bt_anuluj_Click(sender As Object, e As EventArgs) Handles bt_anuluj.Click
        anuluj = True
        Me.Close()
    End Sub

    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click
        anuluj = False
        Me.Close()
    End Sub

End Class
