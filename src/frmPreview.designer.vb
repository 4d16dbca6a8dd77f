<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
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

    'メモ: 以下のプロージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreview))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PanelToolStrip = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btn印刷 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn最初のページ = New System.Windows.Forms.ToolStripButton
        Me.btn前ページ = New System.Windows.Forms.ToolStripButton
        Me.btn次ページ = New System.Windows.Forms.ToolStripButton
        Me.btn最後のページ = New System.Windows.Forms.ToolStripButton
        Me.txtPageNum = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton拡大 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton縮小 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ComboScale = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btn閉じる = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.TimerPrinter = New System.Windows.Forms.Timer(Me.components)
        Me.PanelToolStrip.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PanelToolStrip
        '
        Me.PanelToolStrip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelToolStrip.Controls.Add(Me.ToolStrip1)
        Me.PanelToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolStrip.Name = "PanelToolStrip"
        Me.PanelToolStrip.Size = New System.Drawing.Size(1029, 25)
        Me.PanelToolStrip.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn印刷, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.btn最初のページ, Me.btn前ページ, Me.btn次ページ, Me.btn最後のページ, Me.txtPageNum, Me.ToolStripSeparator3, Me.ToolStripButton拡大, Me.ToolStripSeparator5, Me.ToolStripButton縮小, Me.ToolStripSeparator6, Me.ComboScale, Me.ToolStripSeparator7, Me.btn閉じる, Me.ToolStripSeparator8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1027, 23)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn印刷
        '
        Me.btn印刷.AutoToolTip = False
        Me.btn印刷.Image = CType(resources.GetObject("btn印刷.Image"), System.Drawing.Image)
        Me.btn印刷.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn印刷.Name = "btn印刷"
        Me.btn印刷.Size = New System.Drawing.Size(89, 20)
        Me.btn印刷.Text = "     印刷     "
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Enabled = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(97, 20)
        Me.ToolStripLabel1.Text = "                       "
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'btn最初のページ
        '
        Me.btn最初のページ.Image = CType(resources.GetObject("btn最初のページ.Image"), System.Drawing.Image)
        Me.btn最初のページ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn最初のページ.Name = "btn最初のページ"
        Me.btn最初のページ.Size = New System.Drawing.Size(59, 20)
        Me.btn最初のページ.Text = "最初へ"
        '
        'btn前ページ
        '
        Me.btn前ページ.Image = CType(resources.GetObject("btn前ページ.Image"), System.Drawing.Image)
        Me.btn前ページ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn前ページ.Name = "btn前ページ"
        Me.btn前ページ.Size = New System.Drawing.Size(67, 20)
        Me.btn前ページ.Text = "前ページ"
        '
        'btn次ページ
        '
        Me.btn次ページ.Image = CType(resources.GetObject("btn次ページ.Image"), System.Drawing.Image)
        Me.btn次ページ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn次ページ.Name = "btn次ページ"
        Me.btn次ページ.Size = New System.Drawing.Size(67, 20)
        Me.btn次ページ.Text = "次ページ"
        '
        'btn最後のページ
        '
        Me.btn最後のページ.Image = CType(resources.GetObject("btn最後のページ.Image"), System.Drawing.Image)
        Me.btn最後のページ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn最後のページ.Name = "btn最後のページ"
        Me.btn最後のページ.Size = New System.Drawing.Size(59, 20)
        Me.btn最後のページ.Text = "最後へ"
        '
        'txtPageNum
        '
        Me.txtPageNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPageNum.Name = "txtPageNum"
        Me.txtPageNum.ShortcutsEnabled = False
        Me.txtPageNum.Size = New System.Drawing.Size(100, 23)
        Me.txtPageNum.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton拡大
        '
        Me.ToolStripButton拡大.AutoToolTip = False
        Me.ToolStripButton拡大.Image = CType(resources.GetObject("ToolStripButton拡大.Image"), System.Drawing.Image)
        Me.ToolStripButton拡大.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton拡大.Name = "ToolStripButton拡大"
        Me.ToolStripButton拡大.Size = New System.Drawing.Size(49, 20)
        Me.ToolStripButton拡大.Text = "拡大"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton縮小
        '
        Me.ToolStripButton縮小.AutoToolTip = False
        Me.ToolStripButton縮小.Image = CType(resources.GetObject("ToolStripButton縮小.Image"), System.Drawing.Image)
        Me.ToolStripButton縮小.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton縮小.Name = "ToolStripButton縮小"
        Me.ToolStripButton縮小.Size = New System.Drawing.Size(49, 20)
        Me.ToolStripButton縮小.Text = "縮小"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ComboScale
        '
        Me.ComboScale.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ComboScale.Name = "ComboScale"
        Me.ComboScale.Size = New System.Drawing.Size(100, 23)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'btn閉じる
        '
        Me.btn閉じる.AutoToolTip = False
        Me.btn閉じる.Image = CType(resources.GetObject("btn閉じる.Image"), System.Drawing.Image)
        Me.btn閉じる.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn閉じる.Name = "btn閉じる"
        Me.btn閉じる.Size = New System.Drawing.Size(55, 20)
        Me.btn閉じる.Text = "閉じる"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(0, 25)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(1029, 665)
        Me.PrintPreviewControl1.TabIndex = 3
        Me.PrintPreviewControl1.UseAntiAlias = True
        Me.PrintPreviewControl1.Zoom = 0.50384944396920451
        '
        'PrintDocument1
        '
        '
        'TimerPrinter
        '
        Me.TimerPrinter.Interval = 10
        '
        'frmPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 690)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.PanelToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "印刷プレビュー"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelToolStrip.ResumeLayout(False)
        Me.PanelToolStrip.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PanelToolStrip As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn印刷 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton拡大 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton縮小 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComboScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn閉じる As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents btn最初のページ As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn前ページ As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn次ページ As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn最後のページ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtPageNum As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerPrinter As System.Windows.Forms.Timer
End Class
