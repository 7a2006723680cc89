<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class nowy_towar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(nowy_towar))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.cmb_Vat = New System.Windows.Forms.ComboBox()
        Me.tx_nazwa = New System.Windows.Forms.TextBox()
        Me.tx_symbol = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tx_jm = New System.Windows.Forms.TextBox()
        Me.tx_zakup = New System.Windows.Forms.TextBox()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tx_zakup_init = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tx_nazwaz = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tx_gw_init = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tx_symbolz = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmb_jpk_gtu = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.sb_mpp = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pb_gtu = New System.Windows.Forms.PictureBox()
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
        'bt_ok
        '
        Me.bt_ok.Location = New System.Drawing.Point(162, 299)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(83, 28)
        Me.bt_ok.TabIndex = 19
        Me.bt_ok.Text = "&Zatwierdź"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'cmb_Vat
        '
        Me.cmb_Vat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Vat.FormattingEnabled = True
        Me.cmb_Vat.Location = New System.Drawing.Point(163, 203)
        Me.cmb_Vat.Name = "cmb_Vat"
        Me.cmb_Vat.Size = New System.Drawing.Size(83, 21)
        Me.cmb_Vat.TabIndex = 11
        '
        'tx_nazwa
        '
        Me.tx_nazwa.Location = New System.Drawing.Point(163, 113)
        Me.tx_nazwa.MaxLength = 50
        Me.tx_nazwa.Name = "tx_nazwa"
        Me.tx_nazwa.Size = New System.Drawing.Size(437, 20)
        Me.tx_nazwa.TabIndex = 3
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
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nazwa:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Jednostka miary:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(35, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Cena zakupu:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "VAT:"
        '
        'tx_jm
        '
        Me.tx_jm.Location = New System.Drawing.Point(163, 143)
        Me.tx_jm.MaxLength = 10
        Me.tx_jm.Name = "tx_jm"
        Me.tx_jm.Size = New System.Drawing.Size(83, 20)
        Me.tx_jm.TabIndex = 5
        '
        'tx_zakup
        '
        Me.tx_zakup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_zakup.Location = New System.Drawing.Point(163, 174)
        Me.tx_zakup.MaxLength = 20
        Me.tx_zakup.Name = "tx_zakup"
        Me.tx_zakup.Size = New System.Drawing.Size(130, 21)
        Me.tx_zakup.TabIndex = 7
        Me.tx_zakup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bt_anuluj
        '
        Me.bt_anuluj.Location = New System.Drawing.Point(403, 299)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(83, 28)
        Me.bt_anuluj.TabIndex = 20
        Me.bt_anuluj.Text = "&Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(295, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "PLN"
        '
        'tx_zakup_init
        '
        Me.tx_zakup_init.Location = New System.Drawing.Point(386, 168)
        Me.tx_zakup_init.Name = "tx_zakup_init"
        Me.tx_zakup_init.ReadOnly = True
        Me.tx_zakup_init.Size = New System.Drawing.Size(100, 20)
        Me.tx_zakup_init.TabIndex = 9
        Me.tx_zakup_init.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(35, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 15)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Nazwa zewn:"
        '
        'tx_nazwaz
        '
        Me.tx_nazwaz.Location = New System.Drawing.Point(163, 25)
        Me.tx_nazwaz.MaxLength = 50
        Me.tx_nazwaz.Name = "tx_nazwaz"
        Me.tx_nazwaz.ReadOnly = True
        Me.tx_nazwaz.Size = New System.Drawing.Size(437, 20)
        Me.tx_nazwaz.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(35, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 15)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Gwarancja:"
        '
        'tx_gw_init
        '
        Me.tx_gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_gw_init.Location = New System.Drawing.Point(163, 234)
        Me.tx_gw_init.MaxLength = 20
        Me.tx_gw_init.Name = "tx_gw_init"
        Me.tx_gw_init.Size = New System.Drawing.Size(83, 21)
        Me.tx_gw_init.TabIndex = 13
        Me.tx_gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(252, 237)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 15)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "miesięcy"
        '
        'tx_symbolz
        '
        Me.tx_symbolz.Location = New System.Drawing.Point(163, 51)
        Me.tx_symbolz.MaxLength = 50
        Me.tx_symbolz.Name = "tx_symbolz"
        Me.tx_symbolz.ReadOnly = True
        Me.tx_symbolz.Size = New System.Drawing.Size(437, 20)
        Me.tx_symbolz.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(35, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 15)
        Me.Label10.TabIndex = 20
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
        Me.cmb_jpk_gtu.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(35, 264)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 15)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "JPK-GTU:"
        '
        'sb_mpp
        '
        Me.sb_mpp.AutoSize = True
        Me.sb_mpp.Location = New System.Drawing.Point(488, 265)
        Me.sb_mpp.Name = "sb_mpp"
        Me.sb_mpp.Size = New System.Drawing.Size(112, 17)
        Me.sb_mpp.TabIndex = 18
        Me.sb_mpp.Text = "Podlega pod &MPP"
        Me.sb_mpp.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(432, 264)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 15)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "MPP:"
        '
        'pb_gtu
        '
        Me.pb_gtu.Image = My.Resources.Resources.warning_icon_24x24
        Me.pb_gtu.Location = New System.Drawing.Point(132, 265)
        Me.pb_gtu.Name = "pb_gtu"
        Me.pb_gtu.Size = New System.Drawing.Size(20, 20)
        Me.pb_gtu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_gtu.TabIndex = 21
        Me.pb_gtu.TabStop = False
        Me.pb_gtu.Visible = False
        '
        'nowy_towar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 339)
        Me.Controls.Add(Me.pb_gtu)
        Me.Controls.Add(Me.sb_mpp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmb_jpk_gtu)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tx_symbolz)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.tx_gw_init)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.tx_nazwaz)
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
        Me.Name = "nowy_towar"
        Me.Text = "Dodawanie nowego towaru"
        CType(Me.pb_gtu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents cmb_Vat As System.Windows.Forms.ComboBox
    Friend WithEvents tx_nazwa As System.Windows.Forms.TextBox
    Friend WithEvents tx_symbol As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tx_jm As System.Windows.Forms.TextBox
    Friend WithEvents tx_zakup As System.Windows.Forms.TextBox
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tx_zakup_init As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tx_nazwaz As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tx_gw_init As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tx_symbolz As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmb_jpk_gtu As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents sb_mpp As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents pb_gtu As PictureBox
End Class
