<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassWord
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents btnTrial As System.Windows.Forms.Button
	Public WithEvents btnUnLock As System.Windows.Forms.Button
	Public WithEvents TextPassWord As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPassWord))
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.btnTrial = New System.Windows.Forms.Button
		Me.btnUnLock = New System.Windows.Forms.Button
		Me.TextPassWord = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
		Me.Picture1.Location = New System.Drawing.Point(39, 105)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(25, 25)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 14
		Me.Picture1.TabStop = False
		'
		'btnTrial
		'
		Me.btnTrial.BackColor = System.Drawing.Color.White
		Me.btnTrial.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnTrial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnTrial.Location = New System.Drawing.Point(263, 117)
		Me.btnTrial.Name = "btnTrial"
		Me.btnTrial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnTrial.Size = New System.Drawing.Size(133, 49)
		Me.btnTrial.TabIndex = 10
		Me.btnTrial.Text = "「体験版」として試用"
		Me.btnTrial.UseVisualStyleBackColor = False
		'
		'btnUnLock
		'
		Me.btnUnLock.BackColor = System.Drawing.Color.White
		Me.btnUnLock.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnUnLock.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUnLock.Location = New System.Drawing.Point(263, 69)
		Me.btnUnLock.Name = "btnUnLock"
		Me.btnUnLock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnUnLock.Size = New System.Drawing.Size(133, 25)
		Me.btnUnLock.TabIndex = 9
		Me.btnUnLock.Text = "解除"
		Me.btnUnLock.UseVisualStyleBackColor = False
		'
		'TextPassWord
		'
		Me.TextPassWord.AcceptsReturn = True
		Me.TextPassWord.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.TextPassWord.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextPassWord.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TextPassWord.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextPassWord.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.TextPassWord.Location = New System.Drawing.Point(39, 69)
		Me.TextPassWord.MaxLength = 0
		Me.TextPassWord.Name = "TextPassWord"
		Me.TextPassWord.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextPassWord.Size = New System.Drawing.Size(213, 23)
		Me.TextPassWord.TabIndex = 8
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.White
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(71, 121)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(153, 17)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "(ライセンス購入・更新情報)"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.White
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(75, 105)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(153, 17)
		Me.Label3.TabIndex = 13
		Me.Label3.Text = "Lanrarenホームページ"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.White
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(39, 53)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(173, 21)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Password"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(39, 13)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(253, 33)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "機能制限を解除するためのパスワードを入力し、最後に「解除」ボタンを押して下さい。"
		'
		'frmPassWord
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(435, 179)
		Me.ControlBox = False
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.btnTrial)
		Me.Controls.Add(Me.btnUnLock)
		Me.Controls.Add(Me.TextPassWord)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPassWord"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Password入力画面(Evlatia)"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
