<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OptNotIncludeSimu = New System.Windows.Forms.RadioButton
        Me.OptIncludeSimu = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OptNotIncludeSimu)
        Me.GroupBox1.Controls.Add(Me.OptIncludeSimu)
        Me.GroupBox1.Location = New System.Drawing.Point(38, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 94)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷オプション"
        '
        'OptNotIncludeSimu
        '
        Me.OptNotIncludeSimu.AutoSize = True
        Me.OptNotIncludeSimu.Checked = True
        Me.OptNotIncludeSimu.Location = New System.Drawing.Point(19, 59)
        Me.OptNotIncludeSimu.Name = "OptNotIncludeSimu"
        Me.OptNotIncludeSimu.Size = New System.Drawing.Size(143, 16)
        Me.OptNotIncludeSimu.TabIndex = 1
        Me.OptNotIncludeSimu.TabStop = True
        Me.OptNotIncludeSimu.Text = "印刷に軌跡図を含めない"
        Me.OptNotIncludeSimu.UseVisualStyleBackColor = True
        '
        'OptIncludeSimu
        '
        Me.OptIncludeSimu.AutoSize = True
        Me.OptIncludeSimu.Location = New System.Drawing.Point(19, 28)
        Me.OptIncludeSimu.Name = "OptIncludeSimu"
        Me.OptIncludeSimu.Size = New System.Drawing.Size(132, 16)
        Me.OptIncludeSimu.TabIndex = 0
        Me.OptIncludeSimu.Text = "印刷に軌跡図を含める"
        Me.OptIncludeSimu.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(264, 143)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 25)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmPrintOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 181)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "印刷オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OptNotIncludeSimu As System.Windows.Forms.RadioButton
    Friend WithEvents OptIncludeSimu As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
