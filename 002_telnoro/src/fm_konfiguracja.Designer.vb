<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_konfiguracja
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_konfiguracja))
        Me.bt_ZapiszKonfig = New System.Windows.Forms.Button()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tx_torsalin = New System.Windows.Forms.TextBox()
        Me.bt_torsalin = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tx_action = New System.Windows.Forms.TextBox()
        Me.bt_Action = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_gwar = New System.Windows.Forms.ComboBox()
        Me.inc_haslo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.inc_login = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cb_towary = New System.Windows.Forms.ComboBox()
        Me.bt_max = New System.Windows.Forms.Button()
        Me.tx_max = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tx_stawkavat = New System.Windows.Forms.TextBox()
        Me.ch_PrzepisujSymbolDostawcy = New System.Windows.Forms.CheckBox()
        Me.bt_abcdata = New System.Windows.Forms.Button()
        Me.tx_abcdata = New System.Windows.Forms.TextBox()
        Me.lb_AlsoABCData = New System.Windows.Forms.Label()
        Me.bt_yamo = New System.Windows.Forms.Button()
        Me.tx_yamo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tx_max_link_fs = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tx_max_link_listaFS = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tx_ab = New System.Windows.Forms.TextBox()
        Me.bt_AB = New System.Windows.Forms.Button()
        Me.ch_EanDopsiszTowrary = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ch_EanMapujTowary = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'bt_ZapiszKonfig
        '
        Me.bt_ZapiszKonfig.Location = New System.Drawing.Point(628, 240)
        Me.bt_ZapiszKonfig.Name = "bt_ZapiszKonfig"
        Me.bt_ZapiszKonfig.Size = New System.Drawing.Size(129, 30)
        Me.bt_ZapiszKonfig.TabIndex = 39
        Me.bt_ZapiszKonfig.Text = "&Zapisz ustawienia"
        Me.bt_ZapiszKonfig.UseVisualStyleBackColor = True
        '
        'bt_anuluj
        '
        Me.bt_anuluj.Location = New System.Drawing.Point(628, 276)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(129, 30)
        Me.bt_anuluj.TabIndex = 40
        Me.bt_anuluj.Text = "&Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "TORSALIN Symbol:"
        '
        'tx_torsalin
        '
        Me.tx_torsalin.BackColor = System.Drawing.SystemColors.Window
        Me.tx_torsalin.Location = New System.Drawing.Point(222, 20)
        Me.tx_torsalin.MaxLength = 255
        Me.tx_torsalin.Name = "tx_torsalin"
        Me.tx_torsalin.Size = New System.Drawing.Size(189, 20)
        Me.tx_torsalin.TabIndex = 4
        '
        'bt_torsalin
        '
        Me.bt_torsalin.Location = New System.Drawing.Point(435, 19)
        Me.bt_torsalin.Name = "bt_torsalin"
        Me.bt_torsalin.Size = New System.Drawing.Size(91, 20)
        Me.bt_torsalin.TabIndex = 5
        Me.bt_torsalin.Text = "Prze&glądaj"
        Me.bt_torsalin.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "ACTION Symbol:"
        '
        'tx_action
        '
        Me.tx_action.BackColor = System.Drawing.SystemColors.Window
        Me.tx_action.Location = New System.Drawing.Point(222, 54)
        Me.tx_action.MaxLength = 255
        Me.tx_action.Name = "tx_action"
        Me.tx_action.Size = New System.Drawing.Size(189, 20)
        Me.tx_action.TabIndex = 7
        '
        'bt_Action
        '
        Me.bt_Action.Location = New System.Drawing.Point(435, 53)
        Me.bt_Action.Name = "bt_Action"
        Me.bt_Action.Size = New System.Drawing.Size(91, 20)
        Me.bt_Action.TabIndex = 8
        Me.bt_Action.Text = "Prze&glądaj"
        Me.bt_Action.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 15)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Pole własne gwarancji:"
        '
        'cb_gwar
        '
        Me.cb_gwar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_gwar.FormattingEnabled = True
        Me.cb_gwar.Location = New System.Drawing.Point(223, 219)
        Me.cb_gwar.Name = "cb_gwar"
        Me.cb_gwar.Size = New System.Drawing.Size(189, 21)
        Me.cb_gwar.TabIndex = 22
        '
        'inc_haslo
        '
        Me.inc_haslo.BackColor = System.Drawing.SystemColors.Window
        Me.inc_haslo.Location = New System.Drawing.Point(222, 282)
        Me.inc_haslo.MaxLength = 255
        Me.inc_haslo.Name = "inc_haslo"
        Me.inc_haslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.inc_haslo.Size = New System.Drawing.Size(189, 20)
        Me.inc_haslo.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Hasło:"
        '
        'inc_login
        '
        Me.inc_login.BackColor = System.Drawing.SystemColors.Window
        Me.inc_login.Location = New System.Drawing.Point(222, 257)
        Me.inc_login.MaxLength = 255
        Me.inc_login.Name = "inc_login"
        Me.inc_login.Size = New System.Drawing.Size(189, 20)
        Me.inc_login.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 259)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 15)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Login:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 15)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "TORSALIN WebSerwis:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 392)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(165, 15)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Sposób wyboru towarów:"
        '
        'cb_towary
        '
        Me.cb_towary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_towary.FormattingEnabled = True
        Me.cb_towary.Items.AddRange(New Object() {"Formatki własne programu", "Formatki Sfera Insert GT"})
        Me.cb_towary.Location = New System.Drawing.Point(222, 392)
        Me.cb_towary.Name = "cb_towary"
        Me.cb_towary.Size = New System.Drawing.Size(189, 21)
        Me.cb_towary.TabIndex = 34
        '
        'bt_max
        '
        Me.bt_max.Location = New System.Drawing.Point(435, 88)
        Me.bt_max.Name = "bt_max"
        Me.bt_max.Size = New System.Drawing.Size(91, 20)
        Me.bt_max.TabIndex = 11
        Me.bt_max.Text = "Prze&glądaj"
        Me.bt_max.UseVisualStyleBackColor = True
        '
        'tx_max
        '
        Me.tx_max.BackColor = System.Drawing.SystemColors.Window
        Me.tx_max.Location = New System.Drawing.Point(222, 88)
        Me.tx_max.MaxLength = 255
        Me.tx_max.Name = "tx_max"
        Me.tx_max.Size = New System.Drawing.Size(189, 20)
        Me.tx_max.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "MAX Computers Symbol:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 433)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 15)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Domyślna stawka VAT:"
        '
        'tx_stawkavat
        '
        Me.tx_stawkavat.BackColor = System.Drawing.SystemColors.Window
        Me.tx_stawkavat.Enabled = False
        Me.tx_stawkavat.Location = New System.Drawing.Point(222, 432)
        Me.tx_stawkavat.MaxLength = 255
        Me.tx_stawkavat.Name = "tx_stawkavat"
        Me.tx_stawkavat.ReadOnly = True
        Me.tx_stawkavat.Size = New System.Drawing.Size(189, 20)
        Me.tx_stawkavat.TabIndex = 36
        '
        'ch_PrzepisujSymbolDostawcy
        '
        Me.ch_PrzepisujSymbolDostawcy.AutoSize = True
        Me.ch_PrzepisujSymbolDostawcy.Location = New System.Drawing.Point(9, 471)
        Me.ch_PrzepisujSymbolDostawcy.Name = "ch_PrzepisujSymbolDostawcy"
        Me.ch_PrzepisujSymbolDostawcy.Size = New System.Drawing.Size(242, 17)
        Me.ch_PrzepisujSymbolDostawcy.TabIndex = 37
        Me.ch_PrzepisujSymbolDostawcy.Text = "Przepisuj symbol dostawcy do nowego towaru"
        Me.ch_PrzepisujSymbolDostawcy.UseVisualStyleBackColor = True
        '
        'bt_abcdata
        '
        Me.bt_abcdata.Location = New System.Drawing.Point(435, 122)
        Me.bt_abcdata.Name = "bt_abcdata"
        Me.bt_abcdata.Size = New System.Drawing.Size(91, 20)
        Me.bt_abcdata.TabIndex = 14
        Me.bt_abcdata.Text = "Prze&glądaj"
        Me.bt_abcdata.UseVisualStyleBackColor = True
        '
        'tx_abcdata
        '
        Me.tx_abcdata.BackColor = System.Drawing.SystemColors.Window
        Me.tx_abcdata.Location = New System.Drawing.Point(223, 122)
        Me.tx_abcdata.MaxLength = 255
        Me.tx_abcdata.Name = "tx_abcdata"
        Me.tx_abcdata.Size = New System.Drawing.Size(189, 20)
        Me.tx_abcdata.TabIndex = 13
        '
        'lb_AlsoABCData
        '
        Me.lb_AlsoABCData.AutoSize = True
        Me.lb_AlsoABCData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_AlsoABCData.Location = New System.Drawing.Point(12, 124)
        Me.lb_AlsoABCData.Name = "lb_AlsoABCData"
        Me.lb_AlsoABCData.Size = New System.Drawing.Size(97, 15)
        Me.lb_AlsoABCData.TabIndex = 12
        Me.lb_AlsoABCData.Text = "ALSO Symbol:"
        '
        'bt_yamo
        '
        Me.bt_yamo.Location = New System.Drawing.Point(435, 156)
        Me.bt_yamo.Name = "bt_yamo"
        Me.bt_yamo.Size = New System.Drawing.Size(91, 20)
        Me.bt_yamo.TabIndex = 17
        Me.bt_yamo.Text = "Prze&glądaj"
        Me.bt_yamo.UseVisualStyleBackColor = True
        '
        'tx_yamo
        '
        Me.tx_yamo.BackColor = System.Drawing.SystemColors.Window
        Me.tx_yamo.Location = New System.Drawing.Point(222, 156)
        Me.tx_yamo.MaxLength = 255
        Me.tx_yamo.Name = "tx_yamo"
        Me.tx_yamo.Size = New System.Drawing.Size(189, 20)
        Me.tx_yamo.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 15)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "YAMO Symbol:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 310)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(182, 15)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "MaxComputers WebSerwis:"
        '
        'tx_max_link_fs
        '
        Me.tx_max_link_fs.BackColor = System.Drawing.SystemColors.Window
        Me.tx_max_link_fs.Location = New System.Drawing.Point(222, 352)
        Me.tx_max_link_fs.MaxLength = 255
        Me.tx_max_link_fs.Name = "tx_max_link_fs"
        Me.tx_max_link_fs.Size = New System.Drawing.Size(616, 20)
        Me.tx_max_link_fs.TabIndex = 32
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 352)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(169, 15)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Link do pobrania Faktury:"
        '
        'tx_max_link_listaFS
        '
        Me.tx_max_link_listaFS.BackColor = System.Drawing.SystemColors.Window
        Me.tx_max_link_listaFS.Location = New System.Drawing.Point(222, 327)
        Me.tx_max_link_listaFS.MaxLength = 255
        Me.tx_max_link_listaFS.Name = "tx_max_link_listaFS"
        Me.tx_max_link_listaFS.Size = New System.Drawing.Size(616, 20)
        Me.tx_max_link_listaFS.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 329)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(192, 15)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Link do pobrania listy Faktur:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 189)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "AB SA Symbol:"
        '
        'tx_ab
        '
        Me.tx_ab.BackColor = System.Drawing.SystemColors.Window
        Me.tx_ab.Location = New System.Drawing.Point(222, 188)
        Me.tx_ab.MaxLength = 255
        Me.tx_ab.Name = "tx_ab"
        Me.tx_ab.Size = New System.Drawing.Size(189, 20)
        Me.tx_ab.TabIndex = 19
        '
        'bt_AB
        '
        Me.bt_AB.Location = New System.Drawing.Point(435, 187)
        Me.bt_AB.Name = "bt_AB"
        Me.bt_AB.Size = New System.Drawing.Size(91, 20)
        Me.bt_AB.TabIndex = 20
        Me.bt_AB.Text = "Prze&glądaj"
        Me.bt_AB.UseVisualStyleBackColor = True
        '
        'ch_EanDopsiszTowrary
        '
        Me.ch_EanDopsiszTowrary.AutoSize = True
        Me.ch_EanDopsiszTowrary.Location = New System.Drawing.Point(284, 471)
        Me.ch_EanDopsiszTowrary.Name = "ch_EanDopsiszTowrary"
        Me.ch_EanDopsiszTowrary.Size = New System.Drawing.Size(281, 17)
        Me.ch_EanDopsiszTowrary.TabIndex = 38
        Me.ch_EanDopsiszTowrary.Text = "Kopiuj\Uzupełnij kod kreskowy dodawanych towarów"
        Me.ch_EanDopsiszTowrary.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(579, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 15)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "(Dawne ABC Data)"
        '
        'ch_EanMapujTowary
        '
        Me.ch_EanMapujTowary.AutoSize = True
        Me.ch_EanMapujTowary.Location = New System.Drawing.Point(571, 471)
        Me.ch_EanMapujTowary.Name = "ch_EanMapujTowary"
        Me.ch_EanMapujTowary.Size = New System.Drawing.Size(232, 17)
        Me.ch_EanMapujTowary.TabIndex = 42
        Me.ch_EanMapujTowary.Text = "Mapuj towary najpierw przez EAN jak się da"
        Me.ch_EanMapujTowary.UseVisualStyleBackColor = True
        '
        'konfiguracja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 529)
        Me.Controls.Add(Me.ch_EanMapujTowary)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ch_EanDopsiszTowrary)
        Me.Controls.Add(Me.bt_AB)
        Me.Controls.Add(Me.tx_ab)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.tx_max_link_fs)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.tx_max_link_listaFS)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.bt_yamo)
        Me.Controls.Add(Me.tx_yamo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.bt_abcdata)
        Me.Controls.Add(Me.tx_abcdata)
        Me.Controls.Add(Me.lb_AlsoABCData)
        Me.Controls.Add(Me.ch_PrzepisujSymbolDostawcy)
        Me.Controls.Add(Me.tx_stawkavat)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.bt_max)
        Me.Controls.Add(Me.tx_max)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cb_towary)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.inc_haslo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.inc_login)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cb_gwar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bt_Action)
        Me.Controls.Add(Me.tx_action)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.bt_torsalin)
        Me.Controls.Add(Me.tx_torsalin)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bt_anuluj)
        Me.Controls.Add(Me.bt_ZapiszKonfig)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "konfiguracja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konfiguracja ustawień programu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bt_ZapiszKonfig As System.Windows.Forms.Button
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tx_torsalin As System.Windows.Forms.TextBox
    Friend WithEvents bt_torsalin As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tx_action As System.Windows.Forms.TextBox
    Friend WithEvents bt_Action As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_gwar As System.Windows.Forms.ComboBox
    Friend WithEvents inc_haslo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents inc_login As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb_towary As System.Windows.Forms.ComboBox
    Friend WithEvents bt_max As System.Windows.Forms.Button
    Friend WithEvents tx_max As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tx_stawkavat As System.Windows.Forms.TextBox
    Friend WithEvents ch_PrzepisujSymbolDostawcy As CheckBox
    Friend WithEvents bt_abcdata As Button
    Friend WithEvents tx_abcdata As TextBox
    Friend WithEvents lb_AlsoABCData As Label
    Friend WithEvents bt_yamo As Button
    Friend WithEvents tx_yamo As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents tx_max_link_fs As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents tx_max_link_listaFS As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents tx_ab As TextBox
    Friend WithEvents bt_AB As Button
    Friend WithEvents ch_EanDopsiszTowrary As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ch_EanMapujTowary As CheckBox
End Class
