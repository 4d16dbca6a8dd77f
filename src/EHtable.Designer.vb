<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EHtable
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pict1 = New System.Windows.Forms.PictureBox
        Me.pict2 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Combo1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChangeLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteLine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pict1
        '
        Me.pict1.BackColor = System.Drawing.Color.White
        Me.pict1.Location = New System.Drawing.Point(0, 0)
        Me.pict1.Name = "pict1"
        Me.pict1.Size = New System.Drawing.Size(800, 300)
        Me.pict1.TabIndex = 0
        Me.pict1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Combo1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(0, 300)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 28)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "グラフ表示データ"
        '
        'Combo1
        '
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.Location = New System.Drawing.Point(160, 4)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(180, 20)
        Me.Combo1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(360, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "照査線はドラッグで移動、右クリックで追加・設定変更・削除"
        '
        'pict2
        '
        Me.pict2.BackColor = System.Drawing.Color.White
        Me.pict2.Location = New System.Drawing.Point(0, 328)
        Me.pict2.Name = "pict2"
        Me.pict2.Size = New System.Drawing.Size(800, 290)
        Me.pict2.TabIndex = 2
        Me.pict2.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddLine, Me.mnuChangeLine, Me.mnuDeleteLine})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(160, 70)
        '
        'mnuAddLine
        '
        Me.mnuAddLine.Name = "mnuAddLine"
        Me.mnuAddLine.Size = New System.Drawing.Size(160, 22)
        Me.mnuAddLine.Text = "照査点追加"
        '
        'mnuChangeLine
        '
        Me.mnuChangeLine.Name = "mnuChangeLine"
        Me.mnuChangeLine.Size = New System.Drawing.Size(160, 22)
        Me.mnuChangeLine.Text = "照査点設定変更..."
        '
        'mnuDeleteLine
        '
        Me.mnuDeleteLine.Name = "mnuDeleteLine"
        Me.mnuDeleteLine.Size = New System.Drawing.Size(160, 22)
        Me.mnuDeleteLine.Text = "照査点削除"
        '
        'EHtable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 618)
        Me.ControlBox = False
        Me.Controls.Add(Me.pict1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pict2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EHtable"
        Me.Text = "照査点設定"
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pict1 As System.Windows.Forms.PictureBox
    Friend WithEvents pict2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
