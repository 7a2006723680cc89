<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_NowyTowar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_NowyTowar))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmb_Vat = New System.Windows.Forms.ComboBox()
        Me.tx_nazwa = New System.Windows.Forms.TextBox()
        Me.tx_symbol = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tx_jm = New System.Windows.Forms.TextBox()
        Me.tx_zakup = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tx_zakup_init = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tx_NazwaZw = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tx_gw_init = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tx_SymbolZW = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmb_jpk_gtu = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ch_mpp = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lb_EanZw = New System.Windows.Forms.Label()
        Me.tx_EanZw = New System.Windows.Forms.TextBox()
        Me.pb_gtu = New System.Windows.Forms.PictureBox()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.cmb_RodzajTowaru = New System.Windows.Forms.ComboBox()
        CType(Me.pb_gtu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Symbol:"
        '
        'cmb_Vat
        '
        Me.cmb_Vat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Vat.FormattingEnabled = True
        Me.cmb_Vat.Location = New System.Drawing.Point(163, 203)
        Me.cmb_Vat.Name = "cmb_Vat"
        Me.cmb_Vat.Size = New System.Drawing.Size(83, 21)
        Me.cmb_Vat.TabIndex = 13
        '
        'tx_nazwa
        '
        Me.tx_nazwa.Location = New System.Drawing.Point(163, 113)
        Me.tx_nazwa.MaxLength = 50
        Me.tx_nazwa.Name = "tx_nazwa"
        Me.tx_nazwa.Size = New System.Drawing.Size(437, 20)
        Me.tx_nazwa.TabIndex = 4
        '
        'tx_symbol
        '
        Me.tx_symbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_symbol.Location = New System.Drawing.Point(163, 83)
        Me.tx_symbol.MaxLength = 20
        Me.tx_symbol.Name = "tx_symbol"
        Me.tx_symbol.Size = New System.Drawing.Size(224, 20)
        Me.tx_symbol.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nazwa:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Jednostka miary:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(35, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Cena zakupu:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "VAT:"
        '
        'tx_jm
        '
        Me.tx_jm.Location = New System.Drawing.Point(163, 143)
        Me.tx_jm.MaxLength = 10
        Me.tx_jm.Name = "tx_jm"
        Me.tx_jm.Size = New System.Drawing.Size(83, 20)
        Me.tx_jm.TabIndex = 6
        '
        'tx_zakup
        '
        Me.tx_zakup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_zakup.Location = New System.Drawing.Point(163, 174)
        Me.tx_zakup.MaxLength = 20
        Me.tx_zakup.Name = "tx_zakup"
        Me.tx_zakup.Size = New System.Drawing.Size(130, 21)
        Me.tx_zakup.TabIndex = 10
        Me.tx_zakup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(295, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "PLN"
        '
        'tx_zakup_init
        '
        Me.tx_zakup_init.Location = New System.Drawing.Point(341, 237)
        Me.tx_zakup_init.Name = "tx_zakup_init"
        Me.tx_zakup_init.ReadOnly = True
        Me.tx_zakup_init.Size = New System.Drawing.Size(100, 20)
        Me.tx_zakup_init.TabIndex = 17
        Me.tx_zakup_init.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(35, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 15)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Nazwa zewn:"
        '
        'tx_NazwaZw
        '
        Me.tx_NazwaZw.Location = New System.Drawing.Point(163, 25)
        Me.tx_NazwaZw.MaxLength = 50
        Me.tx_NazwaZw.Name = "tx_NazwaZw"
        Me.tx_NazwaZw.ReadOnly = True
        Me.tx_NazwaZw.Size = New System.Drawing.Size(437, 20)
        Me.tx_NazwaZw.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(35, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Gwarancja:"
        '
        'tx_gw_init
        '
        Me.tx_gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_gw_init.Location = New System.Drawing.Point(163, 234)
        Me.tx_gw_init.MaxLength = 20
        Me.tx_gw_init.Name = "tx_gw_init"
        Me.tx_gw_init.Size = New System.Drawing.Size(83, 21)
        Me.tx_gw_init.TabIndex = 15
        Me.tx_gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(252, 237)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 15)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "miesięcy"
        '
        'tx_SymbolZW
        '
        Me.tx_SymbolZW.Location = New System.Drawing.Point(163, 51)
        Me.tx_SymbolZW.MaxLength = 50
        Me.tx_SymbolZW.Name = "tx_SymbolZW"
        Me.tx_SymbolZW.ReadOnly = True
        Me.tx_SymbolZW.Size = New System.Drawing.Size(437, 20)
        Me.tx_SymbolZW.TabIndex = 27
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(35, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 15)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Symbol zewn:"
        '
        'cmb_jpk_gtu
        '
        Me.cmb_jpk_gtu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_jpk_gtu.FormattingEnabled = True
        Me.cmb_jpk_gtu.Items.AddRange(New Object() {"(nie wymaga oznaczenia)", "01 - Napoje alkoholowe", "02 - Paliwa", "03 - Oleje opałowe", "04 - Wyroby tytoniowe", "05 - Odpady", "06 - Urządzenia elektroniczne oraz części i materiały", "07 - Pojazdy oraz cześci samochodowe", "08 - Metale szlachetne oraz nieszlachetne", "09 - Leki i wyroby medyczne", "10 - Budynki, budowle i grunty", "11 - Usługi przenoszenia uprawnień do emisji gazów", "12 - Usługi niematerialne", "13 - Usługi transportowe i magazynowe"})
        Me.cmb_jpk_gtu.Location = New System.Drawing.Point(163, 263)
        Me.cmb_jpk_gtu.Name = "cmb_jpk_gtu"
        Me.cmb_jpk_gtu.Size = New System.Drawing.Size(242, 21)
        Me.cmb_jpk_gtu.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(35, 264)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 15)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "JPK-GTU:"
        '
        'ch_mpp
        '
        Me.ch_mpp.AutoSize = True
        Me.ch_mpp.Location = New System.Drawing.Point(488, 265)
        Me.ch_mpp.Name = "ch_mpp"
        Me.ch_mpp.Size = New System.Drawing.Size(112, 17)
        Me.ch_mpp.TabIndex = 21
        Me.ch_mpp.Text = "Podlega pod &MPP"
        Me.ch_mpp.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(432, 264)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 15)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "MPP:"
        '
        'lb_EanZw
        '
        Me.lb_EanZw.AutoSize = True
        Me.lb_EanZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_EanZw.Location = New System.Drawing.Point(288, 144)
        Me.lb_EanZw.Name = "lb_EanZw"
        Me.lb_EanZw.Size = New System.Drawing.Size(38, 15)
        Me.lb_EanZw.TabIndex = 7
        Me.lb_EanZw.Text = "EAN:"
        '
        'tx_EanZw
        '
        Me.tx_EanZw.Location = New System.Drawing.Point(332, 143)
        Me.tx_EanZw.MaxLength = 50
        Me.tx_EanZw.Name = "tx_EanZw"
        Me.tx_EanZw.ReadOnly = True
        Me.tx_EanZw.Size = New System.Drawing.Size(268, 20)
        Me.tx_EanZw.TabIndex = 8
        '
        'pb_gtu
        '
        Me.pb_gtu.Image = Global.telnoro.My.Resources.Resources.warning_icon_24x24
        Me.pb_gtu.Location = New System.Drawing.Point(132, 265)
        Me.pb_gtu.Name = "pb_gtu"
        Me.pb_gtu.Size = New System.Drawing.Size(20, 20)
        Me.pb_gtu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_gtu.TabIndex = 21
        Me.pb_gtu.TabStop = False
        Me.pb_gtu.Visible = False
        '
        'bt_anuluj
        '
        Me.bt_anuluj.Image = Global.telnoro.My.Resources.Resources.Delete_16x16
        Me.bt_anuluj.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_anuluj.Location = New System.Drawing.Point(403, 299)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(83, 28)
        Me.bt_anuluj.TabIndex = 23
        Me.bt_anuluj.Text = "&Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'bt_ok
        '
        Me.bt_ok.Image = Global.telnoro.My.Resources.Resources.Check_16x16
        Me.bt_ok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_ok.Location = New System.Drawing.Point(162, 299)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(83, 28)
        Me.bt_ok.TabIndex = 22
        Me.bt_ok.Text = "&Zatwierdź"
        Me.bt_ok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'cmb_RodzajTowaru
        '
        Me.cmb_RodzajTowaru.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_RodzajTowaru.FormattingEnabled = True
        Me.cmb_RodzajTowaru.Items.AddRange(New Object() {"Towar", "Usługa", "Komplet", "Opakowanie"})
        Me.cmb_RodzajTowaru.Location = New System.Drawing.Point(415, 82)
        Me.cmb_RodzajTowaru.Name = "cmb_RodzajTowaru"
        Me.cmb_RodzajTowaru.Size = New System.Drawing.Size(121, 21)
        Me.cmb_RodzajTowaru.TabIndex = 2
        '
        'fm_NowyTowar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 339)
        Me.Controls.Add(Me.cmb_RodzajTowaru)
        Me.Controls.Add(Me.lb_EanZw)
        Me.Controls.Add(Me.tx_EanZw)
        Me.Controls.Add(Me.pb_gtu)
        Me.Controls.Add(Me.ch_mpp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmb_jpk_gtu)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tx_SymbolZW)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.tx_gw_init)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.tx_NazwaZw)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.tx_zakup_init)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.bt_anuluj)
        Me.Controls.Add(Me.tx_zakup)
        Me.Controls.Add(Me.tx_jm)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tx_symbol)
        Me.Controls.Add(Me.tx_nazwa)
        Me.Controls.Add(Me.cmb_Vat)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "fm_NowyTowar"
        Me.Text = "Dodawanie nowego towaru"
        CType(Me.pb_gtu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents bt_ok As Button
    Friend WithEvents cmb_Vat As ComboBox
    Friend WithEvents tx_nazwa As TextBox
    Friend WithEvents tx_symbol As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tx_jm As TextBox
    Friend WithEvents tx_zakup As TextBox
    Friend WithEvents bt_anuluj As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents tx_zakup_init As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents tx_NazwaZw As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents tx_gw_init As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents tx_SymbolZW As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmb_jpk_gtu As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ch_mpp As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents pb_gtu As PictureBox
    Friend WithEvents lb_EanZw As Label
    Friend WithEvents tx_EanZw As TextBox
    Friend WithEvents cmb_RodzajTowaru As ComboBox
End Class
