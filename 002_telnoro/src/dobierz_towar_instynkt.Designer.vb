<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dobierz_towar_instynkt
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dobierz_towar_instynkt))
        Me.tw_gw_init = New System.Windows.Forms.TextBox()
        Me.sb_temp = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.sb_cena = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.sb_nazwa = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.zw_cena = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.zw_symbol = New System.Windows.Forms.TextBox()
        Me.zw_nazwa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.new_towar = New System.Windows.Forms.Button()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.TT1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sb_symbol = New System.Windows.Forms.TextBox()
        Me.sb_symbol_ins = New System.Windows.Forms.ListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.sb_jpk_gtu = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.sb_mpp = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'tw_gw_init
        '
        Me.tw_gw_init.Enabled = False
        Me.tw_gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tw_gw_init.Location = New System.Drawing.Point(535, 96)
        Me.tw_gw_init.MaxLength = 20
        Me.tw_gw_init.Name = "tw_gw_init"
        Me.tw_gw_init.ReadOnly = True
        Me.tw_gw_init.Size = New System.Drawing.Size(42, 21)
        Me.tw_gw_init.TabIndex = 12
        Me.tw_gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tw_gw_init.Visible = False
        '
        'sb_temp
        '
        Me.sb_temp.AutoSize = True
        Me.sb_temp.Location = New System.Drawing.Point(405, 156)
        Me.sb_temp.Name = "sb_temp"
        Me.sb_temp.Size = New System.Drawing.Size(144, 17)
        Me.sb_temp.TabIndex = 2
        Me.sb_temp.Text = "&Tymczasowe powiązanie"
        Me.sb_temp.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(12, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Towar w Subiekcie"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(276, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "PLN"
        '
        'sb_cena
        '
        Me.sb_cena.Enabled = False
        Me.sb_cena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.sb_cena.Location = New System.Drawing.Point(140, 199)
        Me.sb_cena.MaxLength = 20
        Me.sb_cena.Name = "sb_cena"
        Me.sb_cena.ReadOnly = True
        Me.sb_cena.Size = New System.Drawing.Size(130, 21)
        Me.sb_cena.TabIndex = 6
        Me.sb_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 202)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Cena Subiekt:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Nazwa Subiekt:"
        '
        'sb_nazwa
        '
        Me.sb_nazwa.Enabled = False
        Me.sb_nazwa.Location = New System.Drawing.Point(140, 176)
        Me.sb_nazwa.MaxLength = 50
        Me.sb_nazwa.Name = "sb_nazwa"
        Me.sb_nazwa.ReadOnly = True
        Me.sb_nazwa.Size = New System.Drawing.Size(626, 20)
        Me.sb_nazwa.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Symbol Subiekt:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Maroon
        Me.Label7.Location = New System.Drawing.Point(12, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(156, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Towar u dostawcy:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(276, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "PLN"
        '
        'zw_cena
        '
        Me.zw_cena.Enabled = False
        Me.zw_cena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.zw_cena.Location = New System.Drawing.Point(140, 83)
        Me.zw_cena.MaxLength = 20
        Me.zw_cena.Name = "zw_cena"
        Me.zw_cena.ReadOnly = True
        Me.zw_cena.Size = New System.Drawing.Size(130, 21)
        Me.zw_cena.TabIndex = 19
        Me.zw_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Cena zakupu:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 15)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Nazwa:"
        '
        'zw_symbol
        '
        Me.zw_symbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.zw_symbol.Enabled = False
        Me.zw_symbol.Location = New System.Drawing.Point(140, 38)
        Me.zw_symbol.MaxLength = 20
        Me.zw_symbol.Name = "zw_symbol"
        Me.zw_symbol.ReadOnly = True
        Me.zw_symbol.Size = New System.Drawing.Size(224, 20)
        Me.zw_symbol.TabIndex = 15
        '
        'zw_nazwa
        '
        Me.zw_nazwa.Enabled = False
        Me.zw_nazwa.Location = New System.Drawing.Point(140, 60)
        Me.zw_nazwa.MaxLength = 50
        Me.zw_nazwa.Name = "zw_nazwa"
        Me.zw_nazwa.ReadOnly = True
        Me.zw_nazwa.Size = New System.Drawing.Size(626, 20)
        Me.zw_nazwa.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Symbol:"
        '
        'new_towar
        '
        Me.new_towar.Location = New System.Drawing.Point(15, 284)
        Me.new_towar.Name = "new_towar"
        Me.new_towar.Size = New System.Drawing.Size(97, 24)
        Me.new_towar.TabIndex = 12
        Me.new_towar.Text = "&Nowy Towar"
        Me.new_towar.UseVisualStyleBackColor = True
        '
        'bt_anuluj
        '
        Me.bt_anuluj.Location = New System.Drawing.Point(437, 306)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(83, 28)
        Me.bt_anuluj.TabIndex = 14
        Me.bt_anuluj.Text = "&Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'bt_ok
        '
        Me.bt_ok.Location = New System.Drawing.Point(234, 306)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(83, 28)
        Me.bt_ok.TabIndex = 13
        Me.bt_ok.Text = "&Zatwierdź"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'TT1
        '
        Me.TT1.IsBalloon = True
        '
        'sb_symbol
        '
        Me.sb_symbol.Location = New System.Drawing.Point(140, 154)
        Me.sb_symbol.Name = "sb_symbol"
        Me.sb_symbol.Size = New System.Drawing.Size(242, 20)
        Me.sb_symbol.TabIndex = 1
        '
        'sb_symbol_ins
        '
        Me.sb_symbol_ins.FormattingEnabled = True
        Me.sb_symbol_ins.HorizontalScrollbar = True
        Me.sb_symbol_ins.Location = New System.Drawing.Point(405, 224)
        Me.sb_symbol_ins.Name = "sb_symbol_ins"
        Me.sb_symbol_ins.Size = New System.Drawing.Size(242, 17)
        Me.sb_symbol_ins.TabIndex = 15
        Me.sb_symbol_ins.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 226)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 15)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "JPK-GTU:"
        '
        'sb_jpk_gtu
        '
        Me.sb_jpk_gtu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sb_jpk_gtu.Enabled = False
        Me.sb_jpk_gtu.FormattingEnabled = True
        Me.sb_jpk_gtu.Items.AddRange(New Object() {"(nie wymaga oznaczenia)", "01 - Napoje alkoholowe", "02 - Paliwa", "03 - Oleje opałowe", "04 - Wyroby tytoniowe", "05 - Odpady", "06 - Urządzenia elektroniczne oraz części i materiały", "07 - Pojazdy oraz cześci samochodowe", "08 - Metale szlachetne oraz nieszlachetne", "09 - Leki i wyroby medyczne", "10 - Budynki, budowle i grunty", "11 - Usługi przenoszenia uprawnień do emisji gazów", "12 - Usługi niematerialne", "13 - Usługi transportowe i magazynowe"})
        Me.sb_jpk_gtu.Location = New System.Drawing.Point(140, 224)
        Me.sb_jpk_gtu.Name = "sb_jpk_gtu"
        Me.sb_jpk_gtu.Size = New System.Drawing.Size(242, 21)
        Me.sb_jpk_gtu.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 15)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "MPP:"
        '
        'sb_mpp
        '
        Me.sb_mpp.AutoSize = True
        Me.sb_mpp.Checked = True
        Me.sb_mpp.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.sb_mpp.Enabled = False
        Me.sb_mpp.Location = New System.Drawing.Point(140, 251)
        Me.sb_mpp.Name = "sb_mpp"
        Me.sb_mpp.Size = New System.Drawing.Size(112, 17)
        Me.sb_mpp.TabIndex = 11
        Me.sb_mpp.Text = "Podlega pod &MPP"
        Me.sb_mpp.ThreeState = True
        Me.sb_mpp.UseVisualStyleBackColor = True
        '
        'dobierz_towar_instynkt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 357)
        Me.Controls.Add(Me.sb_mpp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.sb_jpk_gtu)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.sb_symbol_ins)
        Me.Controls.Add(Me.sb_symbol)
        Me.Controls.Add(Me.tw_gw_init)
        Me.Controls.Add(Me.sb_temp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.sb_cena)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.sb_nazwa)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.zw_cena)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.zw_symbol)
        Me.Controls.Add(Me.zw_nazwa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.new_towar)
        Me.Controls.Add(Me.bt_anuluj)
        Me.Controls.Add(Me.bt_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "dobierz_towar_instynkt"
        Me.Text = "Wybierz powiązanie towarów"
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents tw_gw_init As System.Windows.Forms.TextBox
    Friend WithEvents sb_temp As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sb_cena As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents sb_nazwa As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents zw_cena As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents zw_symbol As System.Windows.Forms.TextBox
    Friend WithEvents zw_nazwa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents new_towar As System.Windows.Forms.Button
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents TT1 As System.Windows.Forms.ToolTip
    Friend WithEvents sb_symbol As System.Windows.Forms.TextBox
    Friend WithEvents sb_symbol_ins As System.Windows.Forms.ListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents sb_jpk_gtu As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents sb_mpp As System.Windows.Forms.CheckBox
End Class
