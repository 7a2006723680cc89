' Lets the user pick invoice files in several formats, recognises each file's supplier from its
' extension and content, and loads it into the document grid. faktura_z_pliku opens the files and
' tests each format's signature. When one matches, it calls that format's importer, which fills
' the shared DtImport table. It then calls przetworz_import with that supplier's symbol and, if
' that succeeds, ustaw_dane rebinds the grid to DtDokumenty. check_program_version stops the
' application on too old a host version, and wybierz_towar_f2 shows a modal product picker over
' DtTowary. FindDataXmlNodeAtrr is a shared helper that finds a child element by name and
' attribute.
Imports System.IO
Imports System.ComponentModel
Imports System.Globalization

Imports System.Windows.Forms.ListView

Imports InsERT
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid that ustaw_dane binds to DtDokumenty; the WithEvents declaration lets event handlers
    ''' attach to it with Handles clauses.
    ''' </summary>
    Private WithEvents dane As System.Windows.Forms.DataGridView


    Private Sub check_program_version()
        ' The value -1 marks a version that could not be read; any exception while parsing the
        ' version text leaves it there.
        WersjaGT = -1
        'Sprawdź wersję Subiekta

        Try
            ' Takes four characters from index 2 of the version text; Val reads the leading number
            ' from them and stops at the first character that is not part of a number.
            WersjaGT = Val(oSGT.WersjaTekst.Substring(2, 4))
        Catch ex As Exception
            WersjaGT = -1
        End Try


        ' Too low a version, or an unreadable one that left -1 below WersjaMin, closes the SQL
        ' connection, and End then stops the whole process at once, not just this form.
        If WersjaGT < WersjaMin Then
            blad("Zbyt stara wersja Subiekta GT. Minimalna wymagana wersja to 1.64")
            ZamknijSQL()
            End
        End If

    End Sub

    Public Function ForceForegroundWindow() As Boolean
    End Function

    Private Sub ustaw_dane()

        Dane.DataSource = DtDokumenty

        Dim ldc1 As DataColumn

        ' Every column is hidden first, so only the five set up below appear and any other column
        ' in DtDokumenty stays hidden; each name used below must exist as a column of DtDokumenty.
        For Each ldc1 In DtDokumenty.Columns
            Dane.Columns(ldc1.ColumnName).Visible = False
        Next




        Dane.Columns("do_DataWyst").Visible = True
        Dane.Columns("do_DataWyst").HeaderText = "Data wyst."
        Dane.Columns("do_DataWyst").Width = 90
        Dane.Columns("do_DataWyst").DisplayIndex = 0


        Dane.Columns("do_finazwa").Visible = True
        Dane.Columns("do_finazwa").HeaderText = "Firma"
        Dane.Columns("do_finazwa").Width = 150
        Dane.Columns("do_finazwa").DisplayIndex = 1

        Dane.Columns("do_NrOryg").Visible = True
        Dane.Columns("do_NrOryg").HeaderText = "Numer faktury"
        Dane.Columns("do_NrOryg").Width = 160
        Dane.Columns("do_NrOryg").DisplayIndex = 2

        Dane.Columns("do_WartNetto").Visible = True
        Dane.Columns("do_WartNetto").HeaderText = "Wartość netto"
        Dane.Columns("do_WartNetto").Width = 155
        Dane.Columns("do_WartNetto").DisplayIndex = 3
        ' The pattern groups digits and always shows two decimals, so 1234567.5 prints as
        ' 1,234,567.50, with the separators taken from the current culture.
        Dane.Columns("do_WartNetto").DefaultCellStyle.Format = "###,###,###,##0.00"
        Dane.Columns("do_WartNetto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dane.Columns("do_WartBrutto").Visible = True
        Dane.Columns("do_WartBrutto").HeaderText = "Wartość brutto"
        Dane.Columns("do_WartBrutto").Width = 155
        Dane.Columns("do_WartBrutto").DisplayIndex = 4
        Dane.Columns("do_WartBrutto").DefaultCellStyle.Format = "###,###,###,##0.00"
        Dane.Columns("do_WartBrutto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Sorting a bound grid sorts the underlying view, so rows appear by issue date, oldest
        ' first, after each rebind.
        Dane.Sort(Dane.Columns("do_DataWyst"), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    ''' <summary>
    ''' Shows the product list modally, prefilled with the given name, symbol, price, warranty and
    ''' EAN, and returns the symbol of the chosen row, or an empty string when listatw_esc is set
    ''' after the dialog closes.
    ''' </summary>
    Public Function wybierz_towar_f2(nowy As Boolean, Optional ByVal nzn As String = "", Optional ByVal nzs As String = "", Optional ByVal nzc As String = "", Optional ByVal ngw As String = "24", Optional nEAN As String = "") As String


        Dim nzwrot As String = ""

        ' A fresh BindingSource on DtTowary is stored in the field bd on each call; the grid's
        ' selection moves bd.Current, which is read after the dialog closes.
        bd = New BindingSource With {.DataSource = DtTowary}

        Dim fr As New fm_ListaTw
        ' Clears any filter so the list opens with every product row.
        bd.Filter = ""
        fr.dgvF2Dane.DataSource = bd

        Dim ldc1 As DataColumn

        ' As in ustaw_dane, all columns are hidden and only symbol, name, stock, price and VAT are
        ' shown; each named column must exist in DtTowary.
        For Each ldc1 In DtTowary.Columns
            fr.dgvF2Dane.Columns(ldc1.ColumnName).Visible = False
        Next

        fr.dgvF2Dane.Columns("tw_symbol").Visible = True
        fr.dgvF2Dane.Columns("tw_symbol").HeaderText = "Symbol"
        fr.dgvF2Dane.Columns("tw_symbol").FillWeight = 150
        fr.dgvF2Dane.Columns("tw_symbol").DisplayIndex = 0

        fr.dgvF2Dane.Columns("tw_nazwa").Visible = True
        fr.dgvF2Dane.Columns("tw_nazwa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        fr.dgvF2Dane.Columns("tw_nazwa").HeaderText = "Nazwa"
        fr.dgvF2Dane.Columns("tw_nazwa").DisplayIndex = 1

        fr.dgvF2Dane.Columns("tw_nazwa").FillWeight = 200

        fr.dgvF2Dane.Columns("st_stan").Visible = True
        fr.dgvF2Dane.Columns("st_stan").HeaderText = "Stan"
        fr.dgvF2Dane.Columns("st_stan").DisplayIndex = 2
        fr.dgvF2Dane.Columns("st_stan").FillWeight = 60
        fr.dgvF2Dane.Columns("st_stan").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Stock is shown with three decimals, for example 1234.5 as 1,234.500, while prices below
        ' use two.
        fr.dgvF2Dane.Columns("st_stan").DefaultCellStyle.Format = "###,##0.000"

        fr.dgvF2Dane.Columns("tw_vat").Visible = True
        fr.dgvF2Dane.Columns("tw_vat").HeaderText = "VAT"
        fr.dgvF2Dane.Columns("tw_vat").DisplayIndex = 4

        fr.dgvF2Dane.Columns("tw_vat").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        fr.dgvF2Dane.Columns("tw_vat").Resizable = DataGridViewTriState.NotSet
        fr.dgvF2Dane.Columns("tw_vat").Width = 70
        fr.dgvF2Dane.EnableHeadersVisualStyles = True

        fr.dgvF2Dane.Sort(fr.dgvF2Dane.Columns("tw_symbol"), System.ComponentModel.ListSortDirection.Ascending)

        fr.dgvF2Dane.Columns("tc_CenaNetto0").Visible = True
        fr.dgvF2Dane.Columns("tc_CenaNetto0").DisplayIndex = 3
        fr.dgvF2Dane.Columns("tc_CenaNetto0").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        fr.dgvF2Dane.Columns("tc_CenaNetto0").Resizable = DataGridViewTriState.NotSet
        fr.dgvF2Dane.Columns("tc_CenaNetto0").Width = 150
        fr.dgvF2Dane.Columns("tc_CenaNetto0").HeaderText = "Cena zakupu netto"
        fr.dgvF2Dane.Columns("tc_CenaNetto0").DefaultCellStyle.Format = "###,###,###,##0.00"
        fr.dgvF2Dane.Columns("tc_CenaNetto0").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        fr.tx_CenaZw.Text = nzc
        fr.tx_SymbolZw.Text = nzs
        fr.tx_NazwaZw.Text = nzn
        fr.gw_init.Text = ngw
        fr.tx_EanZw.Text = nEAN

        ' The button that adds a new product is shown only when the caller passes nowy as True.
        If nowy Then
            fr.bt_nowy.Visible = True
        Else
            fr.bt_nowy.Visible = False
        End If

        fr.ShowDialog(Me)

        If Not listatw_esc Then
            ' The symbol comes from whichever row of bd is current when the dialog closes, that
            ' is, the row the user last selected.
            nzwrot = CType(bd.Current, DataRowView)("tw_symbol")
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after bd has been read.
        fr.Dispose()

        Return nzwrot


    End Function

    ''' <summary>
    ''' For each chosen file, the extension picks a branch and content signatures pick the importer.
    ''' A successful import is followed by przetworz_import for that supplier's symbol and a grid
    ''' refresh. impFlag records whether any format matched the file.
    ''' </summary>
    Private Sub faktura_z_pliku(sender As Object, e As EventArgs) _
        Handles bt_faktura_z_pliku.Click


        Dim Dialog_Otworz As New OpenFileDialog
        Dim fpath As String
        Dim Plik As IO.StreamReader
        Dim impFlag As Boolean
        Dim licz As Integer = 0
        Dim p1, p2 As String

        Dim xdok As New XmlDocument
        Dim xList, yList As XmlNodeList
        Dim xinvoice, xHeader, xFirm, xSummary, xRecords, xinvoices As XmlNode
        Dim lnfirmaname, lndescription As String

        ' Nothing happens unless load_initial_data(3) returns True.
        If load_initial_data(3) Then

            ' The dialog opens in the folder of the last imported file, because paths is updated
            ' for each file below.
            Dialog_Otworz.InitialDirectory = paths
            Dialog_Otworz.Multiselect = True
            Dialog_Otworz.Filter = "Pliki faktur (*.csv, *.xls, *.txt, *.xml)|*.csv;*.xls;*.txt;*.xml|Wszystkie pliki (*.*)|*.*"
            Dialog_Otworz.FilterIndex = 1
            Dialog_Otworz.RestoreDirectory = True
            Dialog_Otworz.Title = "Wskaż pliki do importu danych"

            If Dialog_Otworz.ShowDialog() = Windows.Forms.DialogResult.OK Then
                info_strart()
                For Each fpath In Dialog_Otworz.FileNames
                    fpath = fpath.Trim

                    impFlag = False

                    ' Names of one character or less are skipped without a message and are not
                    ' counted in the progress bar.
                    If fpath.Length > 1 Then

                        Try

                            paths = Path.GetDirectoryName(fpath)

                            ' A missing file ends the whole import with Return, so later files in
                            ' the selection are not read and info_stop is not reached.
                            If fpath Is Nothing Or fpath.Trim = "" Or File.Exists(fpath.Trim) = False Then
                                blad("Brak podanego pliku: " & fpath)
                                Return
                            End If

                            If Path.GetExtension(fpath).ToUpper = ".CSV" Then
                                ' CSV and TXT files are read in Windows code page 1250. Only the
                                ' first line or two are read here to recognise the format, and the
                                ' reader is closed before the importer opens the file again.
                                Plik = New IO.StreamReader(fpath, System.Text.Encoding.GetEncoding(1250))
                                ' In an empty file ReadLine returns Nothing and Trim throws. The
                                ' outer Catch closes the file, reports this and the loop goes on
                                ' to the next file.
                                p1 = Plik.ReadLine.Trim
                                ' A file with a single line is reported as having only a header,
                                ' and p1 and p2 are cleared before the signature checks below.
                                If Plik.EndOfStream Then
                                    blad("Plik importu: " & fpath & " nie zawiera faktur, tylko nagłówek")
                                    p1 = ""
                                    p2 = ""
                                Else
                                    p2 = Plik.ReadLine.Trim
                                End If
                                Plik.Close()


                                ' The first line is compared with six accepted header variants;
                                ' the importer gets all six, so it can check the same set while
                                ' parsing.
                                If p1 = lnAction Or p1 = lnAction1 Or p1 = lnAction2Win Or p1 = lnAction3Win Or p1 = lnAction2Uni Or p1 = lnAction3Uni Then
                                    ' The supplier symbol is checked before parsing; without it a
                                    ' tooltip is shown and Return stops the whole batch, including
                                    ' the remaining files.
                                    If String.IsNullOrEmpty(action_symbol) Then
                                        TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy ACTION", True, 1.5)
                                        Return
                                    Else
                                        If Me.import_action(fpath, lnAction, lnAction1, lnAction2Win, lnAction2Uni, lnAction3Win, lnAction3Uni) Then
                                            ' ustaw_dane runs only when przetworz_import succeeds,
                                            ' but impFlag is set whenever parsing succeeded, so a
                                            ' failed processing step does not add a structure
                                            ' error.
                                            If przetworz_import(action_symbol) Then ustaw_dane()
                                            impFlag = True
                                        End If
                                    End If
                                End If

                                ' The second CSV format is recognised by the literal first line
                                ' "SPECYFIKACJA" and a second line equal to lnincom; Not impFlag
                                ' keeps a file already imported by the branch above from being
                                ' imported twice.
                                If p1 = "SPECYFIKACJA" And p2 = lnincom And Not impFlag Then
                                    If String.IsNullOrEmpty(torsalin_symbol) Then
                                        TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy TORSALIN", True, 1.5)
                                        Return
                                    Else
                                        If Me.import_torsalin(fpath) Then
                                            If przetworz_import(torsalin_symbol) Then ustaw_dane()
                                        End If
                                        ' impFlag is set here even when import_torsalin returns
                                        ' False, so no structure error is added for this file.
                                        impFlag = True
                                    End If
                                End If

                            ElseIf Path.GetExtension(fpath).ToUpper = ".XLS" Then
                                ' XLS files get no content check; every one goes to
                                ' import_torsalin_xls once the symbol is set.
                                If String.IsNullOrEmpty(torsalin_symbol) Then
                                    TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy TORSALIN", True, 1.5)
                                    Return
                                Else
                                    If Me.import_torsalin_xls(fpath) Then
                                        If przetworz_import(torsalin_symbol) Then ustaw_dane()
                                        impFlag = True
                                    End If
                                End If

                            ElseIf Path.GetExtension(fpath).ToUpper = ".TXT" Then
                                Plik = New IO.StreamReader(fpath, System.Text.Encoding.GetEncoding(1250))
                                p1 = Plik.ReadLine.Trim

                                Plik.Close()

                                ' Only the first line of a TXT file is checked, and it must
                                ' contain both markers, not equal them.
                                If p1.Trim.Contains(lnmax.Trim) And p1.Trim.Contains(lnmax2.Trim) Then

                                    If String.IsNullOrEmpty(max_symbol) Then
                                        TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy MX Solution", True, 1.5)
                                        Return
                                    Else
                                        If Me.import_max(fpath, lnmax, lnmax2) Then
                                            If przetworz_import(max_symbol) Then ustaw_dane()
                                            impFlag = True
                                        End If
                                    End If
                                End If
                            ElseIf Path.GetExtension(fpath).ToUpper = ".XML" Then

                                Try

                                    ' With no resolver, the document does not fetch external DTDs
                                    ' or entities referenced by the file; a load failure reports
                                    ' the error and stops the whole batch.
                                    xdok.XmlResolver = Nothing
                                    xdok.Load(fpath)

                                Catch ex As Exception
                                    blad("Błąd ładowania pliku xml: " & fpath, ex)
                                    Return
                                End Try
#Region "MAX"
                                'plik MAXa
                                xList = xdok.GetElementsByTagName("export")
                                ' The four XML regions run one after another on the same document
                                ' and share impFlag, so a document matching more than one layout
                                ' is imported by each. Here each export element's invoice must
                                ' have a summary, a type containing INVOICE and a seller name
                                ' containing the checked text.
                                For i As Integer = 0 To xList.Count - 1
                                    xFirm = Nothing
                                    lnfirmaname = ""
                                    lndescription = ""
                                    xinvoice = FindDataSubXml(xList.Item(i), "invoice")
                                    xSummary = FindDataSubXml(xinvoice, "summary")
                                    lndescription = FindDataXml(xinvoice, "type")

                                    xFirm = FindDataSubXml(xinvoice, "seller")
                                    lnfirmaname = FindDataXml(xFirm, "name").Trim.ToUpper
                                    If Not xinvoice Is Nothing And Not xSummary Is Nothing And lndescription.ToUpper.Trim.Contains("INVOICE") And lnfirmaname.Contains("MX SOLUTION") Then
                                        ' In the XML branches the file is parsed before the symbol
                                        ' is checked; a missing symbol then stops the batch with
                                        ' DtImport still filled.
                                        If import_max_xml(xinvoice, xSummary) Then
                                            If String.IsNullOrEmpty(max_symbol) Then
                                                TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy MX Solution", True, 1.5)
                                                Return
                                            Else
                                                If przetworz_import(max_symbol) Then ustaw_dane()
                                            End If
                                            impFlag = True

                                        End If
                                    End If
                                Next

#End Region

#Region "YAMO"
                                ' Each Invoice element needs DocumentInfo, Header, Lines and
                                ' Summary children. Its DocType must equal INVOICEDATA exactly,
                                ' ignoring case and spaces at the ends, and its seller name must
                                ' contain the checked text.
                                xList = xdok.GetElementsByTagName("Invoice")
                                For i As Integer = 0 To xList.Count - 1
                                    xFirm = Nothing
                                    lnfirmaname = ""
                                    lndescription = ""
                                    xinvoice = FindDataSubXml(xList.Item(i), "DocumentInfo")
                                    xHeader = FindDataSubXml(xList.Item(i), "Header")
                                    xRecords = FindDataSubXml(xList.Item(i), "Lines")
                                    xSummary = FindDataSubXml(xList.Item(i), "Summary")
                                    lndescription = FindDataXml(xinvoice, "DocType")

                                    xFirm = FindDataSubXml(xHeader, "Seller")
                                    lnfirmaname = FindDataXml(xFirm, "Name").Trim.ToUpper
                                    If Not xinvoice Is Nothing AndAlso Not xHeader Is Nothing AndAlso Not xRecords Is Nothing AndAlso Not xSummary Is Nothing AndAlso lndescription.ToUpper.Trim = "INVOICEDATA" AndAlso lnfirmaname.Contains("YAMO") Then
                                        If import_yamo(xHeader, xRecords, xSummary) Then
                                            If String.IsNullOrEmpty(yamo_symbol) Then
                                                TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy Yamo", True, 1.5)
                                                Return
                                            Else
                                                If przetworz_import(yamo_symbol) Then ustaw_dane()
                                            End If
                                            impFlag = True
                                        End If
                                    End If
                                Next
#End Region

#Region "ALSO - ABC DATA"
                                ' The same Invoice elements are scanned again for a different
                                ' layout; SelectNodes("LineItem") returns only direct children
                                ' with that name, and at least one is required.
                                xList = xdok.GetElementsByTagName("Invoice")
                                For i As Integer = 0 To xList.Count - 1
                                    lndescription = ""
                                    xinvoice = FindDataSubXml(xList.Item(i), "SenderEnvelope")
                                    xHeader = FindDataSubXml(xList.Item(i), "Header")
                                    yList = xList.Item(i).SelectNodes("LineItem")
                                    xSummary = FindDataSubXml(xList.Item(i), "CalculationSum")
                                    lndescription = FindDataXml(xHeader, "DocumentType")
                                    If Not xinvoice Is Nothing AndAlso Not xHeader Is Nothing AndAlso Not yList Is Nothing AndAlso yList.Count > 0 AndAlso Not xSummary Is Nothing Then

                                        ' The supplier is found among the Header's
                                        ' PartnerDescription children whose first attribute value
                                        ' is InvoicingParty. Exit For stops at the first such
                                        ' party whose name matches, whether or not the import
                                        ' succeeded, so each Invoice is imported at most once.
                                        For j As Integer = 0 To xHeader.ChildNodes.Count - 1
                                            If xHeader.ChildNodes(j).Name = "PartnerDescription" AndAlso xHeader.ChildNodes(j).Attributes.Count > 0 AndAlso xHeader.ChildNodes(j).Attributes(0).Value = "InvoicingParty" AndAlso FindDataXml(xHeader.ChildNodes(j), "PartnerName1").Contains("ALSO") Then
                                                If import_also(xinvoice, xHeader, yList, xSummary) Then
                                                    If String.IsNullOrEmpty(abcdata_symbol) Then
                                                        TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy ALSO (ABC Data)", True, 1.5)
                                                        Return
                                                    Else
                                                        If przetworz_import(abcdata_symbol) Then ustaw_dane()
                                                    End If
                                                    impFlag = True
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next

#End Region

#Region "AB_SA"
                                ' Only the first invoices element is used, and each invoice child
                                ' in it is checked separately.
                                xList = xdok.GetElementsByTagName("invoices")
                                If xList.Count >= 1 Then
                                    For Each xinvoices In xList.Item(0).SelectNodes("invoice")
                                        xFirm = Nothing
                                        lnfirmaname = ""
                                        lndescription = ""
                                        xRecords = FindDataSubXml(xinvoices, "contents")
                                        xSummary = FindDataSubXml(xinvoices, "extras")
                                        lndescription = FindDataXml(xinvoices, "nbr")
                                        xFirm = FindDataSubXml(xinvoices, "seller")
                                        lnfirmaname = FindDataXml(xFirm, "Name").Trim.ToUpper
                                        ' The extras node is not required, so import_ab_sa can
                                        ' receive Nothing as its summary; an invoice needs
                                        ' contents, a seller and a non-empty nbr.
                                        If Not xRecords Is Nothing And Not xFirm Is Nothing And lndescription.ToUpper.Trim.Length > 0 And lnfirmaname.Contains("AB SPÓŁKA AKCYJNA") Then
                                            If import_ab_sa(xinvoices, xRecords, xSummary) Then
                                                If String.IsNullOrEmpty(ab_symbol) Then
                                                    TipShowUni(bt_faktura_z_pliku, ToolTip1, "Nie ustawione parametry symbolu firmy AB SA", True, 1.5)
                                                    Return
                                                Else
                                                    If przetworz_import(ab_symbol) Then ustaw_dane()
                                                End If
                                                impFlag = True
                                            End If

                                        End If
                                    Next
                                End If

#End Region

                            End If

                            ' Gives one structure error per file for which no branch set impFlag,
                            ' including recognised files whose importer returned False.
                            If Not impFlag Then blad("Błędna struktura pliku do importu...(plik: " & fpath & ")")
                            licz += 1
                            ' Progress is the share of selected files handled so far, truncated by
                            ' Int: after the first of three files, 1 / 3 * 100 = 33.3 gives 33.
                            ' Files that raise an exception are not counted.
                            pgBar.Value = Int(licz / Dialog_Otworz.FileNames.Count * 100)
                        Catch ex As Exception
                            ' Plik is Nothing if no CSV or TXT file has been opened yet; otherwise
                            ' it may be a reader already closed, which Close accepts again.
                            Plik?.Close()
                            blad("Błąd oczytu danych z pliku", ex)
                        End Try
                    End If
                Next

                info_stop()
                Me.Dane.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns one XML invoice into DtImport rows, one per Line child, each carrying the invoice
    ''' number, dates and totals. Returns True on success; on any error DtImport is left empty and
    ''' False is returned.
    ''' </summary>
    Private Function import_yamo(Header As XmlNode, Lines As XmlNode, Summary As XmlNode)

        ' Rows left from a previous file are removed so the caller's processing sees only this
        ' invoice.
        DtImport.Clear()
        Dim nrf As String = ""
        Dim lii As Integer
        Dim s1, s2, s3, s4, s5, s6, s7, s8, s9 As String
        Dim n3, n1, n2 As Decimal
        Dim lnCena, lnIlosc, lnVat As Decimal
        Dim ls As String
        Dim tkod As String
        Dim nr_gw As Integer
        Dim dt1, dt2 As DateTime
        Dim dr As DataRow

        Try


            nrf = FindDataXml(Header, "InvoiceId")  'Numer faktury
            s1 = FindDataXml(Header, "InvoiceDate") 'Data wystawienia
            s2 = FindDataXml(Header, "DueDate")     'Data płatności
            s9 = FindDataXml(FindDataSubXml(Header, "Seller"), "Name")        'Nazwa partnera
            s3 = FindDataXml(Summary, "TotalNetValue")    'Kwota net
            s4 = FindDataXml(Summary, "TotalVatValue")    'Kwota vat
            s5 = FindDataXml(Summary, "ToPay")    'Razem brutto

            If Not s9.ToUpper.Contains("ABC") Then
                If s9.ToUpper.Contains("ROSEVILLE") Then
                    'jesli ROSEVILE
                End If
            End If
            If s9.ToUpper.Contains("YAMO") Then
                'Jeśli YAMO

            End If

            n1 = 0
            n2 = 0
            n3 = 0
            dt1 = Nothing
            dt2 = Nothing
            ' Val reads a dot as the decimal mark, skips spaces and stops at the first other
            ' character, so "1 234,56" gives 1234 and "1234.56" gives 1234.56.
            n1 = Val(s3)
            n2 = Val(s4)
            n3 = Val(s5)
            dt1 = Str2Date(s1, Str2DateEnum.BrakWyboru)
            dt2 = Str2Date(s2, Str2DateEnum.BrakWyboru)

            ' Only children named Line become rows; any other child of Lines is skipped.
            For lii = 0 To Lines.ChildNodes.Count - 1
                If Lines.ChildNodes(lii).Name = "Line" Then
                    Dim xLine As XmlNode = Lines.ChildNodes(lii)

                    s7 = FindDataXml(xLine, "ProductName").Trim

                    s6 = FindDataXml(xLine, "PartNumber").Trim

                    s8 = FindDataXml(xLine, "ProductId").Trim

                    s2 = FindDataXml(xLine, "Qty").Trim 'Ilość
                    s1 = FindDataXml(xLine, "Price").Trim  'Cena netto za sztukę
                    s3 = FindDataXml(xLine, "VatRate").Trim ' % VAT
                    ls = FindDataXml(xLine, "WarrantyInformation").Trim 'Ilość miesięcy gwarancji

                    ' The product code is PartNumber, or ProductId when that is empty, or
                    ' ProductName when both are empty, cut to 20 characters.
                    tkod = Strings.Left(IIf(String.IsNullOrEmpty(s6), IIf(String.IsNullOrEmpty(s8), s7, s8), s6), 20)

                    ' Dots are turned into commas before parsing with culture, so "12.50" is read
                    ' as 12,50. AllowDecimalPoint alone rejects signs and thousands separators,
                    ' and any failure gives 0.
                    If Not Decimal.TryParse(s1.Replace(".", ","), NumberStyles.AllowDecimalPoint, culture, lnCena) Then
                        lnCena = 0
                    End If

                    If Not Decimal.TryParse(s2.Replace(".", ","), NumberStyles.AllowDecimalPoint, culture, lnIlosc) Then
                        lnIlosc = 0
                    End If

                    ' The rate is read as a fraction and turned into percent: "0.08" becomes 8,
                    ' and an unreadable value falls back to 0.23, which becomes 23.
                    If Not (Decimal.TryParse(s3.Replace(".", ","), NumberStyles.AllowDecimalPoint, culture, lnVat)) Then
                        lnVat = 23 / 100
                    End If
                    lnVat = lnVat * 100

                    ' Val takes the leading number of the warranty text, so "12 months" gives 12.
                    ' Empty text gives 24, and a number too large for Integer throws on assignment
                    ' and also gives 24.
                    Try
                        If Not String.IsNullOrEmpty(ls) Then
                            nr_gw = Val(ls)
                        Else
                            nr_gw = 24
                        End If
                    Catch ex As Exception
                        nr_gw = 24
                    End Try

                    ' Each line row repeats the invoice-level fields, so every row carries the
                    ' same invoice number, dates and totals.
                    dr = DtImport.NewRow()
                    dr("NR_FA") = nrf  'Nr faktury
                    dr("DT_FA") = dt1    'Data wystawienia
                    dr("TWKOD") = tkod
                    dr("TWNAZWA") = s7
                    dr("TWCENA") = lnCena
                    dr("TWILOSC") = lnIlosc
                    dr("TWSTVAT") = lnVat
                    dr("TWGW") = nr_gw    'Ilość miesięcy gwarancji
                    dr("DT_PLA") = dt2   'Data płatności
                    dr("DT_NETTO") = n1   'Kwota net
                    dr("DT_VAT") = n2    'Kwota vat
                    dr("DT_BRUTTO") = n3 'Razem brutto
                    DtImport.Rows.Add(dr)

                End If

            Next

            Return True

        Catch ex As Exception
            ' The message names the invoice number read so far, which is empty if the failure came
            ' before it was read.
            Blad("Bład w przetwarzaniu faktury " & nrf, ex)
            DtImport.Clear()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the inner text of the first direct child whose name and attribute value both match,
    ''' ignoring case, or an empty string when the node is Nothing, has no children, has no match,
    ''' or an exception occurs, since any exception is swallowed.
    ''' </summary>
    Public Shared Function FindDataXmlNodeAtrr(XMLNode As XmlNode, XMLNodeName As String, XMLNodeAttributeName As String, XMLNodeAttributeValue As String) As String

        Dim s As String = ""
        Dim xml As XmlNode

        Try

            If Not XMLNode Is Nothing AndAlso XMLNode.ChildNodes.Count > 0 Then
                For Each xml In XMLNode.ChildNodes
                    ' The attribute value comes from FindDataXmlAttribute, and both sides are
                    ' upper-cased with the current culture before comparing.
                    If xml.Name.ToUpper = XMLNodeName.ToUpper AndAlso FindDataXmlAttribute(xml, XMLNodeAttributeName).ToUpper = XMLNodeAttributeValue.ToUpper Then
                        s = xml.InnerText
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        Return s

    End Function

End Class
