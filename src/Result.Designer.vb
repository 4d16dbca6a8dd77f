<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Result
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
        Me.BackPanel = New System.Windows.Forms.Panel
        Me.FGrid = New Global.Evlatia.DataGridViewEx
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label6 = New System.Windows.Forms.Label
        Me.VScroll3 = New System.Windows.Forms.VScrollBar
        Me.HScroll2 = New System.Windows.Forms.HScrollBar
        Me.斜面特性グラフ = New System.Windows.Forms.Button
        Me.結果一覧表印刷 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.BackPanel.SuspendLayout()
        CType(Me.FGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BackPanel
        '
        Me.BackPanel.Controls.Add(Me.FGrid)
        Me.BackPanel.Controls.Add(Me.Label6)
        Me.BackPanel.Controls.Add(Me.VScroll3)
        Me.BackPanel.Controls.Add(Me.HScroll2)
        Me.BackPanel.Controls.Add(Me.斜面特性グラフ)
        Me.BackPanel.Controls.Add(Me.結果一覧表印刷)
        Me.BackPanel.Controls.Add(Me.Label1)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(921, 900)
        Me.BackPanel.TabIndex = 0
        '
        'FGrid
        '
        Me.FGrid.ColumnHeadersHeight = 66
        Me.FGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.FGrid.Location = New System.Drawing.Point(29, 50)
        Me.FGrid.Name = "FGrid"
        Me.FGrid.RowHeadersVisible = False
        Me.FGrid.RowTemplate.Height = 21
        Me.FGrid.Size = New System.Drawing.Size(723, 673)
        Me.FGrid.TabIndex = 34
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(230, 736)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(348, 15)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "ε= 分析データ総数に占める信頼値以下のデータ数の割合"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VScroll3
        '
        Me.VScroll3.Cursor = System.Windows.Forms.Cursors.Default
        Me.VScroll3.LargeChange = 1
        Me.VScroll3.Location = New System.Drawing.Point(905, 0)
        Me.VScroll3.Maximum = 32767
        Me.VScroll3.Name = "VScroll3"
        Me.VScroll3.Size = New System.Drawing.Size(18, 769)
        Me.VScroll3.TabIndex = 1
        Me.VScroll3.Visible = False
        '
        'HScroll2
        '
        Me.HScroll2.Cursor = System.Windows.Forms.Cursors.Default
        Me.HScroll2.LargeChange = 1
        Me.HScroll2.Location = New System.Drawing.Point(0, 746)
        Me.HScroll2.Maximum = 32767
        Me.HScroll2.Name = "HScroll2"
        Me.HScroll2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HScroll2.Size = New System.Drawing.Size(905, 18)
        Me.HScroll2.TabIndex = 2
        Me.HScroll2.Visible = False
        '
        '斜面特性グラフ
        '
        Me.斜面特性グラフ.BackColor = System.Drawing.Color.White
        Me.斜面特性グラフ.Cursor = System.Windows.Forms.Cursors.Default
        Me.斜面特性グラフ.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.斜面特性グラフ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.斜面特性グラフ.Location = New System.Drawing.Point(774, 84)
        Me.斜面特性グラフ.Name = "斜面特性グラフ"
        Me.斜面特性グラフ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.斜面特性グラフ.Size = New System.Drawing.Size(100, 50)
        Me.斜面特性グラフ.TabIndex = 29
        Me.斜面特性グラフ.Text = "斜面特性グラフ"
        Me.斜面特性グラフ.UseVisualStyleBackColor = False
        '
        '結果一覧表印刷
        '
        Me.結果一覧表印刷.BackColor = System.Drawing.Color.White
        Me.結果一覧表印刷.Cursor = System.Windows.Forms.Cursors.Default
        Me.結果一覧表印刷.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.結果一覧表印刷.ForeColor = System.Drawing.SystemColors.ControlText
        Me.結果一覧表印刷.Location = New System.Drawing.Point(774, 52)
        Me.結果一覧表印刷.Name = "結果一覧表印刷"
        Me.結果一覧表印刷.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.結果一覧表印刷.Size = New System.Drawing.Size(100, 25)
        Me.結果一覧表印刷.TabIndex = 27
        Me.結果一覧表印刷.Text = "結果一覧表印刷"
        Me.結果一覧表印刷.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(29, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "分析結果一覧表"
        '
        'Result
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 760)
        Me.ControlBox = False
        Me.Controls.Add(Me.BackPanel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Result"
        Me.BackPanel.ResumeLayout(False)
        CType(Me.FGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackPanel As System.Windows.Forms.Panel
    Public WithEvents 斜面特性グラフ As System.Windows.Forms.Button
    Public WithEvents 結果一覧表印刷 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents VScroll3 As System.Windows.Forms.VScrollBar
    Public WithEvents HScroll2 As System.Windows.Forms.HScrollBar
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FGrid As Evlatia.DataGridViewEx
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
