' Stand-in for the windows Subiekt GT's Sfera shows (namespace InsERT): a plain modal list to pick
' goods or contractors from, and a plain product card. Both are shown modally on the thread of the
' program's windows: the program calls them from background threads too, and Mono's ShowDialog disables
' every open window, which only that thread may touch. They look nothing like the ERP's own windows:
' no searching, sorting by column only, and the card has just the product's text fields and price.

Namespace InsERT

    Friend Module Okna

        ''' <summary>Shows the rows (first column the id) and gives the ids chosen with OK, in list order.</summary>
        Friend Function Wybierz(tytul As String, t As DataTable, multiSelekcja As Boolean) As List(Of Integer)
            Dim okno = OknoInnegoWatku()
            If okno IsNot Nothing Then Return DirectCast(okno.Invoke(New Func(Of List(Of Integer))(Function() Wybierz(tytul, t, multiSelekcja))), List(Of Integer))
            Using f As New Form With {.Text = tytul, .Width = 700, .Height = 500, .StartPosition = FormStartPosition.CenterScreen}
                Dim g As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .MultiSelect = multiSelekcja, .AllowUserToAddRows = False,
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .DataSource = t}
                Dim ok As New Button With {.Text = "Wybierz", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
                Dim anuluj As New Button With {.Text = "Anuluj", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
                Dim dol As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
                dol.Controls.AddRange({ok, anuluj})
                f.Controls.AddRange({g, dol})
                f.AcceptButton = ok : f.CancelButton = anuluj
                AddHandler g.CellDoubleClick, Sub(o, e) If e.RowIndex >= 0 Then f.DialogResult = DialogResult.OK
                If f.ShowDialog() <> DialogResult.OK Then Return New List(Of Integer)
                Return g.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Select(Function(r) CInt(r.Cells(0).Value)).ToList
            End Using
        End Function

        ''' <summary>The product card; when editable, Zapisz writes the fields back and saves the product.</summary>
        Friend Sub KartaTowaru(tw As Towar, tylkoDoOdczytu As Boolean)
            Dim okno = OknoInnegoWatku()
            If okno IsNot Nothing Then
                okno.Invoke(New MethodInvoker(Sub() KartaTowaru(tw, tylkoDoOdczytu)))
                Return
            End If
            Dim pola = {(CObj(tw), "Symbol", "Symbol"), (tw, "Nazwa", "Nazwa"), (tw.Miary, "Podstawowa", "Jednostka miary"),
                        (tw.KodyKreskowe, "Podstawowy", "Kod kreskowy"), (tw, "CenaKartotekowa", "Cena kartotekowa"),
                        (tw, "SymbolUDostawcy", "Symbol u dostawcy"), (tw, "Opis", "Opis")}.ToList
            For i = 1 To 8
                pola.Add((tw, "Pole" & i, "Pole własne " & i))
            Next
            Using f As New Form With {.Text = "Towar " & tw.Symbol, .Width = 480, .Height = 520, .StartPosition = FormStartPosition.CenterScreen}
                Dim tab As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
                tab.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 140))
                tab.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
                Dim pole As New List(Of TextBox)
                For Each p In pola
                    Dim tx As New TextBox With {.Dock = DockStyle.Fill, .ReadOnly = tylkoDoOdczytu, .Text = CallByName(p.Item1, p.Item2, CallType.Get).ToString}
                    tab.Controls.Add(New Label With {.Text = p.Item3, .AutoSize = True, .Anchor = AnchorStyles.Left})
                    tab.Controls.Add(tx)
                    pole.Add(tx)
                Next
                Dim dol As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
                Dim zamknij As New Button With {.Text = "Zamknij", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
                Dim zapisz As New Button With {.Text = "Zapisz", .Dock = DockStyle.Right, .Visible = Not tylkoDoOdczytu}
                AddHandler zapisz.Click,
                    Sub()
                        Try
                            For i = 0 To pola.Count - 1
                                CallByName(pola(i).Item1, pola(i).Item2, CallType.Let, pole(i).Text)
                            Next
                            tw.Zapisz()
                            f.DialogResult = DialogResult.OK
                        Catch ex As Exception
                            MessageBox.Show(f, ex.Message, "Subiekt GT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End Sub
                dol.Controls.AddRange({zapisz, zamknij})
                f.Controls.AddRange({tab, dol})
                f.CancelButton = zamknij
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>An open window of the program made on another thread than the caller's, if any.</summary>
        Private Function OknoInnegoWatku() As Form
            Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.InvokeRequired)
        End Function

    End Module

End Namespace
