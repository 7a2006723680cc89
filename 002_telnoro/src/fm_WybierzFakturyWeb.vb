''' <summary>
''' Lets the user mark rows of grid fs by flipping their fa_wybr cell with a click in column index
''' 1, a double click in any other column, or the Space key. Each route calls dgv_dok_UstawWybrane,
''' which acts on all selected rows, not only the clicked one. Cancel sets Form1.tmpAnuluj before
''' closing, while OK only closes and leaves that flag as it was.
''' </summary>
Public Class fm_WybierzFakturyWeb
    Public Sub New()
        InitializeComponent()
        ' Mono's grid binds anew when its handle is made, dropping the column settings the callers
        ' make after binding it; the handle is made here, before they bind.
        Dim h As IntPtr = fs.Handle
    End Sub

    Private Sub bt_anuluj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_anuluj.Click
        Form1.tmpAnuluj = True : Me.Close()
    End Sub

    Private Sub bt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ok.Click
        Me.Close()
    End Sub

    Private Sub dgv_dok_DblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles fs.CellMouseDoubleClick
        ' In column index 1 the first click of the two has already toggled the row.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex <> 1 Then
            ' Rows whose fa_NrOryg is null are not toggled by mouse, but the Space key makes no
            ' such check.
            If Not IsDBNull(fs.Rows(e.RowIndex).Cells("fa_NrOryg").Value) Then
                dgv_dok_UstawWybrane()
            End If
        End If
    End Sub


    Private Sub dgv_dok_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles fs.CellMouseClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 1 Then
            If Not IsDBNull(fs.Rows(e.RowIndex).Cells("fa_NrOryg").Value) Then
                dgv_dok_UstawWybrane()
            End If
        End If
    End Sub


    Private Sub dgv_dok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fs.KeyDown
        If e.KeyCode = Keys.Space Then
            dgv_dok_UstawWybrane()
        End If
    End Sub

    ''' <summary>
    ''' Flipping (Odwroc True, the default) treats a null fa_wybr as False, so True, null and False
    ''' become False, True and True; with Odwroc False every row gets Wartosc.
    ''' </summary>
    Private Sub dgv_dok_UstawWybrane(Optional ByVal Odwroc As Boolean = True, Optional ByVal Wartosc As Boolean = True)
        Dim Wybrany As Boolean = False
        For Each dr As DataGridViewRow In fs.SelectedRows
            If dr.Selected Then
                ' Rows with a null fa_id are skipped and keep their value.
                If Not IsDBNull(dr.Cells("fa_id").Value) Then
                    If Odwroc Then
                        If IsDBNull(dr.Cells("fa_wybr").Value) Then
                            Wybrany = False
                        Else
                            Wybrany = CType(dr.Cells("fa_wybr").Value, Boolean)
                        End If
                        Wybrany = Not Wybrany
                    Else
                        Wybrany = Wartosc
                    End If
                    dr.Cells("fa_wybr").Value = Wybrany
                End If
            End If
        Next
        ' Column index 0 is repainted in every row, not only the selected ones.
        For i As Integer = 0 To fs.Rows.Count - 1
            fs.UpdateCellValue(0, i)
        Next
    End Sub


End Class
