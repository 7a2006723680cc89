Namespace TelnoRoCom
''' <summary>
''' Warehouse choice on a LinkLabel: the label shows the current warehouse (sl_Magazyn), a click offers
''' the warehouses and a change sets MagazynId and runs the procedures added with
''' DodajUruchomienieProceduryPoZmianieMagazynu.
''' </summary>
Public Class GT_WyborMagazynu
    Private WithEvents lk As LinkLabel
    Private ReadOnly PProcedury As New List(Of Action)
    Private dtMag As New DataTable
    Private ReadOnly menu As New ContextMenuStrip

    Public ReadOnly Property MagazynId As Integer

    ''' <summary>
    ''' Reads the warehouses and shows MagazynId's one (0: the first); Zablokuj disables the choice.
    ''' False when no warehouse could be read.
    ''' </summary>
    Public Function Init(ByVal lkMagazyn As LinkLabel, ByVal mycon As SqlConnection, ByVal MagazynId As Integer, ByVal Zablokuj As Boolean) As Boolean
        lk = lkMagazyn
        lk.Enabled = Not Zablokuj
        If Not Wspolne_RALSAZA.sql_Select(mycon, True, dtMag, "SELECT mag_Id, mag_Symbol, mag_Nazwa FROM sl_Magazyn ORDER BY mag_Id", "Błąd odczytu listy magazynów", Nothing, 30, Nothing) OrElse dtMag.Rows.Count = 0 Then Return False
        Dim r = dtMag.Select("mag_Id=" & MagazynId.ToString)
        Ustaw(If(r.Length > 0, r(0), dtMag.Rows(0)))
        Return True
    End Function

    Public Sub DodajUruchomienieProceduryPoZmianieMagazynu(ByVal procedura As Action)
        PProcedury.Add(procedura)
    End Sub

    Private Sub Ustaw(ByVal r As DataRow)
        _MagazynId = CInt(r("mag_Id"))
        lk.Text = "Magazyn: " & r("mag_Symbol").ToString.Trim & " - " & r("mag_Nazwa").ToString.Trim
    End Sub

    Private Sub lk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lk.LinkClicked
        menu.Items.Clear()
        For Each r As DataRow In dtMag.Rows
            Dim wiersz = r
            Dim mi As New ToolStripMenuItem(r("mag_Symbol").ToString.Trim & " - " & r("mag_Nazwa").ToString.Trim) With {.Checked = CInt(r("mag_Id")) = MagazynId}
            AddHandler mi.Click, Sub() Wybierz(wiersz)
            menu.Items.Add(mi)
        Next
        menu.Show(lk, 0, lk.Height)
    End Sub

    Private Sub Wybierz(ByVal r As DataRow)
        If CInt(r("mag_Id")) = MagazynId Then Return
        Ustaw(r)
        For Each p In PProcedury
            p()
        Next
    End Sub
End Class
End Namespace
