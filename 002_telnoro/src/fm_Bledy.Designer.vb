<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fm_Bledy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fm_Bledy))
        Me.g1 = New System.Windows.Forms.DataGridView()
        Me.g2 = New System.Windows.Forms.DataGridView()
        Me.t1 = New System.Windows.Forms.RichTextBox()
        Me.T2 = New System.Windows.Forms.RichTextBox()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'g1
        '
        Me.g1.AllowUserToAddRows = False
        Me.g1.AllowUserToDeleteRows = False
        Me.g1.AllowUserToOrderColumns = True
        Me.g1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.g1.Location = New System.Drawing.Point(81, 50)
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.Size(972, 255)
        Me.g1.TabIndex = 0
        '
        'g2
        '
        Me.g2.AllowUserToAddRows = False
        Me.g2.AllowUserToDeleteRows = False
        Me.g2.AllowUserToOrderColumns = True
        Me.g2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.g2.Location = New System.Drawing.Point(81, 324)
        Me.g2.Name = "g2"
        Me.g2.ReadOnly = True
        Me.g2.Size = New System.Drawing.Size(972, 258)
        Me.g2.TabIndex = 1
        '
        't1
        '
        Me.t1.Location = New System.Drawing.Point(81, 588)
        Me.t1.Name = "t1"
        Me.t1.Size = New System.Drawing.Size(972, 50)
        Me.t1.TabIndex = 2
        Me.t1.Text = ""
        '
        'T2
        '
        Me.T2.Location = New System.Drawing.Point(81, 644)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(972, 42)
        Me.T2.TabIndex = 3
        Me.T2.Text = ""
        '
        'fm_Bledy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1147, 746)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.t1)
        Me.Controls.Add(Me.g2)
        Me.Controls.Add(Me.g1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "blady"
        Me.Text = "Błędy"
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents g1 As DataGridView
    Friend WithEvents g2 As DataGridView
    Friend WithEvents t1 As RichTextBox
    Friend WithEvents T2 As RichTextBox
End Class
