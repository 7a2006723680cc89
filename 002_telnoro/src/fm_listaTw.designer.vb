<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_ListaTw
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_ListaTw))
        Me.dgvF2Dane = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tx_find = New System.Windows.Forms.TextBox()
        Me.ch_NiezeroweStany = New System.Windows.Forms.CheckBox()
        Me.bt_nowy = New System.Windows.Forms.Button()
        Me.lb_NazwaZw = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lb_SymbolZw = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lb_CenaZw = New System.Windows.Forms.Label()
        Me.zc = New System.Windows.Forms.Label()
        Me.tx_NazwaZw = New System.Windows.Forms.TextBox()
        Me.tx_SymbolZw = New System.Windows.Forms.TextBox()
        Me.tx_CenaZw = New System.Windows.Forms.TextBox()
        Me.gw_init = New System.Windows.Forms.TextBox()
        Me.PnlData = New System.Windows.Forms.Panel()
        Me.PanelF8 = New System.Windows.Forms.Panel()
        Me.lb_Wybierz = New System.Windows.Forms.Label()
        Me.tx_F8 = New System.Windows.Forms.TextBox()
        Me.bt_F8_OK = New System.Windows.Forms.Button()
        Me.bt_F8_Zamknij = New System.Windows.Forms.Button()
        Me.bt_F8_Czysc = New System.Windows.Forms.Button()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.tx_EanZw = New System.Windows.Forms.TextBox()
        Me.lb_EanZw = New System.Windows.Forms.Label()
        CType(Me.dgvF2Dane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlData.SuspendLayout()
        Me.PanelF8.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvF2Dane
        '
        Me.dgvF2Dane.AllowUserToAddRows = False
        Me.dgvF2Dane.AllowUserToDeleteRows = False
        Me.dgvF2Dane.AllowUserToOrderColumns = True
        Me.dgvF2Dane.AllowUserToResizeRows = False
        Me.dgvF2Dane.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvF2Dane.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvF2Dane.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvF2Dane.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvF2Dane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvF2Dane.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvF2Dane.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.dgvF2Dane.Location = New System.Drawing.Point(0, 0)
        Me.dgvF2Dane.MultiSelect = False
        Me.dgvF2Dane.Name = "dgvF2Dane"
        Me.dgvF2Dane.ReadOnly = True
        Me.dgvF2Dane.RowHeadersVisible = False
        Me.dgvF2Dane.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvF2Dane.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvF2Dane.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvF2Dane.Size = New System.Drawing.Size(1207, 663)
        Me.dgvF2Dane.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Wyszukiwanie: "
        '
        'tx_find
        '
        Me.tx_find.CausesValidation = False
        Me.tx_find.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_find.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_find.Location = New System.Drawing.Point(109, 13)
        Me.tx_find.MaxLength = 20
        Me.tx_find.Name = "tx_find"
        Me.tx_find.ReadOnly = True
        Me.tx_find.Size = New System.Drawing.Size(275, 21)
        Me.tx_find.TabIndex = 2
        '
        'ch_NiezeroweStany
        '
        Me.ch_NiezeroweStany.AutoSize = True
        Me.ch_NiezeroweStany.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ch_NiezeroweStany.Location = New System.Drawing.Point(452, 13)
        Me.ch_NiezeroweStany.Name = "ch_NiezeroweStany"
        Me.ch_NiezeroweStany.Size = New System.Drawing.Size(221, 19)
        Me.ch_NiezeroweStany.TabIndex = 3
        Me.ch_NiezeroweStany.Text = "&Tylko niezerowe stany magazynowe"
        Me.ch_NiezeroweStany.UseVisualStyleBackColor = True
        '
        'bt_nowy
        '
        Me.bt_nowy.Location = New System.Drawing.Point(752, 11)
        Me.bt_nowy.Name = "bt_nowy"
        Me.bt_nowy.Size = New System.Drawing.Size(75, 23)
        Me.bt_nowy.TabIndex = 4
        Me.bt_nowy.Text = "&Nowy Towar"
        Me.bt_nowy.UseVisualStyleBackColor = True
        '
        'lb_NazwaZw
        '
        Me.lb_NazwaZw.AutoSize = True
        Me.lb_NazwaZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_NazwaZw.Location = New System.Drawing.Point(9, 40)
        Me.lb_NazwaZw.Name = "lb_NazwaZw"
        Me.lb_NazwaZw.Size = New System.Drawing.Size(54, 15)
        Me.lb_NazwaZw.TabIndex = 5
        Me.lb_NazwaZw.Text = "Towar: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(106, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 15)
        Me.Label3.TabIndex = 6
        '
        'lb_SymbolZw
        '
        Me.lb_SymbolZw.AutoSize = True
        Me.lb_SymbolZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_SymbolZw.Location = New System.Drawing.Point(491, 40)
        Me.lb_SymbolZw.Name = "lb_SymbolZw"
        Me.lb_SymbolZw.Size = New System.Drawing.Size(62, 15)
        Me.lb_SymbolZw.TabIndex = 7
        Me.lb_SymbolZw.Text = "Symbol: "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(509, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 15)
        Me.Label5.TabIndex = 8
        '
        'lb_CenaZw
        '
        Me.lb_CenaZw.AutoSize = True
        Me.lb_CenaZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_CenaZw.Location = New System.Drawing.Point(735, 40)
        Me.lb_CenaZw.Name = "lb_CenaZw"
        Me.lb_CenaZw.Size = New System.Drawing.Size(48, 15)
        Me.lb_CenaZw.TabIndex = 9
        Me.lb_CenaZw.Text = "Cena: "
        '
        'zc
        '
        Me.zc.AutoSize = True
        Me.zc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.zc.Location = New System.Drawing.Point(689, 37)
        Me.zc.Name = "zc"
        Me.zc.Size = New System.Drawing.Size(0, 15)
        Me.zc.TabIndex = 10
        '
        'tx_NazwaZw
        '
        Me.tx_NazwaZw.CausesValidation = False
        Me.tx_NazwaZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_NazwaZw.Enabled = False
        Me.tx_NazwaZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_NazwaZw.Location = New System.Drawing.Point(69, 37)
        Me.tx_NazwaZw.MaxLength = 20
        Me.tx_NazwaZw.Name = "tx_NazwaZw"
        Me.tx_NazwaZw.ReadOnly = True
        Me.tx_NazwaZw.Size = New System.Drawing.Size(416, 21)
        Me.tx_NazwaZw.TabIndex = 11
        '
        'tx_SymbolZw
        '
        Me.tx_SymbolZw.CausesValidation = False
        Me.tx_SymbolZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_SymbolZw.Enabled = False
        Me.tx_SymbolZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_SymbolZw.Location = New System.Drawing.Point(573, 37)
        Me.tx_SymbolZw.MaxLength = 20
        Me.tx_SymbolZw.Name = "tx_SymbolZw"
        Me.tx_SymbolZw.ReadOnly = True
        Me.tx_SymbolZw.Size = New System.Drawing.Size(156, 21)
        Me.tx_SymbolZw.TabIndex = 12
        '
        'tx_CenaZw
        '
        Me.tx_CenaZw.CausesValidation = False
        Me.tx_CenaZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_CenaZw.Enabled = False
        Me.tx_CenaZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_CenaZw.Location = New System.Drawing.Point(789, 37)
        Me.tx_CenaZw.MaxLength = 20
        Me.tx_CenaZw.Name = "tx_CenaZw"
        Me.tx_CenaZw.ReadOnly = True
        Me.tx_CenaZw.Size = New System.Drawing.Size(89, 21)
        Me.tx_CenaZw.TabIndex = 13
        Me.tx_CenaZw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gw_init
        '
        Me.gw_init.CausesValidation = False
        Me.gw_init.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.gw_init.Enabled = False
        Me.gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gw_init.Location = New System.Drawing.Point(842, 10)
        Me.gw_init.MaxLength = 20
        Me.gw_init.Name = "gw_init"
        Me.gw_init.ReadOnly = True
        Me.gw_init.Size = New System.Drawing.Size(36, 21)
        Me.gw_init.TabIndex = 14
        Me.gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.gw_init.Visible = False
        '
        'PnlData
        '
        Me.PnlData.Controls.Add(Me.dgvF2Dane)
        Me.PnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlData.Location = New System.Drawing.Point(0, 106)
        Me.PnlData.Name = "PnlData"
        Me.PnlData.Size = New System.Drawing.Size(1207, 663)
        Me.PnlData.TabIndex = 15
        '
        'PanelF8
        '
        Me.PanelF8.Controls.Add(Me.lb_Wybierz)
        Me.PanelF8.Controls.Add(Me.tx_F8)
        Me.PanelF8.Controls.Add(Me.bt_F8_OK)
        Me.PanelF8.Controls.Add(Me.bt_F8_Zamknij)
        Me.PanelF8.Controls.Add(Me.bt_F8_Czysc)
        Me.PanelF8.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelF8.Location = New System.Drawing.Point(0, 67)
        Me.PanelF8.Name = "PanelF8"
        Me.PanelF8.Size = New System.Drawing.Size(1207, 39)
        Me.PanelF8.TabIndex = 16
        Me.PanelF8.Visible = False
        '
        'lb_Wybierz
        '
        Me.lb_Wybierz.AutoSize = True
        Me.lb_Wybierz.Location = New System.Drawing.Point(3, 12)
        Me.lb_Wybierz.Name = "lb_Wybierz"
        Me.lb_Wybierz.Size = New System.Drawing.Size(26, 13)
        Me.lb_Wybierz.TabIndex = 0
        Me.lb_Wybierz.Text = "Filtr:"
        '
        'tx_F8
        '
        Me.tx_F8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tx_F8.Location = New System.Drawing.Point(35, 9)
        Me.tx_F8.Name = "tx_F8"
        Me.tx_F8.Size = New System.Drawing.Size(916, 20)
        Me.tx_F8.TabIndex = 1
        '
        'bt_F8_OK
        '
        Me.bt_F8_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bt_F8_OK.Location = New System.Drawing.Point(957, 7)
        Me.bt_F8_OK.Name = "bt_F8_OK"
        Me.bt_F8_OK.Size = New System.Drawing.Size(75, 23)
        Me.bt_F8_OK.TabIndex = 2
        Me.bt_F8_OK.Text = "&Wybierz"
        Me.bt_F8_OK.UseVisualStyleBackColor = True
        '
        'bt_F8_Zamknij
        '
        Me.bt_F8_Zamknij.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bt_F8_Zamknij.Location = New System.Drawing.Point(1119, 7)
        Me.bt_F8_Zamknij.Name = "bt_F8_Zamknij"
        Me.bt_F8_Zamknij.Size = New System.Drawing.Size(75, 23)
        Me.bt_F8_Zamknij.TabIndex = 4
        Me.bt_F8_Zamknij.Text = "&Zamknij"
        Me.bt_F8_Zamknij.UseVisualStyleBackColor = True
        '
        'bt_F8_Czysc
        '
        Me.bt_F8_Czysc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bt_F8_Czysc.Location = New System.Drawing.Point(1038, 7)
        Me.bt_F8_Czysc.Name = "bt_F8_Czysc"
        Me.bt_F8_Czysc.Size = New System.Drawing.Size(75, 23)
        Me.bt_F8_Czysc.TabIndex = 3
        Me.bt_F8_Czysc.Text = "&Czyść"
        Me.bt_F8_Czysc.UseVisualStyleBackColor = True
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.tx_EanZw)
        Me.PanelTop.Controls.Add(Me.lb_EanZw)
        Me.PanelTop.Controls.Add(Me.tx_find)
        Me.PanelTop.Controls.Add(Me.Label1)
        Me.PanelTop.Controls.Add(Me.ch_NiezeroweStany)
        Me.PanelTop.Controls.Add(Me.gw_init)
        Me.PanelTop.Controls.Add(Me.bt_nowy)
        Me.PanelTop.Controls.Add(Me.tx_CenaZw)
        Me.PanelTop.Controls.Add(Me.lb_NazwaZw)
        Me.PanelTop.Controls.Add(Me.tx_SymbolZw)
        Me.PanelTop.Controls.Add(Me.Label3)
        Me.PanelTop.Controls.Add(Me.tx_NazwaZw)
        Me.PanelTop.Controls.Add(Me.lb_SymbolZw)
        Me.PanelTop.Controls.Add(Me.zc)
        Me.PanelTop.Controls.Add(Me.Label5)
        Me.PanelTop.Controls.Add(Me.lb_CenaZw)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1207, 67)
        Me.PanelTop.TabIndex = 17
        '
        'tx_EanZw
        '
        Me.tx_EanZw.CausesValidation = False
        Me.tx_EanZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_EanZw.Enabled = False
        Me.tx_EanZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_EanZw.Location = New System.Drawing.Point(932, 37)
        Me.tx_EanZw.MaxLength = 20
        Me.tx_EanZw.Name = "tx_EanZw"
        Me.tx_EanZw.ReadOnly = True
        Me.tx_EanZw.Size = New System.Drawing.Size(181, 21)
        Me.tx_EanZw.TabIndex = 16
        '
        'lb_EanZw
        '
        Me.lb_EanZw.AutoSize = True
        Me.lb_EanZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_EanZw.Location = New System.Drawing.Point(895, 40)
        Me.lb_EanZw.Name = "lb_EanZw"
        Me.lb_EanZw.Size = New System.Drawing.Size(42, 15)
        Me.lb_EanZw.TabIndex = 15
        Me.lb_EanZw.Text = "EAN: "
        '
        'fm_ListaTw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1207, 769)
        Me.Controls.Add(Me.PnlData)
        Me.Controls.Add(Me.PanelF8)
        Me.Controls.Add(Me.PanelTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "fm_ListaTw"
        Me.Text = "Lista towarów"
        CType(Me.dgvF2Dane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlData.ResumeLayout(False)
        Me.PanelF8.ResumeLayout(False)
        Me.PanelF8.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvF2Dane As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tx_find As System.Windows.Forms.TextBox
    Friend WithEvents ch_NiezeroweStany As System.Windows.Forms.CheckBox
    Friend WithEvents bt_nowy As System.Windows.Forms.Button
    Friend WithEvents lb_NazwaZw As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb_SymbolZw As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lb_CenaZw As System.Windows.Forms.Label
    Friend WithEvents zc As System.Windows.Forms.Label
    Friend WithEvents tx_NazwaZw As System.Windows.Forms.TextBox
    Friend WithEvents tx_SymbolZw As System.Windows.Forms.TextBox
    Friend WithEvents tx_CenaZw As System.Windows.Forms.TextBox
    Friend WithEvents gw_init As System.Windows.Forms.TextBox
    Friend WithEvents PnlData As System.Windows.Forms.Panel
    Friend WithEvents PanelF8 As System.Windows.Forms.Panel
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents bt_F8_Czysc As System.Windows.Forms.Button
    Friend WithEvents bt_F8_Zamknij As System.Windows.Forms.Button
    Friend WithEvents bt_F8_OK As System.Windows.Forms.Button
    Friend WithEvents tx_F8 As System.Windows.Forms.TextBox
    Friend WithEvents lb_Wybierz As System.Windows.Forms.Label
    Friend WithEvents tx_EanZw As TextBox
    Friend WithEvents lb_EanZw As Label
End Class
