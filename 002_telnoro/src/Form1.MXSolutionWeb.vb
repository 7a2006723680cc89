Imports System.IO
Imports System.Net
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fetches the last 30 days of invoices from the service into DtFs_web and shows them in
    ''' fm_WybierzFakturyWeb for the user to tick. For each ticked row it saves the PDF, downloads
    ''' that invoice's XML and passes each matching export to import_max_xml, przetworz_import and
    ''' ustaw_dane.
    ''' </summary>
    Private Sub bt_MXSolution_Web_Click(sender As Object, e As EventArgs) Handles bt_MXSolution_Web.Click

        Dim xml_doc As New XmlDocument
        Dim xml_nodes, xml_nodes_list As XmlNodeList
        Dim objXmlNode As XmlNode
        Dim dr As DataRow
        ' Holds whether every attribute read for the current invoice has succeeded so far.
        Dim filtrowane As Boolean

        Dim FS_data_wyst As Date
        Dim FS_wartosc_NETTO As Decimal
        Dim FS_wartosc_BRUTTO As Decimal

        Dim xml_doc_fs As New XmlDocument
        Dim objXmlNode_inv As XmlNode
        Dim objXmlNode_temp As XmlNode


        Dim FS_ContractorName As String
        Dim FS_Type As String






        ' When load_initial_data(3) returns False, the click ends before any check or download.
        If Not Me.load_initial_data(3) Then Exit Sub

        ' These checks run before info_strart, so their early exits need no info_stop.
        If (String.IsNullOrEmpty(Me.MAX_Faktura.Trim) Or String.IsNullOrEmpty(Me.MAX_ListaFS)) Then
            Wspolne_RALSAZA.TipShowUni(Me.bt_MXSolution_Web, Me.ToolTip1, "Nie ustawione linki do pobrania faktury w WebService", True, 1.5D)
            Exit Sub
        End If

        'sprawdzenie symbolu firmy
        If String.IsNullOrEmpty(Me.max_symbol.Trim) Then
            Wspolne_RALSAZA.TipShowUni(Me.bt_MXSolution_Web, Me.ToolTip1, "Nie ustawione parametry symbolu firmy MX Solution", True, 1.5D)
            Exit Sub
        End If
        ' Every exit after this point calls info_stop to end what info_strart began.
        Me.info_strart()
        ' wczytanie pliku
        Try
            Dim webClient As New WebClient
            Dim txt As String = Me.MAX_ListaFS
            ' The list address works whether or not it is configured with the /xml suffix, because
            ' the suffix is added only when it is missing.
            If Not txt.Contains("/xml") Then
                txt = txt + "/xml"
            End If
            ' The window is the last 30 days up to today, sent as yyyy-MM-dd in both the to and
            ' from parameters.
            txt = txt + "?to=" + DateTime.Now.ToString("yyyy-MM-dd") + "&from=" + DateTime.Now.AddDays(-30).ToString("yyyy-MM-dd")
            ' DownloadString blocks the form until the service answers. A network or HTTP failure
            ' raises an exception and ends in the Catch below.
            Dim odpowiedz As String = webClient.DownloadString(txt)
            ' An error reply containing the literal {"code":} is caught here, before LoadXml, so
            ' the user sees the service's own text rather than an XML parse error.
            If odpowiedz.Contains("{" + Chr(34) + "code" + Chr(34) + ":}") Then
                Me.blad("Bład pobrania listy faktury." + Environment.NewLine + "Opis błędu: " + odpowiedz)
                Me.info_stop()
                Exit Sub
            End If
            ' A reply that is not well-formed XML makes LoadXml throw, which also lands in the
            ' Catch.
            xml_doc.LoadXml(odpowiedz)
            ' The table is cleared only after the list has downloaded and parsed, so a failed
            ' fetch leaves the previous rows in place.
            Me.DtFs_web.Clear()
            webClient.Dispose()
        Catch ex As Exception
            ' Every exception in the list download gets this same message, which mentions the
            ' once-a-minute limit on fetching the list.
            Me.blad("Błąd pobrania danych listy faktur. Można pobrać listę faktur raz na minutę", ex)
            Me.info_stop()
            Exit Sub
        End Try


        ' The reply must hold exactly one export element. Zero or several are rejected as not in
        ' the expected format.
        xml_nodes = xml_doc.GetElementsByTagName("export")
        ' sprawdzam czy istnieje wymagany węzeł
        If xml_nodes.Count <> 1 Then
            Me.blad("Podany odbiór nie jest w formacie MaxComputers")
            Me.info_stop()
            Exit Sub
        End If

        ' The invoice children of this invoices node are the candidate rows for the dialog.
        objXmlNode = Wspolne_RALSAZA.FindDataSubXml(xml_nodes(0), "invoices")

        Dim Fs_nr_orygin As String = ""
        Dim Fs_XML_doc As String = ""
        xml_nodes_list = objXmlNode.SelectNodes("invoice")
        ' i_file counts every invoice node, skipped ones included, so fa_id can have gaps. If the
        ' second of three invoices is skipped, the rows get fa_id 0 and 2.
        For i_file As Integer = 0 To xml_nodes_list.Count - 1
            objXmlNode_inv = xml_nodes_list(i_file)
            ' Each attribute is read only while the previous reads succeeded.
            filtrowane = Wspolne_RALSAZA.FindDataXmlAttributeType(objXmlNode_inv, "documentDate", FS_data_wyst, Wspolne_RALSAZA.Str2DateEnum.yyyymmdd)
            If filtrowane Then filtrowane = Wspolne_RALSAZA.FindDataXmlAttributeType(objXmlNode_inv, "number", Fs_nr_orygin)
            If filtrowane Then filtrowane = Wspolne_RALSAZA.FindDataXmlAttributeType(objXmlNode_inv, "netValue", FS_wartosc_NETTO)
            If filtrowane Then filtrowane = Wspolne_RALSAZA.FindDataXmlAttributeType(objXmlNode_inv, "grossValue", FS_wartosc_BRUTTO)
            ' An invoice with an attribute missing or unreadable is left out of the list.
            If Not filtrowane Then GoTo lblInvCont
            dr = Me.DtFs_web.NewRow
            ' fa_id is the invoice's position in the service's list.
            dr.Item("fa_id") = i_file
            ' Rows start unselected; the user ticks fa_wybr in the dialog.
            dr.Item("fa_wybr") = 0
            dr.Item("fa_DataWyst") = FS_data_wyst
            dr.Item("fa_NrOryg") = Fs_nr_orygin
            dr.Item("fa_WartNetto") = FS_wartosc_NETTO
            dr.Item("fa_WartBrutto") = FS_wartosc_BRUTTO
            dr.Item("fa_XML") = Fs_XML_doc
            Me.DtFs_web.Rows.Add(dr)

