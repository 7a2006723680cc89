Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_DobierzTtowarInstynkt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_DobierzTtowarInstynkt))
        Me.tx_gw_init = New System.Windows.Forms.TextBox()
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
        Me.tx_CenaTwZw = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lb_NazwaTwZw = New System.Windows.Forms.Label()
        Me.tx_SymbolTwZw = New System.Windows.Forms.TextBox()
        Me.tx_NazwaTwZw = New System.Windows.Forms.TextBox()
        Me.lb_SymbolTw = New System.Windows.Forms.Label()
        Me.TT1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sb_symbol = New System.Windows.Forms.TextBox()
        Me.sb_symbol_ins = New System.Windows.Forms.ListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.sb_jpk_gtu = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.sb_mpp = New System.Windows.Forms.CheckBox()
        Me.lb_EanTwZw = New System.Windows.Forms.Label()
        Me.tx_EanTwZw = New System.Windows.Forms.TextBox()
        Me.lb_WiecejPasujacychTowarow = New System.Windows.Forms.Label()
        Me.bt_NowyTowar = New System.Windows.Forms.Button()
        Me.bt_Anuluj = New System.Windows.Forms.Button()
        Me.bt_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tx_gw_init
        '
        Me.tx_gw_init.Enabled = False
        Me.tx_gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_gw_init.Location = New System.Drawing.Point(535, 96)
        Me.tx_gw_init.MaxLength = 20
        Me.tx_gw_init.Name = "tx_gw_init"
        Me.tx_gw_init.ReadOnly = True
        Me.tx_gw_init.Size = New System.Drawing.Size(42, 21)
        Me.tx_gw_init.TabIndex = 26
        Me.tx_gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tx_gw_init.Visible = False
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
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Towar u dostawcy:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(276, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "PLN"
        '
        'tx_CenaTwZw
        '
        Me.tx_CenaTwZw.Enabled = False
        Me.tx_CenaTwZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tx_CenaTwZw.Location = New System.Drawing.Point(140, 83)
        Me.tx_CenaTwZw.MaxLength = 20
        Me.tx_CenaTwZw.Name = "tx_CenaTwZw"
        Me.tx_CenaTwZw.ReadOnly = True
        Me.tx_CenaTwZw.Size = New System.Drawing.Size(130, 21)
        Me.tx_CenaTwZw.TabIndex = 24
        Me.tx_CenaTwZw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Cena zakupu:"
        '
        'lb_NazwaTwZw
        '
        Me.lb_NazwaTwZw.AutoSize = True
        Me.lb_NazwaTwZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_NazwaTwZw.Location = New System.Drawing.Point(12, 61)
        Me.lb_NazwaTwZw.Name = "lb_NazwaTwZw"
        Me.lb_NazwaTwZw.Size = New System.Drawing.Size(54, 15)
        Me.lb_NazwaTwZw.TabIndex = 21
        Me.lb_NazwaTwZw.Text = "Nazwa:"
        '
        'tx_SymbolTwZw
        '
        Me.tx_SymbolTwZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_SymbolTwZw.Enabled = False
        Me.tx_SymbolTwZw.Location = New System.Drawing.Point(140, 38)
        Me.tx_SymbolTwZw.MaxLength = 20
        Me.tx_SymbolTwZw.Name = "tx_SymbolTwZw"
        Me.tx_SymbolTwZw.ReadOnly = True
        Me.tx_SymbolTwZw.Size = New System.Drawing.Size(224, 20)
        Me.tx_SymbolTwZw.TabIndex = 18
        '
        'tx_NazwaTwZw
        '
        Me.tx_NazwaTwZw.Enabled = False
        Me.tx_NazwaTwZw.Location = New System.Drawing.Point(140, 60)
        Me.tx_NazwaTwZw.MaxLength = 50
        Me.tx_NazwaTwZw.Name = "tx_NazwaTwZw"
        Me.tx_NazwaTwZw.ReadOnly = True
        Me.tx_NazwaTwZw.Size = New System.Drawing.Size(626, 20)
        Me.tx_NazwaTwZw.TabIndex = 22
        '
        'lb_SymbolTw
        '
        Me.lb_SymbolTw.AutoSize = True
        Me.lb_SymbolTw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_SymbolTw.Location = New System.Drawing.Point(12, 39)
        Me.lb_SymbolTw.Name = "lb_SymbolTw"
        Me.lb_SymbolTw.Size = New System.Drawing.Size(58, 15)
        Me.lb_SymbolTw.TabIndex = 17
        Me.lb_SymbolTw.Text = "Symbol:"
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
        'lb_EanTwZw
        '
        Me.lb_EanTwZw.AutoSize = True
        Me.lb_EanTwZw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_EanTwZw.Location = New System.Drawing.Point(402, 39)
        Me.lb_EanTwZw.Name = "lb_EanTwZw"
        Me.lb_EanTwZw.Size = New System.Drawing.Size(38, 15)
        Me.lb_EanTwZw.TabIndex = 19
        Me.lb_EanTwZw.Text = "EAN:"
        '
        'tx_EanTwZw
        '
        Me.tx_EanTwZw.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tx_EanTwZw.Enabled = False
        Me.tx_EanTwZw.Location = New System.Drawing.Point(446, 38)
        Me.tx_EanTwZw.MaxLength = 20
        Me.tx_EanTwZw.Name = "tx_EanTwZw"
        Me.tx_EanTwZw.ReadOnly = True
        Me.tx_EanTwZw.Size = New System.Drawing.Size(224, 20)
        Me.tx_EanTwZw.TabIndex = 20
        '
        'lb_WiecejPasujacychTowarow
        '
        Me.lb_WiecejPasujacychTowarow.AutoSize = True
        Me.lb_WiecejPasujacychTowarow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_WiecejPasujacychTowarow.ForeColor = System.Drawing.Color.OrangeRed
        Me.lb_WiecejPasujacychTowarow.Location = New System.Drawing.Point(370, 125)
        Me.lb_WiecejPasujacychTowarow.Name = "lb_WiecejPasujacychTowarow"
        Me.lb_WiecejPasujacychTowarow.Size = New System.Drawing.Size(396, 16)
        Me.lb_WiecejPasujacychTowarow.TabIndex = 27
        Me.lb_WiecejPasujacychTowarow.Text = "Znaleziono więcej pasujących towarów. Wybierz ręcznie."
        Me.lb_WiecejPasujacychTowarow.Visible = False
        '
        'bt_NowyTowar
        '
        Me.bt_NowyTowar.Image = My.Resources.Resources.New_16x16
        Me.bt_NowyTowar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_NowyTowar.Location = New System.Drawing.Point(15, 284)
        Me.bt_NowyTowar.Name = "bt_NowyTowar"
        Me.bt_NowyTowar.Size = New System.Drawing.Size(97, 24)
        Me.bt_NowyTowar.TabIndex = 12
        Me.bt_NowyTowar.Text = "&Nowy Towar"
        Me.bt_NowyTowar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_NowyTowar.UseVisualStyleBackColor = True
        '
        'bt_Anuluj
        '
        Me.bt_Anuluj.Image = My.Resources.Resources.Delete_16x16
        Me.bt_Anuluj.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_Anuluj.Location = New System.Drawing.Point(437, 306)
        Me.bt_Anuluj.Name = "bt_Anuluj"
        Me.bt_Anuluj.Size = New System.Drawing.Size(83, 28)
        Me.bt_Anuluj.TabIndex = 14
        Me.bt_Anuluj.Text = "&Anuluj"
        Me.bt_Anuluj.UseVisualStyleBackColor = True
        '
        'bt_OK
        '
        Me.bt_OK.Image = My.Resources.Resources.Check_16x16
        Me.bt_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_OK.Location = New System.Drawing.Point(234, 306)
        Me.bt_OK.Name = "bt_OK"
        Me.bt_OK.Size = New System.Drawing.Size(83, 28)
        Me.bt_OK.TabIndex = 13
        Me.bt_OK.Text = "&Zatwierdź"
        Me.bt_OK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_OK.UseVisualStyleBackColor = True
        '
        'fm_DobierzTtowarInstynkt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 357)
        Me.Controls.Add(Me.lb_WiecejPasujacychTowarow)
        Me.Controls.Add(Me.tx_EanTwZw)
        Me.Controls.Add(Me.lb_EanTwZw)
        Me.Controls.Add(Me.sb_mpp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.sb_jpk_gtu)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.sb_symbol_ins)
        Me.Controls.Add(Me.sb_symbol)
        Me.Controls.Add(Me.tx_gw_init)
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
        Me.Controls.Add(Me.tx_CenaTwZw)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lb_NazwaTwZw)
        Me.Controls.Add(Me.tx_SymbolTwZw)
        Me.Controls.Add(Me.tx_NazwaTwZw)
        Me.Controls.Add(Me.lb_SymbolTw)
        Me.Controls.Add(Me.bt_NowyTowar)
        Me.Controls.Add(Me.bt_Anuluj)
        Me.Controls.Add(Me.bt_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "fm_DobierzTtowarInstynkt"
        Me.Text = "Wybierz powiązanie towarów"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tx_gw_init As System.Windows.Forms.TextBox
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
    Friend WithEvents tx_CenaTwZw As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lb_NazwaTwZw As System.Windows.Forms.Label
    Friend WithEvents tx_SymbolTwZw As System.Windows.Forms.TextBox
    Friend WithEvents tx_NazwaTwZw As System.Windows.Forms.TextBox
    Friend WithEvents lb_SymbolTw As System.Windows.Forms.Label
    Friend WithEvents bt_NowyTowar As System.Windows.Forms.Button
    Friend WithEvents bt_Anuluj As System.Windows.Forms.Button
    Friend WithEvents bt_OK As System.Windows.Forms.Button
    Friend WithEvents TT1 As System.Windows.Forms.ToolTip
    Friend WithEvents sb_symbol As System.Windows.Forms.TextBox
    Friend WithEvents sb_symbol_ins As System.Windows.Forms.ListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents sb_jpk_gtu As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents sb_mpp As System.Windows.Forms.CheckBox
    Friend WithEvents lb_EanTwZw As System.Windows.Forms.Label
    Friend WithEvents tx_EanTwZw As System.Windows.Forms.TextBox
    Friend WithEvents lb_WiecejPasujacychTowarow As System.Windows.Forms.Label
End Class
