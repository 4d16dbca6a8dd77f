<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class plotform
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.BackPanel = New System.Windows.Forms.Panel
        Me.PSM0 = New System.Windows.Forms.Panel
        Me.PSH0 = New System.Windows.Forms.Panel
        Me.PSV0 = New System.Windows.Forms.Panel
        Me.pict = New System.Windows.Forms.PictureBox
        Me.BackPanel.SuspendLayout()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BackPanel
        '
        Me.BackPanel.BackColor = System.Drawing.Color.White
        Me.BackPanel.Controls.Add(Me.PSM0)
        Me.BackPanel.Controls.Add(Me.PSH0)
        Me.BackPanel.Controls.Add(Me.PSV0)
        Me.BackPanel.Controls.Add(Me.pict)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(843, 608)
        Me.BackPanel.TabIndex = 0
        '
        'PSM0
        '
        Me.PSM0.BackColor = System.Drawing.SystemColors.Control
        Me.PSM0.Location = New System.Drawing.Point(-2, 541)
        Me.PSM0.Name = "PSM0"
        Me.PSM0.Size = New System.Drawing.Size(31, 31)
        Me.PSM0.TabIndex = 12
        '
        'PSH0
        '
        Me.PSH0.BackColor = System.Drawing.SystemColors.Control
        Me.PSH0.Location = New System.Drawing.Point(91, 556)
        Me.PSH0.Name = "PSH0"
        Me.PSH0.Size = New System.Drawing.Size(797, 31)
        Me.PSH0.TabIndex = 11
        '
        'PSV0
        '
        Me.PSV0.BackColor = System.Drawing.SystemColors.Control
        Me.PSV0.Location = New System.Drawing.Point(131, 15)
        Me.PSV0.Name = "PSV0"
        Me.PSV0.Size = New System.Drawing.Size(31, 588)
        Me.PSV0.TabIndex = 10
        '
        'pict
        '
        Me.pict.BackColor = System.Drawing.Color.White
        Me.pict.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pict.Location = New System.Drawing.Point(0, 0)
        Me.pict.Name = "pict"
        Me.pict.Size = New System.Drawing.Size(843, 608)
        Me.pict.TabIndex = 9
        Me.pict.TabStop = False
        '
        'plotform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(840, 603)
        Me.ControlBox = False
        Me.Controls.Add(Me.BackPanel)
        Me.DoubleBuffered = True
        Me.Name = "plotform"
        Me.BackPanel.ResumeLayout(False)
        CType(Me.pict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackPanel As System.Windows.Forms.Panel
    Friend WithEvents PSM0 As System.Windows.Forms.Panel
    Friend WithEvents PSH0 As System.Windows.Forms.Panel
    Friend WithEvents PSV0 As System.Windows.Forms.Panel
    Friend WithEvents pict As System.Windows.Forms.PictureBox
End Class
