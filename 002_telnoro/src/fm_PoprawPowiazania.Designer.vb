<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_PoprawPowiazania
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(fm_PoprawPowiazania))
        dgvTowary = New DataGridView
        dgvKodyImp = New DataGridView
        bt_usun_pw = New Button
        bt_znajdz = New Button
        bt_dodaj = New Button
        bt_usun = New Button
        Label1 = New Label
        Label2 = New Label
        Label3 = New Label
        bt_koniec = New Button
        lk_Odswiez = New LinkLabel
        szk = New Label
        ToolTip1 = New ToolTip(components)
        PanelTop = New Panel
        PanelDown = New Panel
        PanelF8 = New Panel
        lb_f8 = New Label
        tx_F8 = New TextBox
        bt_F8_OK = New Button
        bt_F8_Zamknij = New Button
        bt_F8_Czysc = New Button
        lb_Wybierz = New Label
        PanelTw = New Panel
        CType(dgvTowary, ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvKodyImp, ComponentModel.ISupportInitialize).BeginInit()
        PanelTop.SuspendLayout()
        PanelDown.SuspendLayout()
        PanelF8.SuspendLayout()
        PanelTw.SuspendLayout()
        SuspendLayout()
        '
        'dgvTowary
        '
        dgvTowary.AllowUserToAddRows = False
        dgvTowary.AllowUserToDeleteRows = False
        dgvTowary.AllowUserToResizeRows = False
        dgvTowary.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        dgvTowary.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvTowary.BackgroundColor = SystemColors.Window
        dgvTowary.BorderStyle = BorderStyle.None
        dgvTowary.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        dgvTowary.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvTowary.EditMode = DataGridViewEditMode.EditProgrammatically
        dgvTowary.Location = New Point(19, 15)
        dgvTowary.MultiSelect = False
        dgvTowary.Name = "dgvTowary"
        dgvTowary.ReadOnly = True
        dgvTowary.RowHeadersVisible = False
        dgvTowary.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvTowary.ScrollBars = ScrollBars.Vertical
        dgvTowary.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvTowary.ShowCellErrors = False
        dgvTowary.ShowEditingIcon = False
        dgvTowary.ShowRowErrors = False
        dgvTowary.Size = New Size(904, 302)
        dgvTowary.TabIndex = 0
        '
        'dgvKodyImp
        '
        dgvKodyImp.AllowUserToAddRows = False
        dgvKodyImp.AllowUserToDeleteRows = False
        dgvKodyImp.AllowUserToResizeRows = False
        dgvKodyImp.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        dgvKodyImp.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvKodyImp.BackgroundColor = SystemColors.Window
        dgvKodyImp.BorderStyle = BorderStyle.None
        dgvKodyImp.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        dgvKodyImp.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvKodyImp.EditMode = DataGridViewEditMode.EditProgrammatically
        dgvKodyImp.Location = New Point(12, 30)
        dgvKodyImp.MultiSelect = False
        dgvKodyImp.Name = "dgvKodyImp"
        dgvKodyImp.ReadOnly = True
        dgvKodyImp.RowHeadersVisible = False
        dgvKodyImp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvKodyImp.ScrollBars = ScrollBars.Vertical
        dgvKodyImp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvKodyImp.ShowCellErrors = False
        dgvKodyImp.ShowEditingIcon = False
        dgvKodyImp.ShowRowErrors = False
        dgvKodyImp.Size = New Size(728, 182)
        dgvKodyImp.TabIndex = 1
        '
        'bt_usun_pw
        '
        bt_usun_pw.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_usun_pw.Location = New Point(777, 90)
        bt_usun_pw.Name = "bt_usun_pw"
        bt_usun_pw.Size = New Size(126, 40)
        bt_usun_pw.TabIndex = 2
        bt_usun_pw.Text = "&Usuń powiązanie towarów"
        bt_usun_pw.UseVisualStyleBackColor = True
        '
        'bt_znajdz
        '
        bt_znajdz.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_znajdz.Location = New Point(939, 90)
        bt_znajdz.Name = "bt_znajdz"
        bt_znajdz.Size = New Size(126, 40)
        bt_znajdz.TabIndex = 3
        bt_znajdz.Text = "&Znajdz towar po kodzie dystrybutora"
        bt_znajdz.UseVisualStyleBackColor = True
        '
        'bt_dodaj
        '
        bt_dodaj.Anchor = AnchorStyles.Right
        bt_dodaj.Image = My.Resources.Resources.Add_16x16
        bt_dodaj.ImageAlign = ContentAlignment.MiddleLeft
        bt_dodaj.Location = New Point(939, 117)
        bt_dodaj.Name = "bt_dodaj"
        bt_dodaj.Size = New Size(126, 40)
        bt_dodaj.TabIndex = 1
        bt_dodaj.Text = "&Dodaj Towar w Subiekcie"
        bt_dodaj.UseVisualStyleBackColor = True
        '
        'bt_usun
        '
        bt_usun.Anchor = AnchorStyles.Right
        bt_usun.Image = My.Resources.Resources.Delete_16x16
        bt_usun.ImageAlign = ContentAlignment.MiddleLeft
        bt_usun.Location = New Point(939, 163)
        bt_usun.Name = "bt_usun"
        bt_usun.Size = New Size(126, 40)
        bt_usun.TabIndex = 2
        bt_usun.Text = "Usuń &Towar w Subiecie"
        bt_usun.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Font = New Font("Arial", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CType(238, Byte))
        Label1.Location = New Point(27, 14)
        Label1.Name = "Label1"
        Label1.Size = New Size(684, 22)
        Label1.TabIndex = 0
        Label1.Text = "Poprawianie powiązań kodów towarów Subiekta z kodami dystrybutorów"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(238, Byte))
        Label2.Location = New Point(28, 53)
        Label2.Name = "Label2"
        Label2.Size = New Size(153, 16)
        Label2.TabIndex = 1
        Label2.Text = "Towary Subiekta GT:"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(238, Byte))
        Label3.Location = New Point(9, 11)
        Label3.Name = "Label3"
        Label3.Size = New Size(227, 16)
        Label3.TabIndex = 0
        Label3.Text = "Powiązane kody Dystrybutorów:"
        '
        'bt_koniec
        '
        bt_koniec.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_koniec.DialogResult = DialogResult.Cancel
        bt_koniec.Image = My.Resources.Resources.Check_16x16
        bt_koniec.ImageAlign = ContentAlignment.MiddleLeft
        bt_koniec.Location = New Point(777, 172)
        bt_koniec.Name = "bt_koniec"
        bt_koniec.Size = New Size(126, 31)
        bt_koniec.TabIndex = 4
        bt_koniec.Text = "&OK"
        bt_koniec.UseVisualStyleBackColor = True
        '
        'lk_Odswiez
        '
        lk_Odswiez.ActiveLinkColor = Color.Black
        lk_Odswiez.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        lk_Odswiez.AutoSize = True
        lk_Odswiez.LinkColor = Color.Black
        lk_Odswiez.Location = New Point(966, 181)
        lk_Odswiez.Name = "lk_Odswiez"
        lk_Odswiez.Size = New Size(74, 13)
        lk_Odswiez.TabIndex = 5
        lk_Odswiez.TabStop = True
        lk_Odswiez.Text = "Odśwież dane"
        '
        'szk
        '
        szk.AutoSize = True
        szk.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(238, Byte))
        szk.Location = New Point(589, 90)
        szk.Name = "szk"
        szk.Size = New Size(0, 16)
        szk.TabIndex = 0
        '
        'ToolTip1
        '
        ToolTip1.IsBalloon = True
        '
        'PanelTop
        '
        PanelTop.BackColor = SystemColors.Window
        PanelTop.Controls.Add(Label1)
        PanelTop.Controls.Add(Label2)
        PanelTop.Dock = DockStyle.Top
        PanelTop.Location = New Point(0, 0)
        PanelTop.Name = "PanelTop"
        PanelTop.Size = New Size(1093, 81)
        PanelTop.TabIndex = 0
        '
        'PanelDown
        '
        PanelDown.BackColor = SystemColors.Window
        PanelDown.Controls.Add(Label3)
        PanelDown.Controls.Add(dgvKodyImp)
        PanelDown.Controls.Add(Me.bt_usun_pw)
        PanelDown.Controls.Add(lk_Odswiez)
        PanelDown.Controls.Add(Me.bt_znajdz)
        PanelDown.Controls.Add(Me.bt_koniec)
        PanelDown.Dock = DockStyle.Bottom
        PanelDown.Location = New Point(0, 456)
        PanelDown.Name = "PanelDown"
        PanelDown.Size = New Size(1093, 223)
        PanelDown.TabIndex = 3
        '
        'PanelF8
        '
        PanelF8.BackColor = SystemColors.Window
        PanelF8.Controls.Add(lb_f8)
        PanelF8.Controls.Add(tx_F8)
        PanelF8.Controls.Add(bt_F8_OK)
        PanelF8.Controls.Add(bt_F8_Zamknij)
        PanelF8.Controls.Add(bt_F8_Czysc)
        PanelF8.Controls.Add(lb_Wybierz)
        PanelF8.Dock = DockStyle.Top
        PanelF8.Location = New Point(0, 81)
        PanelF8.Name = "PanelF8"
        PanelF8.Size = New Size(1093, 37)
        PanelF8.TabIndex = 1
        PanelF8.Visible = False
        '
        'lb_f8
        '
        lb_f8.AutoSize = True
        lb_f8.Location = New Point(16, 12)
        lb_f8.Name = "lb_f8"
        lb_f8.Size = New Size(26, 13)
        lb_f8.TabIndex = 0
        lb_f8.Text = "Filtr:"
        '
        'tx_F8
        '
        tx_F8.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        tx_F8.Location = New Point(48, 9)
        tx_F8.Name = "tx_F8"
        tx_F8.Size = New Size(790, 20)
        tx_F8.TabIndex = 1
        '
        'bt_F8_OK
        '
        bt_F8_OK.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_F8_OK.Location = New Point(844, 7)
        bt_F8_OK.Name = "bt_F8_OK"
        bt_F8_OK.Size = New Size(75, 23)
        bt_F8_OK.TabIndex = 2
        bt_F8_OK.Text = "&Wybierz"
        bt_F8_OK.UseVisualStyleBackColor = True
        '
        'bt_F8_Zamknij
        '
        bt_F8_Zamknij.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_F8_Zamknij.Location = New Point(1006, 7)
        bt_F8_Zamknij.Name = "bt_F8_Zamknij"
        bt_F8_Zamknij.Size = New Size(75, 23)
        bt_F8_Zamknij.TabIndex = 4
        bt_F8_Zamknij.Text = "&Zamknij"
        bt_F8_Zamknij.UseVisualStyleBackColor = True
        '
        'bt_F8_Czysc
        '
        bt_F8_Czysc.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        bt_F8_Czysc.Location = New Point(925, 7)
        bt_F8_Czysc.Name = "bt_F8_Czysc"
        bt_F8_Czysc.Size = New Size(75, 23)
        bt_F8_Czysc.TabIndex = 3
        bt_F8_Czysc.Text = "&Czyść"
        bt_F8_Czysc.UseVisualStyleBackColor = True
        '
        'lb_Wybierz
        '
        lb_Wybierz.AutoSize = True
        lb_Wybierz.Location = New Point(-33, 12)
        lb_Wybierz.Name = "lb_Wybierz"
        lb_Wybierz.Size = New Size(26, 13)
        lb_Wybierz.TabIndex = 5
        lb_Wybierz.Text = "Filtr:"
        lb_Wybierz.Visible = False
        '
        'PanelTw
        '
        PanelTw.BackColor = SystemColors.Window
        PanelTw.Controls.Add(Me.bt_usun)
        PanelTw.Controls.Add(Me.bt_dodaj)
        PanelTw.Controls.Add(dgvTowary)
        PanelTw.Dock = DockStyle.Fill
        PanelTw.Location = New Point(0, 118)
        PanelTw.Name = "PanelTw"
        PanelTw.Size = New Size(1093, 338)
        PanelTw.TabIndex = 2
        '
        'popraw_powiazania
        '
        AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = bt_koniec
        ClientSize = New Size(1093, 679)
        Controls.Add(PanelTw)
        Controls.Add(PanelF8)
        Controls.Add(PanelDown)
        Controls.Add(PanelTop)
        Controls.Add(szk)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MaximizeBox = False
        Name = "popraw_powiazania"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Popraw powiązania towarów"
        CType(dgvTowary, ComponentModel.ISupportInitialize).EndInit()
        CType(dgvKodyImp, ComponentModel.ISupportInitialize).EndInit()
        PanelTop.ResumeLayout(False)
        PanelTop.PerformLayout()
        PanelDown.ResumeLayout(False)
        PanelDown.PerformLayout()
        PanelF8.ResumeLayout(False)
        PanelF8.PerformLayout()
        PanelTw.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()

    End Sub
    Private WithEvents dgvTowary As System.Windows.Forms.DataGridView
    Private WithEvents dgvKodyImp As System.Windows.Forms.DataGridView
    Friend WithEvents bt_usun_pw As System.Windows.Forms.Button
    Friend WithEvents bt_znajdz As System.Windows.Forms.Button
    Friend WithEvents bt_dodaj As System.Windows.Forms.Button
    Friend WithEvents bt_usun As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bt_koniec As System.Windows.Forms.Button
    Friend WithEvents lk_Odswiez As System.Windows.Forms.LinkLabel
    Friend WithEvents szk As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelDown As System.Windows.Forms.Panel
    Friend WithEvents PanelF8 As System.Windows.Forms.Panel
    Friend WithEvents PanelTw As System.Windows.Forms.Panel
    Friend WithEvents lb_Wybierz As System.Windows.Forms.Label
    Friend WithEvents lb_f8 As System.Windows.Forms.Label
    Friend WithEvents tx_F8 As System.Windows.Forms.TextBox
    Friend WithEvents bt_F8_OK As System.Windows.Forms.Button
    Friend WithEvents bt_F8_Zamknij As System.Windows.Forms.Button
    Friend WithEvents bt_F8_Czysc As System.Windows.Forms.Button
End Class
