Namespace TelnoRoCom
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GT_Login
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
        Me.lb_operator = New System.Windows.Forms.Label()
        Me.cb_operator = New System.Windows.Forms.ComboBox()
        Me.lb_haslo = New System.Windows.Forms.Label()
        Me.tx_haslo = New System.Windows.Forms.TextBox()
        Me.lb_magazyn = New System.Windows.Forms.Label()
        Me.cb_magazyn = New System.Windows.Forms.ComboBox()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lb_operator
        '
        Me.lb_operator.AutoSize = True
        Me.lb_operator.Location = New System.Drawing.Point(12, 15)
        Me.lb_operator.Name = "lb_operator"
        Me.lb_operator.Size = New System.Drawing.Size(54, 13)
        Me.lb_operator.TabIndex = 0
        Me.lb_operator.Text = "Operator:"
        '
        'cb_operator
        '
        Me.cb_operator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_operator.Location = New System.Drawing.Point(90, 12)
        Me.cb_operator.Name = "cb_operator"
        Me.cb_operator.Size = New System.Drawing.Size(220, 21)
        Me.cb_operator.TabIndex = 1
        '
        'lb_haslo
        '
        Me.lb_haslo.AutoSize = True
        Me.lb_haslo.Location = New System.Drawing.Point(12, 42)
        Me.lb_haslo.Name = "lb_haslo"
        Me.lb_haslo.Size = New System.Drawing.Size(39, 13)
        Me.lb_haslo.TabIndex = 2
        Me.lb_haslo.Text = "Hasło:"
        '
        'tx_haslo
        '
        Me.tx_haslo.Location = New System.Drawing.Point(90, 39)
        Me.tx_haslo.Name = "tx_haslo"
        Me.tx_haslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tx_haslo.Size = New System.Drawing.Size(220, 20)
        Me.tx_haslo.TabIndex = 3
        '
        'lb_magazyn
        '
        Me.lb_magazyn.AutoSize = True
        Me.lb_magazyn.Location = New System.Drawing.Point(12, 68)
        Me.lb_magazyn.Name = "lb_magazyn"
        Me.lb_magazyn.Size = New System.Drawing.Size(54, 13)
        Me.lb_magazyn.TabIndex = 4
        Me.lb_magazyn.Text = "Magazyn:"
        '
        'cb_magazyn
        '
        Me.cb_magazyn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_magazyn.Location = New System.Drawing.Point(90, 65)
        Me.cb_magazyn.Name = "cb_magazyn"
        Me.cb_magazyn.Size = New System.Drawing.Size(220, 21)
        Me.cb_magazyn.TabIndex = 5
        '
        'bt_ok
        '
        Me.bt_ok.Location = New System.Drawing.Point(154, 100)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(75, 23)
        Me.bt_ok.TabIndex = 6
        Me.bt_ok.Text = "Zaloguj"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'bt_anuluj
        '
        Me.bt_anuluj.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bt_anuluj.Location = New System.Drawing.Point(235, 100)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(75, 23)
        Me.bt_anuluj.TabIndex = 7
        Me.bt_anuluj.Text = "Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'GT_Login
        '
        Me.AcceptButton = Me.bt_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bt_anuluj
        Me.ClientSize = New System.Drawing.Size(324, 135)
        Me.Controls.Add(Me.lb_operator)
        Me.Controls.Add(Me.cb_operator)
        Me.Controls.Add(Me.lb_haslo)
        Me.Controls.Add(Me.tx_haslo)
        Me.Controls.Add(Me.lb_magazyn)
        Me.Controls.Add(Me.cb_magazyn)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.bt_anuluj)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GT_Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Logowanie operatora"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lb_operator As System.Windows.Forms.Label
    Friend WithEvents cb_operator As System.Windows.Forms.ComboBox
    Friend WithEvents lb_haslo As System.Windows.Forms.Label
    Friend WithEvents tx_haslo As System.Windows.Forms.TextBox
    Friend WithEvents lb_magazyn As System.Windows.Forms.Label
    Friend WithEvents cb_magazyn As System.Windows.Forms.ComboBox
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
End Class
End Namespace
