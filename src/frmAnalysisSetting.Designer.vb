<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalysisSetting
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
        Me.Option10 = New System.Windows.Forms.RadioButton
        Me.Option11 = New System.Windows.Forms.RadioButton
        Me.Option12 = New System.Windows.Forms.RadioButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Combo1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Option20 = New System.Windows.Forms.RadioButton
        Me.Option21 = New System.Windows.Forms.RadioButton
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Option30 = New System.Windows.Forms.RadioButton
        Me.Option31 = New System.Windows.Forms.RadioButton
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.Option40 = New System.Windows.Forms.RadioButton
        Me.Option41 = New System.Windows.Forms.RadioButton
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.Option50 = New System.Windows.Forms.RadioButton
        Me.Option51 = New System.Windows.Forms.RadioButton
        Me.btnDVtable = New System.Windows.Forms.Button
        Me.Frame7 = New System.Windows.Forms.GroupBox
        Me.Option60 = New System.Windows.Forms.RadioButton
        Me.Option61 = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Option10)
        Me.Frame1.Controls.Add(Me.Option11)
        Me.Frame1.Controls.Add(Me.Option12)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(250, 92)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "1) 理論分布"
        '
        'Option10
        '
        Me.Option10.AutoSize = True
        Me.Option10.BackColor = System.Drawing.SystemColors.Control
        Me.Option10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option10.Location = New System.Drawing.Point(16, 20)
        Me.Option10.Name = "Option10"
        Me.Option10.Size = New System.Drawing.Size(150, 16)
        Me.Option10.TabIndex = 1
        Me.Option10.TabStop = True
        Me.Option10.Text = "正規性検定に基づく理論分布"
        Me.Option10.UseVisualStyleBackColor = False
        '
        'Option11
        '
        Me.Option11.AutoSize = True
        Me.Option11.BackColor = System.Drawing.SystemColors.Control
        Me.Option11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option11.Location = New System.Drawing.Point(16, 42)
        Me.Option11.Name = "Option11"
        Me.Option11.Size = New System.Drawing.Size(110, 16)
        Me.Option11.TabIndex = 2
        Me.Option11.TabStop = True
        Me.Option11.Text = "正規分布として計算"
        Me.Option11.UseVisualStyleBackColor = False
        '
        'Option12
        '
        Me.Option12.AutoSize = True
        Me.Option12.BackColor = System.Drawing.SystemColors.Control
        Me.Option12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option12.Location = New System.Drawing.Point(16, 64)
        Me.Option12.Name = "Option12"
        Me.Option12.Size = New System.Drawing.Size(130, 16)
        Me.Option12.TabIndex = 3
        Me.Option12.TabStop = True
        Me.Option12.Text = "対数正規分布として計算"
        Me.Option12.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Combo1)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(16, 112)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(250, 52)
        Me.Frame2.TabIndex = 4
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "2) 信頼係数(確率値)"
        '
        'Combo1
        '
        Me.Combo1.BackColor = System.Drawing.SystemColors.Window
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.Items.AddRange(New Object() {"75", "80", "85", "90", "95", "97.5", "99"})
        Me.Combo1.Location = New System.Drawing.Point(16, 20)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(72, 20)
        Me.Combo1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(96, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "(%)"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Option20)
        Me.Frame3.Controls.Add(Me.Option21)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(16, 172)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(250, 68)
        Me.Frame3.TabIndex = 7
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "3) 分析対象データ"
        '
        'Option20
        '
        Me.Option20.AutoSize = True
        Me.Option20.BackColor = System.Drawing.SystemColors.Control
        Me.Option20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option20.Location = New System.Drawing.Point(16, 20)
        Me.Option20.Name = "Option20"
        Me.Option20.Size = New System.Drawing.Size(70, 16)
        Me.Option20.TabIndex = 8
        Me.Option20.TabStop = True
        Me.Option20.Text = "全データ"
        Me.Option20.UseVisualStyleBackColor = False
        '
        'Option21
        '
        Me.Option21.AutoSize = True
        Me.Option21.BackColor = System.Drawing.SystemColors.Control
        Me.Option21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option21.Location = New System.Drawing.Point(16, 42)
        Me.Option21.Name = "Option21"
        Me.Option21.Size = New System.Drawing.Size(100, 16)
        Me.Option21.TabIndex = 9
        Me.Option21.TabStop = True
        Me.Option21.Text = "飛行運動のみ"
        Me.Option21.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Option30)
        Me.Frame4.Controls.Add(Me.Option31)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(16, 248)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(250, 68)
        Me.Frame4.TabIndex = 10
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "4) 跳躍量の考え方"
        '
        'Option30
        '
        Me.Option30.AutoSize = True
        Me.Option30.BackColor = System.Drawing.SystemColors.Control
        Me.Option30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option30.Location = New System.Drawing.Point(16, 20)
        Me.Option30.Name = "Option30"
        Me.Option30.Size = New System.Drawing.Size(210, 16)
        Me.Option30.TabIndex = 11
        Me.Option30.TabStop = True
        Me.Option30.Text = "照査点地盤面に対して法線方向の長さ"
        Me.Option30.UseVisualStyleBackColor = False
        '
        'Option31
        '
        Me.Option31.AutoSize = True
        Me.Option31.BackColor = System.Drawing.SystemColors.Control
        Me.Option31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option31.Location = New System.Drawing.Point(16, 42)
        Me.Option31.Name = "Option31"
        Me.Option31.Size = New System.Drawing.Size(110, 16)
        Me.Option31.TabIndex = 12
        Me.Option31.TabStop = True
        Me.Option31.Text = "照査線方向の長さ"
        Me.Option31.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Option40)
        Me.Frame5.Controls.Add(Me.Option41)
        Me.Frame5.Controls.Add(Me.Text1)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(280, 12)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(260, 72)
        Me.Frame5.TabIndex = 13
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "5) ヒストグラム分割数"
        '
        'Option40
        '
        Me.Option40.AutoSize = True
        Me.Option40.BackColor = System.Drawing.SystemColors.Control
        Me.Option40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option40.Location = New System.Drawing.Point(16, 20)
        Me.Option40.Name = "Option40"
        Me.Option40.Size = New System.Drawing.Size(130, 16)
        Me.Option40.TabIndex = 14
        Me.Option40.TabStop = True
        Me.Option40.Text = "自動(スタージェス式)"
        Me.Option40.UseVisualStyleBackColor = False
        '
        'Option41
        '
        Me.Option41.AutoSize = True
        Me.Option41.BackColor = System.Drawing.SystemColors.Control
        Me.Option41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option41.Location = New System.Drawing.Point(16, 44)
        Me.Option41.Name = "Option41"
        Me.Option41.Size = New System.Drawing.Size(80, 16)
        Me.Option41.TabIndex = 15
        Me.Option41.TabStop = True
        Me.Option41.Text = "分割数指定"
        Me.Option41.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(112, 42)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(48, 19)
        Me.Text1.TabIndex = 16
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.Option50)
        Me.Frame6.Controls.Add(Me.Option51)
        Me.Frame6.Controls.Add(Me.btnDVtable)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(280, 92)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(260, 96)
        Me.Frame6.TabIndex = 17
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "6) 検定手法"
        '
        'Option50
        '
        Me.Option50.AutoSize = True
        Me.Option50.BackColor = System.Drawing.SystemColors.Control
        Me.Option50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option50.Location = New System.Drawing.Point(16, 20)
        Me.Option50.Name = "Option50"
        Me.Option50.Size = New System.Drawing.Size(170, 16)
        Me.Option50.TabIndex = 18
        Me.Option50.TabStop = True
        Me.Option50.Text = "D'Agostino and Pearson 検定"
        Me.Option50.UseVisualStyleBackColor = False
        '
        'Option51
        '
        Me.Option51.AutoSize = True
        Me.Option51.BackColor = System.Drawing.SystemColors.Control
        Me.Option51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option51.Location = New System.Drawing.Point(16, 42)
        Me.Option51.Name = "Option51"
        Me.Option51.Size = New System.Drawing.Size(160, 16)
        Me.Option51.TabIndex = 19
        Me.Option51.TabStop = True
        Me.Option51.Text = "Anderson and Darling 検定"
        Me.Option51.UseVisualStyleBackColor = False
        '
        'btnDVtable
        '
        Me.btnDVtable.BackColor = System.Drawing.Color.White
        Me.btnDVtable.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDVtable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDVtable.Location = New System.Drawing.Point(160, 64)
        Me.btnDVtable.Name = "btnDVtable"
        Me.btnDVtable.Size = New System.Drawing.Size(88, 24)
        Me.btnDVtable.TabIndex = 20
        Me.btnDVtable.Text = "限界値表"
        Me.btnDVtable.UseVisualStyleBackColor = False
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.Option60)
        Me.Frame7.Controls.Add(Me.Option61)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(280, 196)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Size = New System.Drawing.Size(260, 68)
        Me.Frame7.TabIndex = 21
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "7) 有意水準"
        '
        'Option60
        '
        Me.Option60.AutoSize = True
        Me.Option60.BackColor = System.Drawing.SystemColors.Control
        Me.Option60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option60.Location = New System.Drawing.Point(16, 20)
        Me.Option60.Name = "Option60"
        Me.Option60.Size = New System.Drawing.Size(70, 16)
        Me.Option60.TabIndex = 22
        Me.Option60.TabStop = True
        Me.Option60.Text = "α=5.0%"
        Me.Option60.UseVisualStyleBackColor = False
        '
        'Option61
        '
        Me.Option61.AutoSize = True
        Me.Option61.BackColor = System.Drawing.SystemColors.Control
        Me.Option61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option61.Location = New System.Drawing.Point(16, 42)
        Me.Option61.Name = "Option61"
        Me.Option61.Size = New System.Drawing.Size(70, 16)
        Me.Option61.TabIndex = 23
        Me.Option61.TabStop = True
        Me.Option61.Text = "α=1.0%"
        Me.Option61.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(380, 282)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(69, 28)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(471, 282)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(69, 28)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 326)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(556, 22)
        Me.StatusStrip1.TabIndex = 26
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(332, 17)
        Me.ToolStripStatusLabel1.Text = "分析設定"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(209, 17)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.Text = "F1キーを押すと関連ヘルプを表示します。"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAnalysisSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 348)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnalysisSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "分析設定"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Option10 As System.Windows.Forms.RadioButton
    Public WithEvents Option11 As System.Windows.Forms.RadioButton
    Public WithEvents Option12 As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Combo1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Option20 As System.Windows.Forms.RadioButton
    Public WithEvents Option21 As System.Windows.Forms.RadioButton
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents Option30 As System.Windows.Forms.RadioButton
    Public WithEvents Option31 As System.Windows.Forms.RadioButton
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Option40 As System.Windows.Forms.RadioButton
    Public WithEvents Option41 As System.Windows.Forms.RadioButton
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents Option50 As System.Windows.Forms.RadioButton
    Public WithEvents Option51 As System.Windows.Forms.RadioButton
    Public WithEvents btnDVtable As System.Windows.Forms.Button
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents Option60 As System.Windows.Forms.RadioButton
    Public WithEvents Option61 As System.Windows.Forms.RadioButton
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