lblInvCont:
            If Me.ISGETIT Then
            End If
        Next
        ' fs is bound directly to DtFs_web, so ticks made in the dialog land in the table rows
        ' that the loop after the dialog reads.
        Dim fwfakt As New fm_WybierzFakturyWeb
        fwfakt.fs.DataSource = Me.DtFs_web

        ' sformatowanie kolumn
        fwfakt.fs.Columns("fa_id").Visible = False
        fwfakt.fs.Columns("fa_wybr").Visible = True
        fwfakt.fs.Columns("fa_wybr").HeaderText = "Wybrana"
        fwfakt.fs.Columns("fa_wybr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        fwfakt.fs.Columns("fa_wybr").Width = 70
        fwfakt.fs.Columns("fa_wybr").DisplayIndex = 0
        fwfakt.fs.Columns("fa_wybr").Visible = True
        ' Only the tick column is editable. Every other visible column is set read-only.
        fwfakt.fs.Columns("fa_wybr").ReadOnly = False

        fwfakt.fs.Columns("fa_dataWyst").HeaderText = "Data wyst."
        fwfakt.fs.Columns("fa_dataWyst").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        fwfakt.fs.Columns("fa_dataWyst").Width = 80
        fwfakt.fs.Columns("fa_dataWyst").DisplayIndex = 1
        fwfakt.fs.Columns("fa_dataWyst").Visible = True
        fwfakt.fs.Columns("fa_dataWyst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The slashes are quoted so they print as slashes whatever the culture's date separator
        ' is.
        fwfakt.fs.Columns("fa_dataWyst").DefaultCellStyle.Format = "dd'/'MM'/'yyyy"
        ' The issue date is display-only. The sort below uses this column's underlying Date
        ' values.
        fwfakt.fs.Columns("fa_dataWyst").ReadOnly = True

        fwfakt.fs.Columns("fa_NrOryg").HeaderText = "Numer dokumentu"
        fwfakt.fs.Columns("fa_NrOryg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        fwfakt.fs.Columns("fa_NrOryg").Width = 200
        fwfakt.fs.Columns("fa_NrOryg").DisplayIndex = 2
        fwfakt.fs.Columns("fa_NrOryg").Visible = True
        fwfakt.fs.Columns("fa_NrOryg").ReadOnly = True
        fwfakt.fs.Columns("fa_NrOryg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        fwfakt.fs.Columns("fa_WartNetto").HeaderText = "Wartość Netto"
        fwfakt.fs.Columns("fa_WartNetto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        fwfakt.fs.Columns("fa_WartNetto").Width = 100
        fwfakt.fs.Columns("fa_WartNetto").DisplayIndex = 3
        fwfakt.fs.Columns("fa_WartNetto").Visible = True
        fwfakt.fs.Columns("fa_WartNetto").ReadOnly = True
        ' This always shows two decimals, with group separators from the current culture. For
        ' example, 1234567.5 shows as 1,234,567.50, and zero shows as 0.00.
        fwfakt.fs.Columns("fa_WartNetto").DefaultCellStyle.Format = "###,###,###,##0.00"
        fwfakt.fs.Columns("fa_WartNetto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        fwfakt.fs.Columns("fa_WartBrutto").HeaderText = "Wartość Brutto"
        fwfakt.fs.Columns("fa_WartBrutto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        fwfakt.fs.Columns("fa_WartBrutto").Width = 100
        fwfakt.fs.Columns("fa_WartBrutto").DisplayIndex = 4
        fwfakt.fs.Columns("fa_WartBrutto").Visible = True
        fwfakt.fs.Columns("fa_WartBrutto").ReadOnly = True
        fwfakt.fs.Columns("fa_WartBrutto").DefaultCellStyle.Format = "###,###,###,##0.00"
        fwfakt.fs.Columns("fa_WartBrutto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        fwfakt.fs.Columns("fa_XML").Visible = False

        ' sortuje fs - odwrotnie od daty wystawienia
        fwfakt.fs.Sort(fwfakt.fs.Columns("fa_dataWyst"), System.ComponentModel.ListSortDirection.Descending)

        ' Reset before the dialog so a value left from an earlier run cannot skip this import.
        Me.tmpAnuluj = False
        fwfakt.ShowDialog(Me)
        fwfakt.Close()

        ' The import loop runs only when tmpAnuluj is still False after the dialog closes.
        If Me.tmpAnuluj Then GoTo lblEndLoad

        ' This walks the DataTable in insertion order, not the descending date order shown in the
        ' grid.
        For Each rowti As DataRow In Me.DtFs_web.Rows
            ' fa_wybr is 0 for unticked rows. Any non-zero value converts to True and counts as
            ' ticked.
            If rowti.Item("fa_wybr") Then
                ' zapisanie pliku do plików PDF
                Me.DownloadPDFmax(rowti.Item("fa_NrOryg"), rowti.Item("fa_dataWyst"))
                Try
                    Dim webClient As New WebClient
                    ' The same base address serves the XML here and the PDF under /pdf.
                    Dim odpowiedz As String = webClient.DownloadString(Me.MAX_Faktura + "?number=" + rowti.Item("fa_NrOryg").ToString)
                    If odpowiedz.Contains("{" + Chr(34) + "code" + Chr(34) + ":}") Then
                        Me.blad("Bład pobrania faktury: " + rowti.Item("fa_NrOryg").ToString + Environment.NewLine + "Opis błędu: " + odpowiedz)
                        Me.info_stop()
                        ' Leaving here skips the remaining selected invoices, but those already
                        ' imported in this loop stay imported.
                        Exit Sub
                    End If
                    ' xml_doc_fs is reused for every ticked invoice. LoadXml replaces whatever the
                    ' previous invoice left in it.
                    xml_doc_fs.LoadXml(odpowiedz)
                    webClient.Dispose()
                Catch ex As Exception
                    Me.blad("Błąd ładowania danych XML faktury", ex)
                    Me.info_stop()
                    Exit Sub
                End Try

                ' Unlike the list, the invoice reply is not required to have exactly one export.
                ' Each export is handled on its own, and a reply with none imports nothing.
                xml_nodes = xml_doc_fs.GetElementsByTagName("export")

                For ifx As Integer = 0 To xml_nodes.Count - 1
                    ' Both values are reset for each export, so one export's values do not carry
                    ' into the next.
                    FS_ContractorName = ""
                    FS_Type = ""

                    objXmlNode_inv = Wspolne_RALSAZA.FindDataSubXml(xml_nodes(ifx), "invoice")
                    objXmlNode_temp = Wspolne_RALSAZA.FindDataSubXml(objXmlNode_inv, "summary")
                    ' The type test is a case-insensitive substring match, so a type such as
                    ' VatInvoice also passes.
                    FS_Type = Wspolne_RALSAZA.FindDataXml(objXmlNode_inv, "type")
                    ' The seller name is trimmed and uppercased, so the MX SOLUTION check ignores
                    ' case.
                    FS_ContractorName = Wspolne_RALSAZA.FindDataXml(Wspolne_RALSAZA.FindDataSubXml(objXmlNode_inv, "seller"), "name").Trim.ToUpper

                    ' sprawdzenie XML
                    If Not objXmlNode_inv Is Nothing And Not objXmlNode_temp Is Nothing And FS_Type.ToUpper.Trim.Contains("INVOICE") And FS_ContractorName.Contains("MX SOLUTION") Then
                        ' The three steps form a chain. przetworz_import runs only if
                        ' import_max_xml returns True, and ustaw_dane runs only if
                        ' przetworz_import does, using the company symbol checked at the start.
                        If Me.import_max_xml(objXmlNode_inv, objXmlNode_temp) Then
                            If Me.przetworz_import(Me.max_symbol) Then
                                Me.ustaw_dane()
                            End If
                        End If
                    End If

                Next

            End If
        Next

' Both the cancel path and the normal end reach this point. info_stop closes the progress started
' by info_strart, and focus returns to the main grid.
lblEndLoad:
        Me.info_stop()
        Me.dane.Focus()
    End Sub

    ''' <summary>
    ''' Saves the invoice PDF as MaxPDFDIR\year\month\number.pdf. For example, number FV/12/3 issued
    ''' in March is saved as FV_12_3.pdf in the folder for that year, subfolder 03. When MaxPDFDIR
    ''' does not exist, nothing is written and True is still returned.
    ''' </summary>
    Private Function DownloadPDFmax(NrFS As String, DtFS As DateTime) As Boolean
        ' The wait cursor is set outside the Try, and the line after the Try restores it.
        Me.Cursor = Cursors.WaitCursor
        Dim retval As Boolean = True
        Dim webClient As WebClient
        Dim FullNewPath As String
        Dim txt_uri As String
        ' Lets the wait cursor paint before the blocking download starts.
        Application.DoEvents()
        Try
            ' The PDF address is the invoice address with /pdf added before the query, and the
            ' number is appended as given.
            txt_uri = Me.MAX_Faktura + "/pdf?number=" + NrFS
            ' When the folder setting is missing or points to a nonexistent folder, the whole save
            ' is skipped and retval stays True.
            If System.IO.Directory.Exists(Me.MaxPDFDIR) Then
                ' tworzę katalog roczny jeżeli nie istnieje
                FullNewPath = System.IO.Path.Combine(Me.MaxPDFDIR, DtFS.Year.ToString)
                If Not System.IO.Directory.Exists(FullNewPath) Then System.IO.Directory.CreateDirectory(FullNewPath)
                ' tworzę katalog miesięczny jeżeli nie istnieje
                FullNewPath = System.IO.Path.Combine(FullNewPath, DtFS.Month.ToString("0#"))
                If Not System.IO.Directory.Exists(FullNewPath) Then System.IO.Directory.CreateDirectory(FullNewPath)

                ' The month folder is resolved to a full path so the final file location can be
                ' compared against it.
                Dim katalogMiesiaca As String = System.IO.Path.GetFullPath(FullNewPath).TrimEnd(System.IO.Path.DirectorySeparatorChar)
                ' Both forward and back slashes become underscores before .pdf is appended.
                FullNewPath = System.IO.Path.Combine(FullNewPath, NrFS.Replace("/", "_").Replace("\", "_")) & ".pdf"
                ' Slashes are already replaced, but the resolved file must still sit directly in
                ' the month folder. Any number that resolves elsewhere is rejected and ends up in
                ' the Catch below.
                If Not String.Equals(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FullNewPath)), katalogMiesiaca, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("Nieprawidłowy numer faktury: " + NrFS)
                End If

                ' An existing PDF is kept and not downloaded again.
                If Not System.IO.File.Exists(FullNewPath) Then
                    webClient = New WebClient()
                    ' DownloadFile writes straight to the final path. A failure goes to the Catch,
                    ' which reports the invoice number and returns False.
                    webClient.DownloadFile(txt_uri, FullNewPath)
                    webClient.Dispose()
                End If
            End If

        Catch ex As Exception
            ' This message is shown without the exception text and names only the invoice number.
            Me.blad("Błąd pobrania faktury z MX Solution Nr " + NrFS)
            retval = False
        End Try
        ' The Catch does not leave the function, so the cursor is restored on both paths.
        Me.Cursor = Cursors.Default
        ' Lets the default cursor repaint before control returns to the caller's loop.
        Application.DoEvents()
        Return retval
    End Function

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components holds the ToolTip1 created in InitializeComponent. Disposing the container
        ' releases it along with the form.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_konfiguracja = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModyfikacjaPowiazanTowarowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.PomocToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstrukacjaObsługiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_oprg = New System.Windows.Forms.ToolStripMenuItem()
        Me.dane = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lb_werDemo = New System.Windows.Forms.Label()
        Me.genepp = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.sStatus = New System.Windows.Forms.StatusStrip()
        Me.st_label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.s_label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lk_magazyn = New System.Windows.Forms.LinkLabel()
        Me.pb_NowaWersja = New System.Windows.Forms.PictureBox()
        Me.bt_MXSolution_Web = New System.Windows.Forms.Button()
        Me.bt_max = New System.Windows.Forms.Button()
        Me.bt_web_torsalin = New System.Windows.Forms.Button()
        Me.bt_usun = New System.Windows.Forms.Button()
        Me.bt_faktura_z_pliku = New System.Windows.Forms.Button()
        Me.bt_epp = New System.Windows.Forms.Button()
        Me.bt_end = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.dane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sStatus.SuspendLayout()
        CType(Me.pb_NowaWersja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DaneToolStripMenuItem, Me.PomocToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(979, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DaneToolStripMenuItem
        '
        Me.DaneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_konfiguracja, Me.ToolStripSeparator1, Me.ModyfikacjaPowiazanTowarowToolStripMenuItem, Me.ToolStripSeparator3, Me.mnu_exit})
        Me.DaneToolStripMenuItem.Name = "DaneToolStripMenuItem"
        Me.DaneToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DaneToolStripMenuItem.Text = "D&ane"
        '
        'mnu_konfiguracja
        '
        Me.mnu_konfiguracja.Image = My.Resources.Resources.Settings_16x16
        Me.mnu_konfiguracja.Name = "mnu_konfiguracja"
        Me.mnu_konfiguracja.Size = New System.Drawing.Size(241, 22)
        Me.mnu_konfiguracja.Text = "&Konfiguracja"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(238, 6)
        '
        'ModyfikacjaPowiazanTowarowToolStripMenuItem
        '
        Me.ModyfikacjaPowiazanTowarowToolStripMenuItem.Name = "ModyfikacjaPowiazanTowarowToolStripMenuItem"
        Me.ModyfikacjaPowiazanTowarowToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ModyfikacjaPowiazanTowarowToolStripMenuItem.Text = "Modyfikacja powiązań towarów"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(238, 6)
        '
        'mnu_exit
        '
        Me.mnu_exit.Image = My.Resources.Resources.Log_Out_16x16
        Me.mnu_exit.Name = "mnu_exit"
        Me.mnu_exit.Size = New System.Drawing.Size(241, 22)
        Me.mnu_exit.Text = "&Wyjście"
        '
        'PomocToolStripMenuItem
        '
        Me.PomocToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstrukacjaObsługiToolStripMenuItem, Me.ToolStripSeparator2, Me.mnu_oprg})
        Me.PomocToolStripMenuItem.Name = "PomocToolStripMenuItem"
        Me.PomocToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.PomocToolStripMenuItem.Text = "&Pomoc"
        '
        'InstrukacjaObsługiToolStripMenuItem
        '
        Me.InstrukacjaObsługiToolStripMenuItem.Image = My.Resources.Resources.Help_16x16
        Me.InstrukacjaObsługiToolStripMenuItem.Name = "InstrukacjaObsługiToolStripMenuItem"
        Me.InstrukacjaObsługiToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.InstrukacjaObsługiToolStripMenuItem.Text = "&Instrukacja Obsługi"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(172, 6)
        '
        'mnu_oprg
        '
        Me.mnu_oprg.Image = My.Resources.Resources.About_16x16
        Me.mnu_oprg.Name = "mnu_oprg"
        Me.mnu_oprg.Size = New System.Drawing.Size(175, 22)
        Me.mnu_oprg.Text = "&O programie"
        '
        'dane
        '
        Me.dane.AllowUserToAddRows = False
        Me.dane.AllowUserToDeleteRows = False
        Me.dane.AllowUserToResizeRows = False
        Me.dane.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dane.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dane.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dane.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dane.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dane.Location = New System.Drawing.Point(31, 89)
        Me.dane.Name = "dane"
        Me.dane.ReadOnly = True
        Me.dane.RowHeadersVisible = False
        Me.dane.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dane.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dane.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dane.ShowCellErrors = False
        Me.dane.ShowEditingIcon = False
        Me.dane.ShowRowErrors = False
        Me.dane.Size = New System.Drawing.Size(730, 478)
        Me.dane.TabIndex = 3
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'lb_werDemo
        '
        Me.lb_werDemo.AutoSize = True
        Me.lb_werDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_werDemo.ForeColor = System.Drawing.Color.Red
        Me.lb_werDemo.Location = New System.Drawing.Point(798, 27)
        Me.lb_werDemo.Name = "lb_werDemo"
        Me.lb_werDemo.Size = New System.Drawing.Size(180, 25)
        Me.lb_werDemo.TabIndex = 13
        Me.lb_werDemo.Text = "WERSJA DEMO"
        Me.lb_werDemo.Visible = False
        '
        'genepp
        '
        Me.genepp.AutoSize = True
        Me.genepp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.genepp.ForeColor = System.Drawing.Color.Red
        Me.genepp.Location = New System.Drawing.Point(798, 542)
        Me.genepp.Name = "genepp"
        Me.genepp.Size = New System.Drawing.Size(156, 25)
        Me.genepp.TabIndex = 8
        Me.genepp.Text = "WYGENERUJ"
        Me.genepp.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Magazyn:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(802, 606)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(146, 13)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Odśwież dane konfiguracyjne"
        '
        'sStatus
        '
        Me.sStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.st_label, Me.s_label, Me.pgBar})
        Me.sStatus.Location = New System.Drawing.Point(0, 644)
        Me.sStatus.Name = "sStatus"
        Me.sStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.sStatus.Size = New System.Drawing.Size(979, 22)
        Me.sStatus.TabIndex = 12
        Me.sStatus.Text = "Pasek stanu"
        '
        'st_label
        '
        Me.st_label.Name = "st_label"
        Me.st_label.Size = New System.Drawing.Size(73, 17)
        Me.st_label.Text = "Zalogowano"
        '
        's_label
        '
        Me.s_label.Name = "s_label"
        Me.s_label.Size = New System.Drawing.Size(84, 17)
        Me.s_label.Text = "Status operacji"
        '
        'pgBar
        '
        Me.pgBar.Name = "pgBar"
        Me.pgBar.Size = New System.Drawing.Size(200, 16)
        Me.pgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'lk_magazyn
        '
        Me.lk_magazyn.AutoSize = True
        Me.lk_magazyn.LinkColor = System.Drawing.Color.Black
        Me.lk_magazyn.Location = New System.Drawing.Point(108, 53)
        Me.lk_magazyn.Name = "lk_magazyn"
        Me.lk_magazyn.Size = New System.Drawing.Size(90, 13)
        Me.lk_magazyn.TabIndex = 16
        Me.lk_magazyn.TabStop = True
        Me.lk_magazyn.Text = "Wybierz magazyn"
        '
        'pb_NowaWersja
        '
        Me.pb_NowaWersja.Image = My.Resources.Resources.NowaWersjaPlaska
        Me.pb_NowaWersja.Location = New System.Drawing.Point(702, 2)
        Me.pb_NowaWersja.Name = "pb_NowaWersja"
        Me.pb_NowaWersja.Size = New System.Drawing.Size(277, 25)
        Me.pb_NowaWersja.TabIndex = 17
        Me.pb_NowaWersja.TabStop = False
        Me.pb_NowaWersja.Visible = False
        '
        'bt_MXSolution_Web
        '
        Me.bt_MXSolution_Web.Image = My.Resources.Resources.Download_16x16
        Me.bt_MXSolution_Web.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_MXSolution_Web.Location = New System.Drawing.Point(783, 254)
        Me.bt_MXSolution_Web.Name = "bt_MXSolution_Web"
        Me.bt_MXSolution_Web.Size = New System.Drawing.Size(165, 47)
        Me.bt_MXSolution_Web.TabIndex = 15
        Me.bt_MXSolution_Web.Text = "Dodaj Faktury &MX Solution WebService"
        Me.bt_MXSolution_Web.UseVisualStyleBackColor = True
        '
        'bt_max
        '
        Me.bt_max.Image = My.Resources.Resources.Paste_16x16
        Me.bt_max.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_max.Location = New System.Drawing.Point(783, 432)
        Me.bt_max.Name = "bt_max"
        Me.bt_max.Size = New System.Drawing.Size(165, 41)
        Me.bt_max.TabIndex = 7
        Me.bt_max.Text = "Dodaj faktury MX Solution ze schowka"
        Me.bt_max.UseVisualStyleBackColor = True
        Me.bt_max.Visible = False
        '
        'bt_web_torsalin
        '
        Me.bt_web_torsalin.Image = My.Resources.Resources.Download_16x16
        Me.bt_web_torsalin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_web_torsalin.Location = New System.Drawing.Point(783, 321)
        Me.bt_web_torsalin.Name = "bt_web_torsalin"
        Me.bt_web_torsalin.Size = New System.Drawing.Size(165, 47)
        Me.bt_web_torsalin.TabIndex = 5
        Me.bt_web_torsalin.Text = "Dodaj Faktury &Torsalin WebService"
        Me.bt_web_torsalin.UseVisualStyleBackColor = True
        '
        'bt_usun
        '
        Me.bt_usun.Image = My.Resources.Resources.Delete_16x16
        Me.bt_usun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_usun.Location = New System.Drawing.Point(783, 386)
        Me.bt_usun.Name = "bt_usun"
        Me.bt_usun.Size = New System.Drawing.Size(165, 30)
        Me.bt_usun.TabIndex = 6
        Me.bt_usun.Text = "&Usuń fakturę"
        Me.bt_usun.UseVisualStyleBackColor = True
        '
        'bt_faktura_z_pliku
        '
        Me.bt_faktura_z_pliku.Image = My.Resources.Resources.Folder_16x16
        Me.bt_faktura_z_pliku.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_faktura_z_pliku.Location = New System.Drawing.Point(783, 193)
        Me.bt_faktura_z_pliku.Name = "bt_faktura_z_pliku"
        Me.bt_faktura_z_pliku.Size = New System.Drawing.Size(165, 45)
        Me.bt_faktura_z_pliku.TabIndex = 4
        Me.bt_faktura_z_pliku.Text = "&Dodaj Fakturę z pliku"
        Me.bt_faktura_z_pliku.UseVisualStyleBackColor = True
        '
        'bt_epp
        '
        Me.bt_epp.Image = My.Resources.Resources.Send_16x16
        Me.bt_epp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_epp.Location = New System.Drawing.Point(205, 599)
        Me.bt_epp.Name = "bt_epp"
        Me.bt_epp.Size = New System.Drawing.Size(145, 30)
        Me.bt_epp.TabIndex = 9
        Me.bt_epp.Text = "Wyślij do &Subiekt GT"
        Me.bt_epp.UseVisualStyleBackColor = True
        '
        'bt_end
        '
        Me.bt_end.Image = My.Resources.Resources.Log_Out_16x16
        Me.bt_end.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_end.Location = New System.Drawing.Point(616, 599)
        Me.bt_end.Name = "bt_end"
        Me.bt_end.Size = New System.Drawing.Size(145, 30)
        Me.bt_end.TabIndex = 10
        Me.bt_end.Text = "&Wyjście"
        Me.bt_end.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 666)
        Me.Controls.Add(Me.pb_NowaWersja)
        Me.Controls.Add(Me.lk_magazyn)
        Me.Controls.Add(Me.bt_MXSolution_Web)
        Me.Controls.Add(Me.bt_max)
        Me.Controls.Add(Me.sStatus)
        Me.Controls.Add(Me.bt_web_torsalin)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.genepp)
        Me.Controls.Add(Me.bt_usun)
        Me.Controls.Add(Me.bt_faktura_z_pliku)
        Me.Controls.Add(Me.lb_werDemo)
        Me.Controls.Add(Me.dane)
        Me.Controls.Add(Me.bt_epp)
        Me.Controls.Add(Me.bt_end)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Dystrybutor GT"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.dane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sStatus.ResumeLayout(False)
        Me.sStatus.PerformLayout()
        CType(Me.pb_NowaWersja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
