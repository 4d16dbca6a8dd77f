<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class slopeshape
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(slopeshape))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.BackPanel = New System.Windows.Forms.Panel
        Me.PanelConfirm = New System.Windows.Forms.Panel
        Me.VScroll2 = New System.Windows.Forms.VScrollBar
        Me.HScroll2 = New System.Windows.Forms.HScrollBar
        Me.pict = New System.Windows.Forms.PictureBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnSmall = New System.Windows.Forms.Button
        Me.btnBig = New System.Windows.Forms.Button
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Btn122 = New System.Windows.Forms.Button
        Me.Btn129 = New System.Windows.Forms.Button
        Me.Btn121 = New System.Windows.Forms.Button
        Me.Btn128 = New System.Windows.Forms.Button
        Me.Btn120 = New System.Windows.Forms.Button
        Me.Btn127 = New System.Windows.Forms.Button
        Me.Btn119 = New System.Windows.Forms.Button
        Me.Btn126 = New System.Windows.Forms.Button
        Me.Btn118 = New System.Windows.Forms.Button
        Me.btn125 = New System.Windows.Forms.Button
        Me.Btn117 = New System.Windows.Forms.Button
        Me.Btn124 = New System.Windows.Forms.Button
        Me.Btn116 = New System.Windows.Forms.Button
        Me.Btn123 = New System.Windows.Forms.Button
        Me.Btn115 = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Btn114 = New System.Windows.Forms.Button
        Me.Btn113 = New System.Windows.Forms.Button
        Me.Btn112 = New System.Windows.Forms.Button
        Me.Btn111 = New System.Windows.Forms.Button
        Me.Btn110 = New System.Windows.Forms.Button
        Me.Btn19 = New System.Windows.Forms.Button
        Me.Btn18 = New System.Windows.Forms.Button
        Me.Btn17 = New System.Windows.Forms.Button
        Me.Btn16 = New System.Windows.Forms.Button
        Me.Btn15 = New System.Windows.Forms.Button
        Me.Btn14 = New System.Windows.Forms.Button
        Me.Btn13 = New System.Windows.Forms.Button
        Me.Btn12 = New System.Windows.Forms.Button
        Me.Btn11 = New System.Windows.Forms.Button
        Me.Btn10 = New System.Windows.Forms.Button
        Me.FGrid = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.形状データ読込 = New System.Windows.Forms.Button
        Me.形状データ保存 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.換算式編集 = New System.Windows.Forms.Button
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.btnDataDelete = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.規定値に戻す = New System.Windows.Forms.Button
        Me.規定値として保存 = New System.Windows.Forms.Button
        Me.btnDeletePara = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Combo29 = New System.Windows.Forms.ComboBox
        Me.Combo28 = New System.Windows.Forms.ComboBox
        Me.Combo27 = New System.Windows.Forms.ComboBox
        Me.Combo26 = New System.Windows.Forms.ComboBox
        Me.Combo25 = New System.Windows.Forms.ComboBox
        Me.Combo24 = New System.Windows.Forms.ComboBox
        Me.Combo23 = New System.Windows.Forms.ComboBox
        Me.Combo22 = New System.Windows.Forms.ComboBox
        Me.Combo21 = New System.Windows.Forms.ComboBox
        Me.Combo20 = New System.Windows.Forms.ComboBox
        Me.FGrid1 = New System.Windows.Forms.DataGridView
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HScroll1 = New System.Windows.Forms.HScrollBar
        Me.StatusStrip1.SuspendLayout()
        Me.BackPanel.SuspendLayout()
        Me.PanelConfirm.SuspendLayout()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.FGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.FGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 682)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(900, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(600, 17)
        Me.ToolStripStatusLabel1.Text = "地形条件入力範囲"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(285, 17)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.Text = "F1キーを押すと関連ヘルプを表示します。"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BackPanel
        '
        Me.BackPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackPanel.Controls.Add(Me.PanelConfirm)
        Me.BackPanel.Controls.Add(Me.btnReset)
        Me.BackPanel.Controls.Add(Me.btnSmall)
        Me.BackPanel.Controls.Add(Me.btnBig)
        Me.BackPanel.Controls.Add(Me.VScroll1)
        Me.BackPanel.Controls.Add(Me.Panel1)
        Me.BackPanel.Controls.Add(Me.btnOK)
        Me.BackPanel.Controls.Add(Me.btnCancel)
        Me.BackPanel.Controls.Add(Me.GroupBox1)
        Me.BackPanel.Controls.Add(Me.GroupBox2)
        Me.BackPanel.Controls.Add(Me.btnDataDelete)
        Me.BackPanel.Controls.Add(Me.Frame1)
        Me.BackPanel.Controls.Add(Me.Label2)
        Me.BackPanel.Controls.Add(Me.Label1)
        Me.BackPanel.Location = New System.Drawing.Point(0, 3)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(900, 700)
        Me.BackPanel.TabIndex = 8
        '
        'PanelConfirm
        '
        Me.PanelConfirm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelConfirm.Controls.Add(Me.VScroll2)
        Me.PanelConfirm.Controls.Add(Me.HScroll2)
        Me.PanelConfirm.Controls.Add(Me.pict)
        Me.PanelConfirm.Location = New System.Drawing.Point(405, 30)
        Me.PanelConfirm.Name = "PanelConfirm"
        Me.PanelConfirm.Size = New System.Drawing.Size(485, 423)
        Me.PanelConfirm.TabIndex = 72
        '
        'VScroll2
        '
        Me.VScroll2.Location = New System.Drawing.Point(461, 52)
        Me.VScroll2.Name = "VScroll2"
        Me.VScroll2.Size = New System.Drawing.Size(15, 252)
        Me.VScroll2.TabIndex = 9
        '
        'HScroll2
        '
        Me.HScroll2.Location = New System.Drawing.Point(28, 398)
        Me.HScroll2.Name = "HScroll2"
        Me.HScroll2.Size = New System.Drawing.Size(234, 15)
        Me.HScroll2.TabIndex = 8
        '
        'pict
        '
        Me.pict.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pict.BackColor = System.Drawing.Color.White
        Me.pict.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pict.Location = New System.Drawing.Point(0, 0)
        Me.pict.Name = "pict"
        Me.pict.Size = New System.Drawing.Size(485, 423)
        Me.pict.TabIndex = 7
        Me.pict.TabStop = False
        '
        'btnReset
        '
        Me.btnReset.Image = CType(resources.GetObject("btnReset.Image"), System.Drawing.Image)
        Me.btnReset.Location = New System.Drawing.Point(627, 7)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(28, 23)
        Me.btnReset.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.btnReset, "全体表示")
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnSmall
        '
        Me.btnSmall.Image = CType(resources.GetObject("btnSmall.Image"), System.Drawing.Image)
        Me.btnSmall.Location = New System.Drawing.Point(593, 7)
        Me.btnSmall.Name = "btnSmall"
        Me.btnSmall.Size = New System.Drawing.Size(28, 23)
        Me.btnSmall.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.btnSmall, "縮小")
        Me.btnSmall.UseVisualStyleBackColor = True
        '
        'btnBig
        '
        Me.btnBig.Image = CType(resources.GetObject("btnBig.Image"), System.Drawing.Image)
        Me.btnBig.Location = New System.Drawing.Point(559, 7)
        Me.btnBig.Name = "btnBig"
        Me.btnBig.Size = New System.Drawing.Size(28, 23)
        Me.btnBig.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.btnBig, "拡大")
        Me.btnBig.UseVisualStyleBackColor = True
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(964, -3)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(17, 591)
        Me.VScroll1.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Btn122)
        Me.Panel1.Controls.Add(Me.Btn129)
        Me.Panel1.Controls.Add(Me.Btn121)
        Me.Panel1.Controls.Add(Me.Btn128)
        Me.Panel1.Controls.Add(Me.Btn120)
        Me.Panel1.Controls.Add(Me.Btn127)
        Me.Panel1.Controls.Add(Me.Btn119)
        Me.Panel1.Controls.Add(Me.Btn126)
        Me.Panel1.Controls.Add(Me.Btn118)
        Me.Panel1.Controls.Add(Me.btn125)
        Me.Panel1.Controls.Add(Me.Btn117)
        Me.Panel1.Controls.Add(Me.Btn124)
        Me.Panel1.Controls.Add(Me.Btn116)
        Me.Panel1.Controls.Add(Me.Btn123)
        Me.Panel1.Controls.Add(Me.Btn115)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.Btn114)
        Me.Panel1.Controls.Add(Me.Btn113)
        Me.Panel1.Controls.Add(Me.Btn112)
        Me.Panel1.Controls.Add(Me.Btn111)
        Me.Panel1.Controls.Add(Me.Btn110)
        Me.Panel1.Controls.Add(Me.Btn19)
        Me.Panel1.Controls.Add(Me.Btn18)
        Me.Panel1.Controls.Add(Me.Btn17)
        Me.Panel1.Controls.Add(Me.Btn16)
        Me.Panel1.Controls.Add(Me.Btn15)
        Me.Panel1.Controls.Add(Me.Btn14)
        Me.Panel1.Controls.Add(Me.Btn13)
        Me.Panel1.Controls.Add(Me.Btn12)
        Me.Panel1.Controls.Add(Me.Btn11)
        Me.Panel1.Controls.Add(Me.Btn10)
        Me.Panel1.Controls.Add(Me.FGrid)
        Me.Panel1.Location = New System.Drawing.Point(12, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(375, 342)
        Me.Panel1.TabIndex = 68
        '
        'Btn122
        '
        Me.Btn122.Image = CType(resources.GetObject("Btn122.Image"), System.Drawing.Image)
        Me.Btn122.Location = New System.Drawing.Point(200, 256)
        Me.Btn122.Name = "Btn122"
        Me.Btn122.Size = New System.Drawing.Size(20, 20)
        Me.Btn122.TabIndex = 113
        Me.Btn122.UseVisualStyleBackColor = True
        Me.Btn122.Visible = False
        '
        'Btn129
        '
        Me.Btn129.Image = CType(resources.GetObject("Btn129.Image"), System.Drawing.Image)
        Me.Btn129.Location = New System.Drawing.Point(154, 230)
        Me.Btn129.Name = "Btn129"
        Me.Btn129.Size = New System.Drawing.Size(20, 20)
        Me.Btn129.TabIndex = 112
        Me.Btn129.UseVisualStyleBackColor = True
        Me.Btn129.Visible = False
        '
        'Btn121
        '
        Me.Btn121.Image = CType(resources.GetObject("Btn121.Image"), System.Drawing.Image)
        Me.Btn121.Location = New System.Drawing.Point(200, 230)
        Me.Btn121.Name = "Btn121"
        Me.Btn121.Size = New System.Drawing.Size(20, 20)
        Me.Btn121.TabIndex = 111
        Me.Btn121.UseVisualStyleBackColor = True
        Me.Btn121.Visible = False
        '
        'Btn128
        '
        Me.Btn128.Image = CType(resources.GetObject("Btn128.Image"), System.Drawing.Image)
        Me.Btn128.Location = New System.Drawing.Point(154, 204)
        Me.Btn128.Name = "Btn128"
        Me.Btn128.Size = New System.Drawing.Size(20, 20)
        Me.Btn128.TabIndex = 110
        Me.Btn128.UseVisualStyleBackColor = True
        Me.Btn128.Visible = False
        '
        'Btn120
        '
        Me.Btn120.Image = CType(resources.GetObject("Btn120.Image"), System.Drawing.Image)
        Me.Btn120.Location = New System.Drawing.Point(200, 204)
        Me.Btn120.Name = "Btn120"
        Me.Btn120.Size = New System.Drawing.Size(20, 20)
        Me.Btn120.TabIndex = 109
        Me.Btn120.UseVisualStyleBackColor = True
        Me.Btn120.Visible = False
        '
        'Btn127
        '
        Me.Btn127.Image = CType(resources.GetObject("Btn127.Image"), System.Drawing.Image)
        Me.Btn127.Location = New System.Drawing.Point(154, 178)
        Me.Btn127.Name = "Btn127"
        Me.Btn127.Size = New System.Drawing.Size(20, 20)
        Me.Btn127.TabIndex = 108
        Me.Btn127.UseVisualStyleBackColor = True
        Me.Btn127.Visible = False
        '
        'Btn119
        '
        Me.Btn119.Image = CType(resources.GetObject("Btn119.Image"), System.Drawing.Image)
        Me.Btn119.Location = New System.Drawing.Point(200, 178)
        Me.Btn119.Name = "Btn119"
        Me.Btn119.Size = New System.Drawing.Size(20, 20)
        Me.Btn119.TabIndex = 107
        Me.Btn119.UseVisualStyleBackColor = True
        Me.Btn119.Visible = False
        '
        'Btn126
        '
        Me.Btn126.Image = CType(resources.GetObject("Btn126.Image"), System.Drawing.Image)
        Me.Btn126.Location = New System.Drawing.Point(154, 144)
        Me.Btn126.Name = "Btn126"
        Me.Btn126.Size = New System.Drawing.Size(20, 20)
        Me.Btn126.TabIndex = 106
        Me.Btn126.UseVisualStyleBackColor = True
        Me.Btn126.Visible = False
        '
        'Btn118
        '
        Me.Btn118.Image = CType(resources.GetObject("Btn118.Image"), System.Drawing.Image)
        Me.Btn118.Location = New System.Drawing.Point(200, 144)
        Me.Btn118.Name = "Btn118"
        Me.Btn118.Size = New System.Drawing.Size(20, 20)
        Me.Btn118.TabIndex = 105
        Me.Btn118.UseVisualStyleBackColor = True
        Me.Btn118.Visible = False
        '
        'btn125
        '
        Me.btn125.Image = CType(resources.GetObject("btn125.Image"), System.Drawing.Image)
        Me.btn125.Location = New System.Drawing.Point(154, 118)
        Me.btn125.Name = "btn125"
        Me.btn125.Size = New System.Drawing.Size(20, 20)
        Me.btn125.TabIndex = 104
        Me.btn125.UseVisualStyleBackColor = True
        Me.btn125.Visible = False
        '
        'Btn117
        '
        Me.Btn117.Image = CType(resources.GetObject("Btn117.Image"), System.Drawing.Image)
        Me.Btn117.Location = New System.Drawing.Point(200, 118)
        Me.Btn117.Name = "Btn117"
        Me.Btn117.Size = New System.Drawing.Size(20, 20)
        Me.Btn117.TabIndex = 103
        Me.Btn117.UseVisualStyleBackColor = True
        Me.Btn117.Visible = False
        '
        'Btn124
        '
        Me.Btn124.Image = CType(resources.GetObject("Btn124.Image"), System.Drawing.Image)
        Me.Btn124.Location = New System.Drawing.Point(154, 92)
        Me.Btn124.Name = "Btn124"
        Me.Btn124.Size = New System.Drawing.Size(20, 20)
        Me.Btn124.TabIndex = 102
        Me.Btn124.UseVisualStyleBackColor = True
        Me.Btn124.Visible = False
        '
        'Btn116
        '
        Me.Btn116.Image = CType(resources.GetObject("Btn116.Image"), System.Drawing.Image)
        Me.Btn116.Location = New System.Drawing.Point(200, 92)
        Me.Btn116.Name = "Btn116"
        Me.Btn116.Size = New System.Drawing.Size(20, 20)
        Me.Btn116.TabIndex = 101
        Me.Btn116.UseVisualStyleBackColor = True
        Me.Btn116.Visible = False
        '
        'Btn123
        '
        Me.Btn123.Image = CType(resources.GetObject("Btn123.Image"), System.Drawing.Image)
        Me.Btn123.Location = New System.Drawing.Point(154, 66)
        Me.Btn123.Name = "Btn123"
        Me.Btn123.Size = New System.Drawing.Size(20, 20)
        Me.Btn123.TabIndex = 100
        Me.Btn123.UseVisualStyleBackColor = True
        Me.Btn123.Visible = False
        '
        'Btn115
        '
        Me.Btn115.Image = CType(resources.GetObject("Btn115.Image"), System.Drawing.Image)
        Me.Btn115.Location = New System.Drawing.Point(200, 66)
        Me.Btn115.Name = "Btn115"
        Me.Btn115.Size = New System.Drawing.Size(20, 20)
        Me.Btn115.TabIndex = 99
        Me.Btn115.UseVisualStyleBackColor = True
        Me.Btn115.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(99, 128)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(132, 136)
        Me.ListBox1.TabIndex = 84
        Me.ListBox1.Visible = False
        '
        'Btn114
        '
        Me.Btn114.Image = CType(resources.GetObject("Btn114.Image"), System.Drawing.Image)
        Me.Btn114.Location = New System.Drawing.Point(300, 206)
        Me.Btn114.Name = "Btn114"
        Me.Btn114.Size = New System.Drawing.Size(20, 20)
        Me.Btn114.TabIndex = 98
        Me.Btn114.UseVisualStyleBackColor = True
        Me.Btn114.Visible = False
        '
        'Btn113
        '
        Me.Btn113.Image = CType(resources.GetObject("Btn113.Image"), System.Drawing.Image)
        Me.Btn113.Location = New System.Drawing.Point(254, 180)
        Me.Btn113.Name = "Btn113"
        Me.Btn113.Size = New System.Drawing.Size(20, 20)
        Me.Btn113.TabIndex = 97
        Me.Btn113.UseVisualStyleBackColor = True
        Me.Btn113.Visible = False
        '
        'Btn112
        '
        Me.Btn112.Image = CType(resources.GetObject("Btn112.Image"), System.Drawing.Image)
        Me.Btn112.Location = New System.Drawing.Point(300, 180)
        Me.Btn112.Name = "Btn112"
        Me.Btn112.Size = New System.Drawing.Size(20, 20)
        Me.Btn112.TabIndex = 96
        Me.Btn112.UseVisualStyleBackColor = True
        Me.Btn112.Visible = False
        '
        'Btn111
        '
        Me.Btn111.Image = CType(resources.GetObject("Btn111.Image"), System.Drawing.Image)
        Me.Btn111.Location = New System.Drawing.Point(254, 154)
        Me.Btn111.Name = "Btn111"
        Me.Btn111.Size = New System.Drawing.Size(20, 20)
        Me.Btn111.TabIndex = 95
        Me.Btn111.UseVisualStyleBackColor = True
        Me.Btn111.Visible = False
        '
        'Btn110
        '
        Me.Btn110.Image = CType(resources.GetObject("Btn110.Image"), System.Drawing.Image)
        Me.Btn110.Location = New System.Drawing.Point(300, 154)
        Me.Btn110.Name = "Btn110"
        Me.Btn110.Size = New System.Drawing.Size(20, 20)
        Me.Btn110.TabIndex = 94
        Me.Btn110.UseVisualStyleBackColor = True
        Me.Btn110.Visible = False
        '
        'Btn19
        '
        Me.Btn19.Image = CType(resources.GetObject("Btn19.Image"), System.Drawing.Image)
        Me.Btn19.Location = New System.Drawing.Point(254, 128)
        Me.Btn19.Name = "Btn19"
        Me.Btn19.Size = New System.Drawing.Size(20, 20)
        Me.Btn19.TabIndex = 93
        Me.Btn19.UseVisualStyleBackColor = True
        Me.Btn19.Visible = False
        '
        'Btn18
        '
        Me.Btn18.Image = CType(resources.GetObject("Btn18.Image"), System.Drawing.Image)
        Me.Btn18.Location = New System.Drawing.Point(300, 128)
        Me.Btn18.Name = "Btn18"
        Me.Btn18.Size = New System.Drawing.Size(20, 20)
        Me.Btn18.TabIndex = 92
        Me.Btn18.UseVisualStyleBackColor = True
        Me.Btn18.Visible = False
        '
        'Btn17
        '
        Me.Btn17.Image = CType(resources.GetObject("Btn17.Image"), System.Drawing.Image)
        Me.Btn17.Location = New System.Drawing.Point(254, 94)
        Me.Btn17.Name = "Btn17"
        Me.Btn17.Size = New System.Drawing.Size(20, 20)
        Me.Btn17.TabIndex = 91
        Me.Btn17.UseVisualStyleBackColor = True
        Me.Btn17.Visible = False
        '
        'Btn16
        '
        Me.Btn16.Image = CType(resources.GetObject("Btn16.Image"), System.Drawing.Image)
        Me.Btn16.Location = New System.Drawing.Point(300, 94)
        Me.Btn16.Name = "Btn16"
        Me.Btn16.Size = New System.Drawing.Size(20, 20)
        Me.Btn16.TabIndex = 90
        Me.Btn16.UseVisualStyleBackColor = True
        Me.Btn16.Visible = False
        '
        'Btn15
        '
        Me.Btn15.Image = CType(resources.GetObject("Btn15.Image"), System.Drawing.Image)
        Me.Btn15.Location = New System.Drawing.Point(254, 68)
        Me.Btn15.Name = "Btn15"
        Me.Btn15.Size = New System.Drawing.Size(20, 20)
        Me.Btn15.TabIndex = 89
        Me.Btn15.UseVisualStyleBackColor = True
        Me.Btn15.Visible = False
        '
        'Btn14
        '
        Me.Btn14.Image = CType(resources.GetObject("Btn14.Image"), System.Drawing.Image)
        Me.Btn14.Location = New System.Drawing.Point(300, 68)
        Me.Btn14.Name = "Btn14"
        Me.Btn14.Size = New System.Drawing.Size(20, 20)
        Me.Btn14.TabIndex = 88
        Me.Btn14.UseVisualStyleBackColor = True
        Me.Btn14.Visible = False
        '
        'Btn13
        '
        Me.Btn13.Image = CType(resources.GetObject("Btn13.Image"), System.Drawing.Image)
        Me.Btn13.Location = New System.Drawing.Point(254, 42)
        Me.Btn13.Name = "Btn13"
        Me.Btn13.Size = New System.Drawing.Size(20, 20)
        Me.Btn13.TabIndex = 87
        Me.Btn13.UseVisualStyleBackColor = True
        Me.Btn13.Visible = False
        '
        'Btn12
        '
        Me.Btn12.Image = CType(resources.GetObject("Btn12.Image"), System.Drawing.Image)
        Me.Btn12.Location = New System.Drawing.Point(300, 42)
        Me.Btn12.Name = "Btn12"
        Me.Btn12.Size = New System.Drawing.Size(20, 20)
        Me.Btn12.TabIndex = 86
        Me.Btn12.UseVisualStyleBackColor = True
        Me.Btn12.Visible = False
        '
        'Btn11
        '
        Me.Btn11.Image = CType(resources.GetObject("Btn11.Image"), System.Drawing.Image)
        Me.Btn11.Location = New System.Drawing.Point(254, 16)
        Me.Btn11.Name = "Btn11"
        Me.Btn11.Size = New System.Drawing.Size(20, 20)
        Me.Btn11.TabIndex = 85
        Me.Btn11.UseVisualStyleBackColor = True
        Me.Btn11.Visible = False
        '
        'Btn10
        '
        Me.Btn10.Image = CType(resources.GetObject("Btn10.Image"), System.Drawing.Image)
        Me.Btn10.Location = New System.Drawing.Point(300, 16)
        Me.Btn10.Name = "Btn10"
        Me.Btn10.Size = New System.Drawing.Size(20, 20)
        Me.Btn10.TabIndex = 84
        Me.Btn10.UseVisualStyleBackColor = True
        Me.Btn10.Visible = False
        '
        'FGrid
        '
        Me.FGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FGrid.ColumnHeadersHeight = 40
        Me.FGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.FGrid.Location = New System.Drawing.Point(0, 0)
        Me.FGrid.Name = "FGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.FGrid.RowTemplate.Height = 21
        Me.FGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FGrid.Size = New System.Drawing.Size(375, 342)
        Me.FGrid.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(791, 642)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(73, 28)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(791, 601)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 28)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.形状データ読込)
        Me.GroupBox1.Controls.Add(Me.形状データ保存)
        Me.GroupBox1.Location = New System.Drawing.Point(759, 464)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 124)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "地形条件"
        '
        '形状データ読込
        '
        Me.形状データ読込.Location = New System.Drawing.Point(32, 64)
        Me.形状データ読込.Name = "形状データ読込"
        Me.形状データ読込.Size = New System.Drawing.Size(73, 28)
        Me.形状データ読込.TabIndex = 15
        Me.形状データ読込.Text = "読込"
        Me.形状データ読込.UseVisualStyleBackColor = True
        '
        '形状データ保存
        '
        Me.形状データ保存.Location = New System.Drawing.Point(32, 23)
        Me.形状データ保存.Name = "形状データ保存"
        Me.形状データ保存.Size = New System.Drawing.Size(73, 28)
        Me.形状データ保存.TabIndex = 14
        Me.形状データ保存.Text = "保存"
        Me.形状データ保存.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.換算式編集)
        Me.GroupBox2.Controls.Add(Me.Option2)
        Me.GroupBox2.Controls.Add(Me.Option1)
        Me.GroupBox2.Location = New System.Drawing.Point(120, 384)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(265, 67)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "抵抗係数Ｃｋ"
        '
        '換算式編集
        '
        Me.換算式編集.Location = New System.Drawing.Point(176, 32)
        Me.換算式編集.Name = "換算式編集"
        Me.換算式編集.Size = New System.Drawing.Size(73, 25)
        Me.換算式編集.TabIndex = 11
        Me.換算式編集.Text = "換算式編集"
        Me.換算式編集.UseVisualStyleBackColor = True
        '
        'Option2
        '
        Me.Option2.AutoSize = True
        Me.Option2.Location = New System.Drawing.Point(17, 44)
        Me.Option2.Name = "Option2"
        Me.Option2.Size = New System.Drawing.Size(149, 16)
        Me.Option2.TabIndex = 1
        Me.Option2.TabStop = True
        Me.Option2.Text = "等価摩擦係数μから換算"
        Me.Option2.UseVisualStyleBackColor = True
        '
        'Option1
        '
        Me.Option1.AutoSize = True
        Me.Option1.Location = New System.Drawing.Point(17, 19)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(71, 16)
        Me.Option1.TabIndex = 0
        Me.Option1.TabStop = True
        Me.Option1.Text = "直接入力"
        Me.Option1.UseVisualStyleBackColor = True
        '
        'btnDataDelete
        '
        Me.btnDataDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDataDelete.Location = New System.Drawing.Point(8, 388)
        Me.btnDataDelete.Name = "btnDataDelete"
        Me.btnDataDelete.Size = New System.Drawing.Size(92, 25)
        Me.btnDataDelete.TabIndex = 10
        Me.btnDataDelete.Text = "形状データ消去"
        Me.btnDataDelete.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.Controls.Add(Me.Panel4)
        Me.Frame1.Controls.Add(Me.Panel3)
        Me.Frame1.Location = New System.Drawing.Point(8, 453)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(745, 217)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "■パラメータの設定"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.規定値に戻す)
        Me.Panel4.Controls.Add(Me.規定値として保存)
        Me.Panel4.Controls.Add(Me.btnDeletePara)
        Me.Panel4.Location = New System.Drawing.Point(8, 182)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(535, 25)
        Me.Panel4.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(213, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "現在の設定を・・・"
        '
        '規定値に戻す
        '
        Me.規定値に戻す.Location = New System.Drawing.Point(430, 0)
        Me.規定値に戻す.Name = "規定値に戻す"
        Me.規定値に戻す.Size = New System.Drawing.Size(100, 25)
        Me.規定値に戻す.TabIndex = 13
        Me.規定値に戻す.Text = "規定値に戻す"
        Me.規定値に戻す.UseVisualStyleBackColor = True
        '
        '規定値として保存
        '
        Me.規定値として保存.Location = New System.Drawing.Point(309, 0)
        Me.規定値として保存.Name = "規定値として保存"
        Me.規定値として保存.Size = New System.Drawing.Size(100, 25)
        Me.規定値として保存.TabIndex = 12
        Me.規定値として保存.Text = "規定値として保存"
        Me.規定値として保存.UseVisualStyleBackColor = True
        '
        'btnDeletePara
        '
        Me.btnDeletePara.Location = New System.Drawing.Point(-1, 0)
        Me.btnDeletePara.Name = "btnDeletePara"
        Me.btnDeletePara.Size = New System.Drawing.Size(89, 25)
        Me.btnDeletePara.TabIndex = 11
        Me.btnDeletePara.Text = "パラメータ消去"
        Me.btnDeletePara.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Controls.Add(Me.Combo29)
        Me.Panel3.Controls.Add(Me.Combo28)
        Me.Panel3.Controls.Add(Me.Combo27)
        Me.Panel3.Controls.Add(Me.Combo26)
        Me.Panel3.Controls.Add(Me.Combo25)
        Me.Panel3.Controls.Add(Me.Combo24)
        Me.Panel3.Controls.Add(Me.Combo23)
        Me.Panel3.Controls.Add(Me.Combo22)
        Me.Panel3.Controls.Add(Me.Combo21)
        Me.Panel3.Controls.Add(Me.Combo20)
        Me.Panel3.Controls.Add(Me.FGrid1)
        Me.Panel3.Location = New System.Drawing.Point(8, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(711, 157)
        Me.Panel3.TabIndex = 0
        '
        'Combo29
        '
        Me.Combo29.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo29.FormattingEnabled = True
        Me.Combo29.Location = New System.Drawing.Point(465, 119)
        Me.Combo29.Name = "Combo29"
        Me.Combo29.Size = New System.Drawing.Size(100, 20)
        Me.Combo29.TabIndex = 3
        '
        'Combo28
        '
        Me.Combo28.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo28.FormattingEnabled = True
        Me.Combo28.Location = New System.Drawing.Point(571, 119)
        Me.Combo28.Name = "Combo28"
        Me.Combo28.Size = New System.Drawing.Size(100, 20)
        Me.Combo28.TabIndex = 3
        '
        'Combo27
        '
        Me.Combo27.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo27.FormattingEnabled = True
        Me.Combo27.Location = New System.Drawing.Point(465, 93)
        Me.Combo27.Name = "Combo27"
        Me.Combo27.Size = New System.Drawing.Size(100, 20)
        Me.Combo27.TabIndex = 3
        '
        'Combo26
        '
        Me.Combo26.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo26.FormattingEnabled = True
        Me.Combo26.Location = New System.Drawing.Point(571, 93)
        Me.Combo26.Name = "Combo26"
        Me.Combo26.Size = New System.Drawing.Size(100, 20)
        Me.Combo26.TabIndex = 3
        '
        'Combo25
        '
        Me.Combo25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo25.FormattingEnabled = True
        Me.Combo25.Location = New System.Drawing.Point(465, 67)
        Me.Combo25.Name = "Combo25"
        Me.Combo25.Size = New System.Drawing.Size(100, 20)
        Me.Combo25.TabIndex = 3
        '
        'Combo24
        '
        Me.Combo24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo24.FormattingEnabled = True
        Me.Combo24.Location = New System.Drawing.Point(571, 67)
        Me.Combo24.Name = "Combo24"
        Me.Combo24.Size = New System.Drawing.Size(100, 20)
        Me.Combo24.TabIndex = 3
        '
        'Combo23
        '
        Me.Combo23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo23.FormattingEnabled = True
        Me.Combo23.Location = New System.Drawing.Point(465, 39)
        Me.Combo23.Name = "Combo23"
        Me.Combo23.Size = New System.Drawing.Size(100, 20)
        Me.Combo23.TabIndex = 3
        '
        'Combo22
        '
        Me.Combo22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo22.FormattingEnabled = True
        Me.Combo22.Location = New System.Drawing.Point(571, 39)
        Me.Combo22.Name = "Combo22"
        Me.Combo22.Size = New System.Drawing.Size(100, 20)
        Me.Combo22.TabIndex = 3
        '
        'Combo21
        '
        Me.Combo21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo21.FormattingEnabled = True
        Me.Combo21.Location = New System.Drawing.Point(465, 3)
        Me.Combo21.Name = "Combo21"
        Me.Combo21.Size = New System.Drawing.Size(100, 20)
        Me.Combo21.TabIndex = 3
        '
        'Combo20
        '
        Me.Combo20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo20.FormattingEnabled = True
        Me.Combo20.Location = New System.Drawing.Point(571, 3)
        Me.Combo20.Name = "Combo20"
        Me.Combo20.Size = New System.Drawing.Size(100, 20)
        Me.Combo20.TabIndex = 2
        '
        'FGrid1
        '
        Me.FGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.FGrid1.ColumnHeadersHeight = 40
        Me.FGrid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FGrid1.DefaultCellStyle = DataGridViewCellStyle5
        Me.FGrid1.Location = New System.Drawing.Point(0, 0)
        Me.FGrid1.Name = "FGrid1"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGrid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.FGrid1.RowTemplate.Height = 21
        Me.FGrid1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FGrid1.Size = New System.Drawing.Size(713, 193)
        Me.FGrid1.TabIndex = 0
        '
        'Column5
        '
        Me.Column5.HeaderText = ""
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = ""
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = ""
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.HeaderText = ""
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.HeaderText = ""
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.HeaderText = ""
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        Me.Column11.HeaderText = ""
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.HeaderText = ""
        Me.Column12.Name = "Column12"
        '
        'Column13
        '
        Me.Column13.HeaderText = ""
        Me.Column13.Name = "Column13"
        '
        'Column14
        '
        Me.Column14.HeaderText = ""
        Me.Column14.Name = "Column14"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(403, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "■形状確認図"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "■形状データ"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "橙Evlatia.bmp")
        Me.ImageList1.Images.SetKeyName(5, "紫Evlatia.bmp")
        Me.ImageList1.Images.SetKeyName(6, "茶Evlatia.bmp")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "草Evlatia.bmp")
        Me.ImageList1.Images.SetKeyName(9, "濃い草Evlatia.bmp")
        '
        'mnuEdit
        '
        Me.mnuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuEdit.Size = New System.Drawing.Size(116, 70)
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Size = New System.Drawing.Size(115, 22)
        Me.mnuCut.Text = "切り取り"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(115, 22)
        Me.mnuCopy.Text = "コピー"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(115, 22)
        Me.mnuPaste.Text = "貼り付け"
        '
        'HScroll1
        '
        Me.HScroll1.Location = New System.Drawing.Point(11, 715)
        Me.HScroll1.Name = "HScroll1"
        Me.HScroll1.Size = New System.Drawing.Size(970, 17)
        Me.HScroll1.TabIndex = 9
        '
        'slopeshape
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 704)
        Me.Controls.Add(Me.HScroll1)
        Me.Controls.Add(Me.BackPanel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(916, 743)
        Me.Name = "slopeshape"
        Me.Text = "地形条件"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.BackPanel.ResumeLayout(False)
        Me.BackPanel.PerformLayout()
        Me.PanelConfirm.ResumeLayout(False)
        CType(Me.pict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.FGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.FGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuEdit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PanelConfirm As System.Windows.Forms.Panel
    Friend WithEvents VScroll2 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScroll2 As System.Windows.Forms.HScrollBar
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnSmall As System.Windows.Forms.Button
    Friend WithEvents btnBig As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn122 As System.Windows.Forms.Button
    Friend WithEvents Btn129 As System.Windows.Forms.Button
    Friend WithEvents Btn121 As System.Windows.Forms.Button
    Friend WithEvents Btn128 As System.Windows.Forms.Button
    Friend WithEvents Btn120 As System.Windows.Forms.Button
    Friend WithEvents Btn127 As System.Windows.Forms.Button
    Friend WithEvents Btn119 As System.Windows.Forms.Button
    Friend WithEvents Btn126 As System.Windows.Forms.Button
    Friend WithEvents Btn118 As System.Windows.Forms.Button
    Friend WithEvents btn125 As System.Windows.Forms.Button
    Friend WithEvents Btn117 As System.Windows.Forms.Button
    Friend WithEvents Btn124 As System.Windows.Forms.Button
    Friend WithEvents Btn116 As System.Windows.Forms.Button
    Friend WithEvents Btn123 As System.Windows.Forms.Button
    Friend WithEvents Btn115 As System.Windows.Forms.Button
    Friend WithEvents Btn114 As System.Windows.Forms.Button
    Friend WithEvents Btn113 As System.Windows.Forms.Button
    Friend WithEvents Btn112 As System.Windows.Forms.Button
    Friend WithEvents Btn111 As System.Windows.Forms.Button
    Friend WithEvents Btn110 As System.Windows.Forms.Button
    Friend WithEvents Btn19 As System.Windows.Forms.Button
    Friend WithEvents Btn18 As System.Windows.Forms.Button
    Friend WithEvents Btn17 As System.Windows.Forms.Button
    Friend WithEvents Btn16 As System.Windows.Forms.Button
    Friend WithEvents Btn15 As System.Windows.Forms.Button
    Friend WithEvents Btn14 As System.Windows.Forms.Button
    Friend WithEvents Btn13 As System.Windows.Forms.Button
    Friend WithEvents Btn12 As System.Windows.Forms.Button
    Friend WithEvents Btn11 As System.Windows.Forms.Button
    Friend WithEvents Btn10 As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents 形状データ読込 As System.Windows.Forms.Button
    Friend WithEvents 形状データ保存 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Option1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDataDelete As System.Windows.Forms.Button
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents 規定値に戻す As System.Windows.Forms.Button
    Friend WithEvents 規定値として保存 As System.Windows.Forms.Button
    Friend WithEvents btnDeletePara As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Combo29 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo28 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo27 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo26 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo25 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo24 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo23 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo22 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo21 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo20 As System.Windows.Forms.ComboBox
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
