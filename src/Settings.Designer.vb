<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Me.subdir = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Tooltips = New System.Windows.Forms.Label
        Me.TradChinese = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'subdir
        '
        Me.subdir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.subdir.AutoSize = True
        Me.subdir.BackColor = System.Drawing.Color.Transparent
        Me.subdir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.subdir.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.subdir.ForeColor = System.Drawing.Color.White
        Me.subdir.Location = New System.Drawing.Point(167, 100)
        Me.subdir.Name = "subdir"
        Me.subdir.Size = New System.Drawing.Size(163, 21)
        Me.subdir.TabIndex = 103
        Me.subdir.Text = "Search sub directories"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(409, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 37)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "OK"
        '
        'Tooltips
        '
        Me.Tooltips.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tooltips.AutoSize = True
        Me.Tooltips.BackColor = System.Drawing.Color.Transparent
        Me.Tooltips.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Tooltips.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tooltips.ForeColor = System.Drawing.Color.White
        Me.Tooltips.Location = New System.Drawing.Point(183, 66)
        Me.Tooltips.Name = "Tooltips"
        Me.Tooltips.Size = New System.Drawing.Size(120, 21)
        Me.Tooltips.TabIndex = 105
        Me.Tooltips.Text = "Show Toop Tips"
        '
        'TradChinese
        '
        Me.TradChinese.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TradChinese.AutoSize = True
        Me.TradChinese.BackColor = System.Drawing.Color.Transparent
        Me.TradChinese.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TradChinese.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TradChinese.ForeColor = System.Drawing.Color.White
        Me.TradChinese.Location = New System.Drawing.Point(104, 139)
        Me.TradChinese.Name = "TradChinese"
        Me.TradChinese.Size = New System.Drawing.Size(276, 21)
        Me.TradChinese.TabIndex = 106
        Me.TradChinese.Text = "Translate song names to Trad. Chinese"
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(474, 219)
        Me.ControlBox = False
        Me.Controls.Add(Me.TradChinese)
        Me.Controls.Add(Me.Tooltips)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.subdir)
        Me.Icon = Global.MP.My.Resources.Resources.MP1
        Me.MaximumSize = New System.Drawing.Size(490, 235)
        Me.MinimumSize = New System.Drawing.Size(490, 235)
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents subdir As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tooltips As System.Windows.Forms.Label
    Friend WithEvents TradChinese As System.Windows.Forms.Label
End Class
