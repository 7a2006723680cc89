Namespace TelnoRoCom
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_konfiguracja_bazy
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
        Me.lb_serwer = New System.Windows.Forms.Label()
        Me.tx_serwer = New System.Windows.Forms.TextBox()
        Me.rb_windows = New System.Windows.Forms.RadioButton()
        Me.rb_sql = New System.Windows.Forms.RadioButton()
        Me.lb_login = New System.Windows.Forms.Label()
        Me.tx_login = New System.Windows.Forms.TextBox()
        Me.lb_haslo = New System.Windows.Forms.Label()
        Me.tx_haslo = New System.Windows.Forms.TextBox()
        Me.bt_polacz = New System.Windows.Forms.Button()
        Me.lb_baza = New System.Windows.Forms.Label()
        Me.cb_baza = New System.Windows.Forms.ComboBox()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lb_serwer
        '
        Me.lb_serwer.AutoSize = True
        Me.lb_serwer.Location = New System.Drawing.Point(12, 15)
        Me.lb_serwer.Name = "lb_serwer"
        Me.lb_serwer.Size = New System.Drawing.Size(65, 13)
        Me.lb_serwer.TabIndex = 0
        Me.lb_serwer.Text = "Serwer SQL:"
        '
        'tx_serwer
        '
        Me.tx_serwer.Location = New System.Drawing.Point(120, 12)
        Me.tx_serwer.Name = "tx_serwer"
        Me.tx_serwer.Size = New System.Drawing.Size(250, 20)
        Me.tx_serwer.TabIndex = 1
        '
        'rb_windows
        '
        Me.rb_windows.AutoSize = True
        Me.rb_windows.Location = New System.Drawing.Point(120, 40)
        Me.rb_windows.Name = "rb_windows"
        Me.rb_windows.Size = New System.Drawing.Size(140, 17)
        Me.rb_windows.TabIndex = 2
        Me.rb_windows.Text = "Autentykacja Windows"
        '
        'rb_sql
        '
        Me.rb_sql.AutoSize = True
        Me.rb_sql.Checked = True
        Me.rb_sql.Location = New System.Drawing.Point(120, 62)
        Me.rb_sql.Name = "rb_sql"
        Me.rb_sql.Size = New System.Drawing.Size(160, 17)
        Me.rb_sql.TabIndex = 3
        Me.rb_sql.TabStop = True
        Me.rb_sql.Text = "Autentykacja SQL Server"
        '
        'lb_login
        '
        Me.lb_login.AutoSize = True
        Me.lb_login.Location = New System.Drawing.Point(12, 91)
        Me.lb_login.Name = "lb_login"
        Me.lb_login.Size = New System.Drawing.Size(36, 13)
        Me.lb_login.TabIndex = 4
        Me.lb_login.Text = "Login:"
        '
        'tx_login
        '
        Me.tx_login.Location = New System.Drawing.Point(120, 88)
        Me.tx_login.Name = "tx_login"
        Me.tx_login.Size = New System.Drawing.Size(250, 20)
        Me.tx_login.TabIndex = 5
        '
        'lb_haslo
        '
        Me.lb_haslo.AutoSize = True
        Me.lb_haslo.Location = New System.Drawing.Point(12, 117)
        Me.lb_haslo.Name = "lb_haslo"
        Me.lb_haslo.Size = New System.Drawing.Size(39, 13)
        Me.lb_haslo.TabIndex = 6
        Me.lb_haslo.Text = "Hasło:"
        '
        'tx_haslo
        '
        Me.tx_haslo.Location = New System.Drawing.Point(120, 114)
        Me.tx_haslo.Name = "tx_haslo"
        Me.tx_haslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tx_haslo.Size = New System.Drawing.Size(250, 20)
        Me.tx_haslo.TabIndex = 7
        '
        'bt_polacz
        '
        Me.bt_polacz.Location = New System.Drawing.Point(120, 140)
        Me.bt_polacz.Name = "bt_polacz"
        Me.bt_polacz.Size = New System.Drawing.Size(250, 23)
        Me.bt_polacz.TabIndex = 8
        Me.bt_polacz.Text = "Połącz i pobierz listę baz"
        Me.bt_polacz.UseVisualStyleBackColor = True
        '
        'lb_baza
        '
        Me.lb_baza.AutoSize = True
        Me.lb_baza.Location = New System.Drawing.Point(12, 175)
        Me.lb_baza.Name = "lb_baza"
        Me.lb_baza.Size = New System.Drawing.Size(81, 13)
        Me.lb_baza.TabIndex = 9
        Me.lb_baza.Text = "Baza podmiotu:"
        '
        'cb_baza
        '
        Me.cb_baza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_baza.Location = New System.Drawing.Point(120, 172)
        Me.cb_baza.Name = "cb_baza"
        Me.cb_baza.Size = New System.Drawing.Size(250, 21)
        Me.cb_baza.TabIndex = 10
        '
        'bt_ok
        '
        Me.bt_ok.Location = New System.Drawing.Point(214, 210)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(75, 23)
        Me.bt_ok.TabIndex = 11
        Me.bt_ok.Text = "OK"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'bt_anuluj
        '
        Me.bt_anuluj.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bt_anuluj.Location = New System.Drawing.Point(295, 210)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(75, 23)
        Me.bt_anuluj.TabIndex = 12
        Me.bt_anuluj.Text = "Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'fm_konfiguracja_bazy
        '
        Me.AcceptButton = Me.bt_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bt_anuluj
        Me.ClientSize = New System.Drawing.Size(384, 245)
        Me.Controls.Add(Me.lb_serwer)
        Me.Controls.Add(Me.tx_serwer)
        Me.Controls.Add(Me.rb_windows)
        Me.Controls.Add(Me.rb_sql)
        Me.Controls.Add(Me.lb_login)
        Me.Controls.Add(Me.tx_login)
        Me.Controls.Add(Me.lb_haslo)
        Me.Controls.Add(Me.tx_haslo)
        Me.Controls.Add(Me.bt_polacz)
        Me.Controls.Add(Me.lb_baza)
        Me.Controls.Add(Me.cb_baza)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.bt_anuluj)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fm_konfiguracja_bazy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konfiguracja bazy danych"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lb_serwer As System.Windows.Forms.Label
    Friend WithEvents tx_serwer As System.Windows.Forms.TextBox
    Friend WithEvents rb_windows As System.Windows.Forms.RadioButton
    Friend WithEvents rb_sql As System.Windows.Forms.RadioButton
    Friend WithEvents lb_login As System.Windows.Forms.Label
    Friend WithEvents tx_login As System.Windows.Forms.TextBox
    Friend WithEvents lb_haslo As System.Windows.Forms.Label
    Friend WithEvents tx_haslo As System.Windows.Forms.TextBox
    Friend WithEvents bt_polacz As System.Windows.Forms.Button
    Friend WithEvents lb_baza As System.Windows.Forms.Label
    Friend WithEvents cb_baza As System.Windows.Forms.ComboBox
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
End Class
End Namespace
