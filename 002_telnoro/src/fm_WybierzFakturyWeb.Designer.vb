<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_WybierzFakturyWeb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_WybierzFakturyWeb))
        Me.fs = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.bt_anuluj = New System.Windows.Forms.Button()
        CType(Me.fs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fs
        '
        Me.fs.AllowUserToAddRows = False
        Me.fs.AllowUserToDeleteRows = False
        Me.fs.AllowUserToResizeRows = False
        Me.fs.BackgroundColor = System.Drawing.SystemColors.Control
        Me.fs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.fs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.fs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.fs.Location = New System.Drawing.Point(38, 68)
        Me.fs.Name = "fs"
        Me.fs.ReadOnly = True
        Me.fs.RowHeadersVisible = False
        Me.fs.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.fs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.fs.ShowCellErrors = False
        Me.fs.ShowEditingIcon = False
        Me.fs.ShowRowErrors = False
        Me.fs.Size = New System.Drawing.Size(569, 198)
        Me.fs.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(34, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Możliwe do importu faktury"
        '
        'bt_ok
        '
        Me.bt_ok.Location = New System.Drawing.Point(313, 292)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(95, 30)
        Me.bt_ok.TabIndex = 2
        Me.bt_ok.Text = "&Zatwierdź"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'bt_anuluj
        '
        Me.bt_anuluj.Location = New System.Drawing.Point(457, 292)
        Me.bt_anuluj.Name = "bt_anuluj"
        Me.bt_anuluj.Size = New System.Drawing.Size(95, 30)
        Me.bt_anuluj.TabIndex = 3
        Me.bt_anuluj.Text = "&Anuluj"
        Me.bt_anuluj.UseVisualStyleBackColor = True
        '
        'wybierz_faktury_web
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 339)
        Me.Controls.Add(Me.bt_anuluj)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.fs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "wybierz_faktury_web"
        Me.Text = "Wybierz faktury do importu"
        CType(Me.fs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents bt_anuluj As System.Windows.Forms.Button
    Public WithEvents fs As System.Windows.Forms.DataGridView
End Class
