<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DistChange
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Option70 = New System.Windows.Forms.RadioButton
        Me.Option71 = New System.Windows.Forms.RadioButton
        Me.Option72 = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Option70)
        Me.Frame1.Controls.Add(Me.Option71)
        Me.Frame1.Controls.Add(Me.Option72)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(32, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(217, 105)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "理論分布の変更"
        '
        'Option70
        '
        Me.Option70.BackColor = System.Drawing.SystemColors.Control
        Me.Option70.Checked = True
        Me.Option70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option70.Location = New System.Drawing.Point(24, 24)
        Me.Option70.Name = "Option70"
        Me.Option70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option70.Size = New System.Drawing.Size(113, 17)
        Me.Option70.TabIndex = 5
        Me.Option70.TabStop = True
        Me.Option70.Text = "変更しない(自動)"
        Me.Option70.UseVisualStyleBackColor = False
        '
        'Option71
        '
        Me.Option71.BackColor = System.Drawing.SystemColors.Control
        Me.Option71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option71.Location = New System.Drawing.Point(24, 48)
        Me.Option71.Name = "Option71"
        Me.Option71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option71.Size = New System.Drawing.Size(81, 17)
        Me.Option71.TabIndex = 4
        Me.Option71.TabStop = True
        Me.Option71.Text = "正規分布"
        Me.Option71.UseVisualStyleBackColor = False
        '
        'Option72
        '
        Me.Option72.BackColor = System.Drawing.SystemColors.Control
        Me.Option72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option72.Location = New System.Drawing.Point(24, 71)
        Me.Option72.Name = "Option72"
        Me.Option72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option72.Size = New System.Drawing.Size(97, 17)
        Me.Option72.TabIndex = 3
        Me.Option72.TabStop = True
        Me.Option72.Text = "対数正規分布"
        Me.Option72.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(224, 168)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(73, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(32, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(209, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "注）当該分析項目のみに適用されます"
        '
        'DistChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(313, 207)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DistChange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "分布変更"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Option70 As System.Windows.Forms.RadioButton
    Public WithEvents Option71 As System.Windows.Forms.RadioButton
    Public WithEvents Option72 As System.Windows.Forms.RadioButton
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
