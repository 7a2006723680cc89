<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dobierz_towar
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dobierz_towar))
      Me.bt_anuluj = New System.Windows.Forms.Button()
      Me.bt_ok = New System.Windows.Forms.Button()
      Me.new_towar = New System.Windows.Forms.Button()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.zw_cena = New System.Windows.Forms.TextBox()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.zw_symbol = New System.Windows.Forms.TextBox()
      Me.zw_nazwa = New System.Windows.Forms.TextBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.sb_cena = New System.Windows.Forms.TextBox()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label9 = New System.Windows.Forms.Label()
      Me.sb_nazwa = New System.Windows.Forms.TextBox()
      Me.Label10 = New System.Windows.Forms.Label()
      Me.sb_temp = New System.Windows.Forms.CheckBox()
      Me.TT1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.tw_gw_init = New System.Windows.Forms.TextBox()
      Me.sb_symbol = New MTGCComboBox()
      Me.SuspendLayout()
      '
      'bt_anuluj
      '
      Me.bt_anuluj.Location = New System.Drawing.Point(367, 249)
      Me.bt_anuluj.Name = "bt_anuluj"
      Me.bt_anuluj.Size = New System.Drawing.Size(83, 28)
      Me.bt_anuluj.TabIndex = 19
      Me.bt_anuluj.Text = "&Anuluj"
      Me.bt_anuluj.UseVisualStyleBackColor = True
      '
      'bt_ok
      '
      Me.bt_ok.Location = New System.Drawing.Point(148, 249)
      Me.bt_ok.Name = "bt_ok"
      Me.bt_ok.Size = New System.Drawing.Size(83, 28)
      Me.bt_ok.TabIndex = 18
      Me.bt_ok.Text = "&Zatwierdź"
      Me.bt_ok.UseVisualStyleBackColor = True
      '
      'new_towar
      '
      Me.new_towar.Location = New System.Drawing.Point(24, 233)
      Me.new_towar.Name = "new_towar"
      Me.new_towar.Size = New System.Drawing.Size(97, 24)
      Me.new_towar.TabIndex = 17
      Me.new_towar.Text = "&Nowy Towar"
      Me.new_towar.UseVisualStyleBackColor = True
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label6.Location = New System.Drawing.Point(284, 86)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(31, 15)
      Me.Label6.TabIndex = 7
      Me.Label6.Text = "PLN"
      '
      'zw_cena
      '
      Me.zw_cena.Enabled = False
      Me.zw_cena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.zw_cena.Location = New System.Drawing.Point(148, 83)
      Me.zw_cena.MaxLength = 20
      Me.zw_cena.Name = "zw_cena"
      Me.zw_cena.ReadOnly = True
      Me.zw_cena.Size = New System.Drawing.Size(130, 21)
      Me.zw_cena.TabIndex = 6
      Me.zw_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label4.Location = New System.Drawing.Point(20, 86)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(94, 15)
      Me.Label4.TabIndex = 5
      Me.Label4.Text = "Cena zakupu:"
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label2.Location = New System.Drawing.Point(20, 61)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(54, 15)
      Me.Label2.TabIndex = 3
      Me.Label2.Text = "Nazwa:"
      '
      'zw_symbol
      '
      Me.zw_symbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.zw_symbol.Enabled = False
      Me.zw_symbol.Location = New System.Drawing.Point(148, 38)
      Me.zw_symbol.MaxLength = 20
      Me.zw_symbol.Name = "zw_symbol"
      Me.zw_symbol.ReadOnly = True
      Me.zw_symbol.Size = New System.Drawing.Size(224, 20)
      Me.zw_symbol.TabIndex = 2
      '
      'zw_nazwa
      '
      Me.zw_nazwa.Enabled = False
      Me.zw_nazwa.Location = New System.Drawing.Point(148, 60)
      Me.zw_nazwa.MaxLength = 50
      Me.zw_nazwa.Name = "zw_nazwa"
      Me.zw_nazwa.ReadOnly = True
      Me.zw_nazwa.Size = New System.Drawing.Size(437, 20)
      Me.zw_nazwa.TabIndex = 4
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label1.Location = New System.Drawing.Point(20, 39)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(58, 15)
      Me.Label1.TabIndex = 1
      Me.Label1.Text = "Symbol:"
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label7.ForeColor = System.Drawing.Color.Maroon
      Me.Label7.Location = New System.Drawing.Point(20, 9)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(156, 20)
      Me.Label7.TabIndex = 0
      Me.Label7.Text = "Towar u dostawcy:"
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
      Me.Label3.Location = New System.Drawing.Point(20, 125)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(157, 20)
      Me.Label3.TabIndex = 8
      Me.Label3.Text = "Towar w Subiekcie"
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label5.Location = New System.Drawing.Point(284, 202)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(31, 15)
      Me.Label5.TabIndex = 16
      Me.Label5.Text = "PLN"
      '
      'sb_cena
      '
      Me.sb_cena.Enabled = False
      Me.sb_cena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.sb_cena.Location = New System.Drawing.Point(148, 199)
      Me.sb_cena.MaxLength = 20
      Me.sb_cena.Name = "sb_cena"
      Me.sb_cena.ReadOnly = True
      Me.sb_cena.Size = New System.Drawing.Size(130, 21)
      Me.sb_cena.TabIndex = 15
      Me.sb_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label8.Location = New System.Drawing.Point(21, 202)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(96, 15)
      Me.Label8.TabIndex = 14
      Me.Label8.Text = "Cena Subiekt:"
      '
      'Label9
      '
      Me.Label9.AutoSize = True
      Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label9.Location = New System.Drawing.Point(20, 177)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(106, 15)
      Me.Label9.TabIndex = 12
      Me.Label9.Text = "Nazwa Subiekt:"
      '
      'sb_nazwa
      '
      Me.sb_nazwa.Enabled = False
      Me.sb_nazwa.Location = New System.Drawing.Point(148, 176)
      Me.sb_nazwa.MaxLength = 50
      Me.sb_nazwa.Name = "sb_nazwa"
      Me.sb_nazwa.ReadOnly = True
      Me.sb_nazwa.Size = New System.Drawing.Size(437, 20)
      Me.sb_nazwa.TabIndex = 13
      '
      'Label10
      '
      Me.Label10.AutoSize = True
      Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.Label10.Location = New System.Drawing.Point(20, 155)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(110, 15)
      Me.Label10.TabIndex = 9
      Me.Label10.Text = "Symbol Subiekt:"
      '
      'sb_temp
      '
      Me.sb_temp.AutoSize = True
      Me.sb_temp.Location = New System.Drawing.Point(413, 156)
      Me.sb_temp.Name = "sb_temp"
      Me.sb_temp.Size = New System.Drawing.Size(144, 17)
      Me.sb_temp.TabIndex = 11
      Me.sb_temp.Text = "&Tymczasowe powiązanie"
      Me.sb_temp.UseVisualStyleBackColor = True
      '
      'TT1
      '
      Me.TT1.IsBalloon = True
      '
      'tw_gw_init
      '
      Me.tw_gw_init.Enabled = False
      Me.tw_gw_init.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
      Me.tw_gw_init.Location = New System.Drawing.Point(543, 96)
      Me.tw_gw_init.MaxLength = 20
      Me.tw_gw_init.Name = "tw_gw_init"
      Me.tw_gw_init.ReadOnly = True
      Me.tw_gw_init.Size = New System.Drawing.Size(42, 21)
      Me.tw_gw_init.TabIndex = 20
      Me.tw_gw_init.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      Me.tw_gw_init.Visible = False
      '
      'sb_symbol
      '
      Me.sb_symbol.AccessibleRole = System.Windows.Forms.AccessibleRole.None
      Me.sb_symbol.ArrowBoxColor = System.Drawing.SystemColors.Control
      Me.sb_symbol.ArrowColor = System.Drawing.Color.Black
      Me.sb_symbol.BindedControl = Nothing
      Me.sb_symbol.BorderStyle = MTGCComboBox.TipiBordi.Fisso
      Me.sb_symbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.sb_symbol.ColumnNum = 3
      Me.sb_symbol.ColumnWidth = "185;310;50"
      Me.sb_symbol.DisabledArrowBoxColor = System.Drawing.SystemColors.Control
      Me.sb_symbol.DisabledArrowColor = System.Drawing.Color.LightGray
      Me.sb_symbol.DisabledBackColor = System.Drawing.SystemColors.Control
      Me.sb_symbol.DisabledBorderColor = System.Drawing.SystemColors.InactiveBorder
      Me.sb_symbol.DisabledForeColor = System.Drawing.SystemColors.GrayText
      Me.sb_symbol.DisplayMember = "Text"
      Me.sb_symbol.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
      Me.sb_symbol.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
      Me.sb_symbol.DropDownForeColor = System.Drawing.Color.Black
      Me.sb_symbol.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDown
      Me.sb_symbol.DropDownWidth = 615
      Me.sb_symbol.GridLineColor = System.Drawing.Color.LightGray
      Me.sb_symbol.GridLineHorizontal = True
      Me.sb_symbol.GridLineVertical = True
      Me.sb_symbol.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
      Me.sb_symbol.Location = New System.Drawing.Point(148, 155)
      Me.sb_symbol.ManagingFastMouseMoving = True
      Me.sb_symbol.ManagingFastMouseMovingInterval = 30
      Me.sb_symbol.Name = "sb_symbol"
      Me.sb_symbol.SelectedItem = Nothing
      Me.sb_symbol.SelectedValue = Nothing
      Me.sb_symbol.Size = New System.Drawing.Size(242, 21)
      Me.sb_symbol.TabIndex = 10
      '
      'dobierz_towar
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(618, 294)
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
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "dobierz_towar"
      Me.Text = "Wybierz powiązanie towarów"
      Me.ResumeLayout(False)
      Me.PerformLayout()

  End Sub
  Friend WithEvents bt_anuluj As System.Windows.Forms.Button
  Friend WithEvents bt_ok As System.Windows.Forms.Button
  Friend WithEvents new_towar As System.Windows.Forms.Button
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents zw_cena As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents zw_symbol As System.Windows.Forms.TextBox
  Friend WithEvents zw_nazwa As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents sb_cena As System.Windows.Forms.TextBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents sb_nazwa As System.Windows.Forms.TextBox
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents sb_temp As System.Windows.Forms.CheckBox
  Friend WithEvents TT1 As System.Windows.Forms.ToolTip
  Friend WithEvents tw_gw_init As System.Windows.Forms.TextBox
  Friend WithEvents sb_symbol As MTGCComboBox
End Class
