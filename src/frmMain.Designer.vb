<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Evlatia.frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPageSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTraceSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ｍnuＩｎｐｕｔ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInitialSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLandCondition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRockCondition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimuStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimuHalt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTraceShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnalysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInspectPointSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnalySetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInspectAnaly1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInspectAnaly2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInspectAnaly3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuresultShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTopicSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuversionInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Pic7G = New System.Windows.Forms.Panel()
        Me.Pic7R = New System.Windows.Forms.Panel()
        Me.Pic6G = New System.Windows.Forms.Panel()
        Me.Pic6R = New System.Windows.Forms.Panel()
        Me.Pic5D = New System.Windows.Forms.Panel()
        Me.Pic5W = New System.Windows.Forms.Panel()
        Me.Pic4Y = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Pic4D = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Pic4W = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Pic3R = New System.Windows.Forms.Panel()
        Me.Pic3G = New System.Windows.Forms.Panel()
        Me.Pic2R = New System.Windows.Forms.Panel()
        Me.Pic2G = New System.Windows.Forms.Panel()
        Me.Pic1R = New System.Windows.Forms.Panel()
        Me.Pic1G = New System.Windows.Forms.Panel()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.分析結果一覧 = New System.Windows.Forms.Button()
        Me.照査点3分析 = New System.Windows.Forms.Button()
        Me.照査点2分析 = New System.Windows.Forms.Button()
        Me.照査点1分析 = New System.Windows.Forms.Button()
        Me.分析設定 = New System.Windows.Forms.Button()
        Me.照査点設定 = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.計算過程表示 = New System.Windows.Forms.Button()
        Me.軌跡図表示 = New System.Windows.Forms.Button()
        Me.中止 = New System.Windows.Forms.Button()
        Me.開始 = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.登録編集 = New System.Windows.Forms.Button()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.落石条件 = New System.Windows.Forms.Button()
        Me.地形条件 = New System.Windows.Forms.Button()
        Me.初期設定 = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Line1 = New System.Windows.Forms.Panel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolStrip1 = New Evlatia.ToolStripEx()
        Me.新規作成ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.開くToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.上書き保存ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.名前を付けて保存ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.印刷ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.印刷プレビューToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.軌跡図DXF保存ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.拡大ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.縮小ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.全体表示ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ヘルプToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimerPrinter = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Pic5D.SuspendLayout()
        Me.Pic4Y.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pic4D.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pic4W.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.ｍnuＩｎｐｕｔ, Me.mnuSimu, Me.mnuAnalysis, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(993, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.mnuPageSetting, Me.mnuPrint, Me.mnuPreview, Me.mnuTraceSave, Me.ToolStripMenuItem1, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(51, 20)
        Me.mnuFile.Text = "ファイル"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(158, 22)
        Me.mnuNew.Text = "新規作成"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(158, 22)
        Me.mnuOpen.Text = "開く"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(158, 22)
        Me.mnuSave.Text = "上書き保存"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(158, 22)
        Me.mnuSaveAs.Text = "名前を付けて保存"
        '
        'mnuPageSetting
        '
        Me.mnuPageSetting.Name = "mnuPageSetting"
        Me.mnuPageSetting.Size = New System.Drawing.Size(158, 22)
        Me.mnuPageSetting.Text = "ページ設定"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(158, 22)
        Me.mnuPrint.Text = "印刷"
        '
        'mnuPreview
        '
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.Size = New System.Drawing.Size(158, 22)
        Me.mnuPreview.Text = "プレビュー"
        '
        'mnuTraceSave
        '
        Me.mnuTraceSave.Name = "mnuTraceSave"
        Me.mnuTraceSave.Size = New System.Drawing.Size(158, 22)
        Me.mnuTraceSave.Text = "軌跡図DXF保存"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(155, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(158, 22)
        Me.mnuExit.Text = "終了"
        '
        'ｍnuＩｎｐｕｔ
        '
        Me.ｍnuＩｎｐｕｔ.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInitialSetting, Me.mnuLandCondition, Me.mnuRockCondition})
        Me.ｍnuＩｎｐｕｔ.Name = "ｍnuＩｎｐｕｔ"
        Me.ｍnuＩｎｐｕｔ.Size = New System.Drawing.Size(41, 20)
        Me.ｍnuＩｎｐｕｔ.Text = "入力"
        '
        'mnuInitialSetting
        '
        Me.mnuInitialSetting.Name = "mnuInitialSetting"
        Me.mnuInitialSetting.Size = New System.Drawing.Size(118, 22)
        Me.mnuInitialSetting.Text = "初期設定"
        '
        'mnuLandCondition
        '
        Me.mnuLandCondition.Name = "mnuLandCondition"
        Me.mnuLandCondition.Size = New System.Drawing.Size(118, 22)
        Me.mnuLandCondition.Text = "地形条件"
        '
        'mnuRockCondition
        '
        Me.mnuRockCondition.Name = "mnuRockCondition"
        Me.mnuRockCondition.Size = New System.Drawing.Size(118, 22)
        Me.mnuRockCondition.Text = "落石条件"
        '
        'mnuSimu
        '
        Me.mnuSimu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimuStart, Me.mnuSimuHalt, Me.mnuTraceShow, Me.mnuMonitor})
        Me.mnuSimu.Name = "mnuSimu"
        Me.mnuSimu.Size = New System.Drawing.Size(86, 20)
        Me.mnuSimu.Text = "シミュレーション"
        '
        'mnuSimuStart
        '
        Me.mnuSimuStart.Name = "mnuSimuStart"
        Me.mnuSimuStart.Size = New System.Drawing.Size(163, 22)
        Me.mnuSimuStart.Text = "シミュレーション開始"
        '
        'mnuSimuHalt
        '
        Me.mnuSimuHalt.Name = "mnuSimuHalt"
        Me.mnuSimuHalt.Size = New System.Drawing.Size(163, 22)
        Me.mnuSimuHalt.Text = "シミュレーション停止"
        '
        'mnuTraceShow
        '
        Me.mnuTraceShow.Name = "mnuTraceShow"
        Me.mnuTraceShow.Size = New System.Drawing.Size(163, 22)
        Me.mnuTraceShow.Text = "軌跡図表示"
        '
        'mnuMonitor
        '
        Me.mnuMonitor.Name = "mnuMonitor"
        Me.mnuMonitor.Size = New System.Drawing.Size(163, 22)
        Me.mnuMonitor.Text = "内部計算表示"
        '
        'mnuAnalysis
        '
        Me.mnuAnalysis.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInspectPointSetting, Me.mnuAnalySetting, Me.mnuInspectAnaly1, Me.mnuInspectAnaly2, Me.mnuInspectAnaly3, Me.mnuresultShow})
        Me.mnuAnalysis.Name = "mnuAnalysis"
        Me.mnuAnalysis.Size = New System.Drawing.Size(41, 20)
        Me.mnuAnalysis.Text = "分析"
        '
        'mnuInspectPointSetting
        '
        Me.mnuInspectPointSetting.Name = "mnuInspectPointSetting"
        Me.mnuInspectPointSetting.Size = New System.Drawing.Size(142, 22)
        Me.mnuInspectPointSetting.Text = "照査点設定"
        '
        'mnuAnalySetting
        '
        Me.mnuAnalySetting.Name = "mnuAnalySetting"
        Me.mnuAnalySetting.Size = New System.Drawing.Size(142, 22)
        Me.mnuAnalySetting.Text = "分析設定"
        '
        'mnuInspectAnaly1
        '
        Me.mnuInspectAnaly1.Name = "mnuInspectAnaly1"
        Me.mnuInspectAnaly1.Size = New System.Drawing.Size(142, 22)
        Me.mnuInspectAnaly1.Text = "照査点分析1"
        '
        'mnuInspectAnaly2
        '
        Me.mnuInspectAnaly2.Name = "mnuInspectAnaly2"
        Me.mnuInspectAnaly2.Size = New System.Drawing.Size(142, 22)
        Me.mnuInspectAnaly2.Text = "照査点分析2"
        '
        'mnuInspectAnaly3
        '
        Me.mnuInspectAnaly3.Name = "mnuInspectAnaly3"
        Me.mnuInspectAnaly3.Size = New System.Drawing.Size(142, 22)
        Me.mnuInspectAnaly3.Text = "照査点分析3"
        '
        'mnuresultShow
        '
        Me.mnuresultShow.Name = "mnuresultShow"
        Me.mnuresultShow.Size = New System.Drawing.Size(142, 22)
        Me.mnuresultShow.Text = "分析結果一覧"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTopicSearch, Me.mnuversionInfo})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(46, 20)
        Me.mnuHelp.Text = "ヘルプ"
        '
        'mnuTopicSearch
        '
        Me.mnuTopicSearch.Name = "mnuTopicSearch"
        Me.mnuTopicSearch.Size = New System.Drawing.Size(139, 22)
        Me.mnuTopicSearch.Text = "トピックの検索"
        '
        'mnuversionInfo
        '
        Me.mnuversionInfo.Name = "mnuversionInfo"
        Me.mnuversionInfo.Size = New System.Drawing.Size(139, 22)
        Me.mnuversionInfo.Text = "バージョン情報"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(993, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(233, 17)
        Me.ToolStripStatusLabel1.Text = "F1キーを押すと関連ヘルプを表示します。"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(499, 17)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.Text = "計算条件"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(166, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.AutoSize = False
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(80, 17)
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.AutoSize = False
        Me.ToolStripStatusLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(80, 17)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.VScroll1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(135, 690)
        Me.Panel1.TabIndex = 8
        '
        'VScroll1
        '
        Me.VScroll1.Location = New System.Drawing.Point(148, 0)
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(18, 678)
        Me.VScroll1.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Pic7G)
        Me.Panel2.Controls.Add(Me.Pic7R)
        Me.Panel2.Controls.Add(Me.Pic6G)
        Me.Panel2.Controls.Add(Me.Pic6R)
        Me.Panel2.Controls.Add(Me.Pic5D)
        Me.Panel2.Controls.Add(Me.Pic4Y)
        Me.Panel2.Controls.Add(Me.Pic4D)
        Me.Panel2.Controls.Add(Me.Pic4W)
        Me.Panel2.Controls.Add(Me.Pic3R)
        Me.Panel2.Controls.Add(Me.Pic3G)
        Me.Panel2.Controls.Add(Me.Pic2R)
        Me.Panel2.Controls.Add(Me.Pic2G)
        Me.Panel2.Controls.Add(Me.Pic1R)
        Me.Panel2.Controls.Add(Me.Pic1G)
        Me.Panel2.Controls.Add(Me.Frame1)
        Me.Panel2.Controls.Add(Me.Frame4)
        Me.Panel2.Controls.Add(Me.中止)
        Me.Panel2.Controls.Add(Me.開始)
        Me.Panel2.Controls.Add(Me.Frame2)
        Me.Panel2.Controls.Add(Me.落石条件)
        Me.Panel2.Controls.Add(Me.地形条件)
        Me.Panel2.Controls.Add(Me.初期設定)
        Me.Panel2.Controls.Add(Me.Frame3)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(135, 690)
        Me.Panel2.TabIndex = 5
        '
        'Pic7G
        '
        Me.Pic7G.BackColor = System.Drawing.Color.Lime
        Me.Pic7G.Location = New System.Drawing.Point(18, 471)
        Me.Pic7G.Name = "Pic7G"
        Me.Pic7G.Size = New System.Drawing.Size(9, 9)
        Me.Pic7G.TabIndex = 29
        '
        'Pic7R
        '
        Me.Pic7R.BackColor = System.Drawing.Color.Red
        Me.Pic7R.Location = New System.Drawing.Point(18, 471)
        Me.Pic7R.Name = "Pic7R"
        Me.Pic7R.Size = New System.Drawing.Size(9, 9)
        Me.Pic7R.TabIndex = 28
        '
        'Pic6G
        '
        Me.Pic6G.BackColor = System.Drawing.Color.Lime
        Me.Pic6G.Location = New System.Drawing.Point(18, 388)
        Me.Pic6G.Name = "Pic6G"
        Me.Pic6G.Size = New System.Drawing.Size(9, 9)
        Me.Pic6G.TabIndex = 27
        '
        'Pic6R
        '
        Me.Pic6R.BackColor = System.Drawing.Color.Red
        Me.Pic6R.Location = New System.Drawing.Point(18, 388)
        Me.Pic6R.Name = "Pic6R"
        Me.Pic6R.Size = New System.Drawing.Size(9, 9)
        Me.Pic6R.TabIndex = 26
        '
        'Pic5D
        '
        Me.Pic5D.BackColor = System.Drawing.Color.Silver
        Me.Pic5D.Controls.Add(Me.Pic5W)
        Me.Pic5D.Location = New System.Drawing.Point(18, 366)
        Me.Pic5D.Name = "Pic5D"
        Me.Pic5D.Size = New System.Drawing.Size(9, 9)
        Me.Pic5D.TabIndex = 24
        '
        'Pic5W
        '
        Me.Pic5W.BackColor = System.Drawing.Color.Cyan
        Me.Pic5W.Location = New System.Drawing.Point(0, 0)
        Me.Pic5W.Name = "Pic5W"
        Me.Pic5W.Size = New System.Drawing.Size(9, 9)
        Me.Pic5W.TabIndex = 25
        '
        'Pic4Y
        '
        Me.Pic4Y.BackColor = System.Drawing.Color.White
        Me.Pic4Y.Controls.Add(Me.PictureBox3)
        Me.Pic4Y.Location = New System.Drawing.Point(18, 334)
        Me.Pic4Y.Name = "Pic4Y"
        Me.Pic4Y.Size = New System.Drawing.Size(10, 10)
        Me.Pic4Y.TabIndex = 23
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'Pic4D
        '
        Me.Pic4D.BackColor = System.Drawing.Color.White
        Me.Pic4D.Controls.Add(Me.PictureBox2)
        Me.Pic4D.Location = New System.Drawing.Point(18, 334)
        Me.Pic4D.Name = "Pic4D"
        Me.Pic4D.Size = New System.Drawing.Size(10, 10)
        Me.Pic4D.TabIndex = 23
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'Pic4W
        '
        Me.Pic4W.BackColor = System.Drawing.Color.White
        Me.Pic4W.Controls.Add(Me.PictureBox1)
        Me.Pic4W.Location = New System.Drawing.Point(18, 334)
        Me.Pic4W.Name = "Pic4W"
        Me.Pic4W.Size = New System.Drawing.Size(10, 10)
        Me.Pic4W.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'Pic3R
        '
        Me.Pic3R.BackColor = System.Drawing.Color.Red
        Me.Pic3R.Location = New System.Drawing.Point(18, 128)
        Me.Pic3R.Name = "Pic3R"
        Me.Pic3R.Size = New System.Drawing.Size(9, 9)
        Me.Pic3R.TabIndex = 21
        '
        'Pic3G
        '
        Me.Pic3G.BackColor = System.Drawing.Color.Lime
        Me.Pic3G.Location = New System.Drawing.Point(18, 128)
        Me.Pic3G.Name = "Pic3G"
        Me.Pic3G.Size = New System.Drawing.Size(9, 9)
        Me.Pic3G.TabIndex = 20
        '
        'Pic2R
        '
        Me.Pic2R.BackColor = System.Drawing.Color.Red
        Me.Pic2R.Location = New System.Drawing.Point(18, 99)
        Me.Pic2R.Name = "Pic2R"
        Me.Pic2R.Size = New System.Drawing.Size(9, 9)
        Me.Pic2R.TabIndex = 19
        '
        'Pic2G
        '
        Me.Pic2G.BackColor = System.Drawing.Color.Lime
        Me.Pic2G.Location = New System.Drawing.Point(18, 99)
        Me.Pic2G.Name = "Pic2G"
        Me.Pic2G.Size = New System.Drawing.Size(9, 9)
        Me.Pic2G.TabIndex = 18
        '
        'Pic1R
        '
        Me.Pic1R.BackColor = System.Drawing.Color.Red
        Me.Pic1R.Location = New System.Drawing.Point(18, 70)
        Me.Pic1R.Name = "Pic1R"
        Me.Pic1R.Size = New System.Drawing.Size(9, 9)
        Me.Pic1R.TabIndex = 17
        '
        'Pic1G
        '
        Me.Pic1G.BackColor = System.Drawing.Color.Lime
        Me.Pic1G.Location = New System.Drawing.Point(18, 70)
        Me.Pic1G.Name = "Pic1G"
        Me.Pic1G.Size = New System.Drawing.Size(9, 9)
        Me.Pic1G.TabIndex = 16
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.分析結果一覧)
        Me.Frame1.Controls.Add(Me.照査点3分析)
        Me.Frame1.Controls.Add(Me.照査点2分析)
        Me.Frame1.Controls.Add(Me.照査点1分析)
        Me.Frame1.Controls.Add(Me.分析設定)
        Me.Frame1.Controls.Add(Me.照査点設定)
        Me.Frame1.ForeColor = System.Drawing.Color.White
        Me.Frame1.Location = New System.Drawing.Point(5, 470)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(121, 192)
        Me.Frame1.TabIndex = 15
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "    分析設定＆結果"
        '
        '分析結果一覧
        '
        Me.分析結果一覧.BackColor = System.Drawing.Color.White
        Me.分析結果一覧.ForeColor = System.Drawing.Color.Black
        Me.分析結果一覧.Location = New System.Drawing.Point(5, 163)
        Me.分析結果一覧.Name = "分析結果一覧"
        Me.分析結果一覧.Size = New System.Drawing.Size(113, 25)
        Me.分析結果一覧.TabIndex = 15
        Me.分析結果一覧.Text = "分析結果一覧"
        Me.分析結果一覧.UseVisualStyleBackColor = False
        '
        '照査点3分析
        '
        Me.照査点3分析.BackColor = System.Drawing.Color.White
        Me.照査点3分析.ForeColor = System.Drawing.Color.Black
        Me.照査点3分析.Location = New System.Drawing.Point(5, 134)
        Me.照査点3分析.Name = "照査点3分析"
        Me.照査点3分析.Size = New System.Drawing.Size(113, 25)
        Me.照査点3分析.TabIndex = 14
        Me.照査点3分析.Text = "照査点3分析"
        Me.照査点3分析.UseVisualStyleBackColor = False
        '
        '照査点2分析
        '
        Me.照査点2分析.BackColor = System.Drawing.Color.White
        Me.照査点2分析.ForeColor = System.Drawing.Color.Black
        Me.照査点2分析.Location = New System.Drawing.Point(5, 106)
        Me.照査点2分析.Name = "照査点2分析"
        Me.照査点2分析.Size = New System.Drawing.Size(113, 25)
        Me.照査点2分析.TabIndex = 13
        Me.照査点2分析.Text = "照査点2分析"
        Me.照査点2分析.UseVisualStyleBackColor = False
        '
        '照査点1分析
        '
        Me.照査点1分析.BackColor = System.Drawing.Color.White
        Me.照査点1分析.ForeColor = System.Drawing.Color.Black
        Me.照査点1分析.Location = New System.Drawing.Point(5, 77)
        Me.照査点1分析.Name = "照査点1分析"
        Me.照査点1分析.Size = New System.Drawing.Size(113, 25)
        Me.照査点1分析.TabIndex = 12
        Me.照査点1分析.Text = " 照査点1分析"
        Me.照査点1分析.UseVisualStyleBackColor = False
        '
        '分析設定
        '
        Me.分析設定.BackColor = System.Drawing.Color.White
        Me.分析設定.ForeColor = System.Drawing.Color.Black
        Me.分析設定.Location = New System.Drawing.Point(5, 48)
        Me.分析設定.Name = "分析設定"
        Me.分析設定.Size = New System.Drawing.Size(113, 25)
        Me.分析設定.TabIndex = 11
        Me.分析設定.Text = "分 析 設 定"
        Me.分析設定.UseVisualStyleBackColor = False
        '
        '照査点設定
        '
        Me.照査点設定.BackColor = System.Drawing.Color.White
        Me.照査点設定.ForeColor = System.Drawing.Color.Black
        Me.照査点設定.Location = New System.Drawing.Point(5, 18)
        Me.照査点設定.Name = "照査点設定"
        Me.照査点設定.Size = New System.Drawing.Size(113, 25)
        Me.照査点設定.TabIndex = 10
        Me.照査点設定.Text = " 照査点設定"
        Me.照査点設定.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.計算過程表示)
        Me.Frame4.Controls.Add(Me.軌跡図表示)
        Me.Frame4.ForeColor = System.Drawing.Color.White
        Me.Frame4.Location = New System.Drawing.Point(5, 387)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(121, 75)
        Me.Frame4.TabIndex = 14
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "     軌跡図"
        '
        '計算過程表示
        '
        Me.計算過程表示.BackColor = System.Drawing.Color.White
        Me.計算過程表示.ForeColor = System.Drawing.Color.Black
        Me.計算過程表示.Location = New System.Drawing.Point(5, 46)
        Me.計算過程表示.Name = "計算過程表示"
        Me.計算過程表示.Size = New System.Drawing.Size(113, 25)
        Me.計算過程表示.TabIndex = 11
        Me.計算過程表示.Text = "内部計算表示"
        Me.計算過程表示.UseVisualStyleBackColor = False
        '
        '軌跡図表示
        '
        Me.軌跡図表示.BackColor = System.Drawing.Color.White
        Me.軌跡図表示.ForeColor = System.Drawing.Color.Black
        Me.軌跡図表示.Location = New System.Drawing.Point(5, 18)
        Me.軌跡図表示.Name = "軌跡図表示"
        Me.軌跡図表示.Size = New System.Drawing.Size(113, 25)
        Me.軌跡図表示.TabIndex = 10
        Me.軌跡図表示.Text = " 軌跡図表示"
        Me.軌跡図表示.UseVisualStyleBackColor = False
        '
        '中止
        '
        Me.中止.BackColor = System.Drawing.Color.White
        Me.中止.Location = New System.Drawing.Point(10, 359)
        Me.中止.Name = "中止"
        Me.中止.Size = New System.Drawing.Size(113, 24)
        Me.中止.TabIndex = 13
        Me.中止.Text = "    中止"
        Me.中止.UseVisualStyleBackColor = False
        '
        '開始
        '
        Me.開始.BackColor = System.Drawing.Color.White
        Me.開始.Location = New System.Drawing.Point(10, 325)
        Me.開始.Name = "開始"
        Me.開始.Size = New System.Drawing.Size(113, 30)
        Me.開始.TabIndex = 12
        Me.開始.Text = "　　開始"
        Me.開始.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.登録編集)
        Me.Frame2.Controls.Add(Me.Combo1)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Text2)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.Text1)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.ForeColor = System.Drawing.Color.White
        Me.Frame2.Location = New System.Drawing.Point(5, 150)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(121, 160)
        Me.Frame2.TabIndex = 11
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "  4. 計 算 条 件"
        '
        '登録編集
        '
        Me.登録編集.AutoSize = True
        Me.登録編集.BackColor = System.Drawing.Color.Yellow
        Me.登録編集.ForeColor = System.Drawing.Color.Black
        Me.登録編集.Location = New System.Drawing.Point(44, 133)
        Me.登録編集.Name = "登録編集"
        Me.登録編集.Size = New System.Drawing.Size(70, 24)
        Me.登録編集.TabIndex = 28
        Me.登録編集.Text = "登録・編集"
        Me.登録編集.UseVisualStyleBackColor = False
        '
        'Combo1
        '
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Location = New System.Drawing.Point(16, 110)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(97, 20)
        Me.Combo1.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "乱数パターン"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(75, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "(sec)"
        '
        'Text2
        '
        Me.HelpProvider1.SetHelpKeyword(Me.Text2, "時間刻み")
        Me.Text2.Location = New System.Drawing.Point(16, 71)
        Me.Text2.Name = "Text2"
        Me.Text2.ShortcutsEnabled = False
        Me.HelpProvider1.SetShowHelp(Me.Text2, True)
        Me.Text2.Size = New System.Drawing.Size(58, 19)
        Me.Text2.TabIndex = 11
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "時間刻み"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(75, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "（回）"
        '
        'Text1
        '
        Me.HelpProvider1.SetHelpKeyword(Me.Text1, "試行回数")
        Me.Text1.Location = New System.Drawing.Point(16, 31)
        Me.Text1.Name = "Text1"
        Me.Text1.ShortcutsEnabled = False
        Me.HelpProvider1.SetShowHelp(Me.Text1, True)
        Me.Text1.Size = New System.Drawing.Size(58, 19)
        Me.Text1.TabIndex = 8
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "試行回数"
        '
        '落石条件
        '
        Me.落石条件.BackColor = System.Drawing.Color.White
        Me.落石条件.Location = New System.Drawing.Point(10, 120)
        Me.落石条件.Name = "落石条件"
        Me.落石条件.Size = New System.Drawing.Size(113, 25)
        Me.落石条件.TabIndex = 10
        Me.落石条件.Text = "   3.落石条件"
        Me.落石条件.UseVisualStyleBackColor = False
        '
        '地形条件
        '
        Me.地形条件.BackColor = System.Drawing.Color.White
        Me.地形条件.Location = New System.Drawing.Point(10, 91)
        Me.地形条件.Name = "地形条件"
        Me.地形条件.Size = New System.Drawing.Size(113, 25)
        Me.地形条件.TabIndex = 9
        Me.地形条件.Text = "   2.地形条件"
        Me.地形条件.UseVisualStyleBackColor = False
        '
        '初期設定
        '
        Me.初期設定.BackColor = System.Drawing.Color.White
        Me.初期設定.Location = New System.Drawing.Point(10, 62)
        Me.初期設定.Name = "初期設定"
        Me.初期設定.Size = New System.Drawing.Size(113, 25)
        Me.初期設定.TabIndex = 8
        Me.初期設定.Text = "   1.初期設定"
        Me.初期設定.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.Pic2)
        Me.Frame3.Controls.Add(Me.Pic1)
        Me.Frame3.Controls.Add(Me.Line1)
        Me.Frame3.ForeColor = System.Drawing.Color.White
        Me.Frame3.Location = New System.Drawing.Point(5, 5)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(121, 50)
        Me.Frame3.TabIndex = 7
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "タイトル情報"
        '
        'Pic2
        '
        Me.Pic2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Pic2.Location = New System.Drawing.Point(2, 32)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(117, 16)
        Me.Pic2.TabIndex = 9
        Me.Pic2.TabStop = False
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Pic1.Location = New System.Drawing.Point(2, 11)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(117, 16)
        Me.Pic1.TabIndex = 8
        Me.Pic1.TabStop = False
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.White
        Me.Line1.Location = New System.Drawing.Point(7, 28)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(108, 1)
        Me.Line1.TabIndex = 7
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.ClickThrough = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規作成ToolStripButton1, Me.開くToolStripButton1, Me.上書き保存ToolStripButton1, Me.名前を付けて保存ToolStripButton1, Me.ToolStripSeparator1, Me.印刷ToolStripButton1, Me.印刷プレビューToolStripButton1, Me.ToolStripSeparator2, Me.軌跡図DXF保存ToolStripButton1, Me.ToolStripSeparator3, Me.拡大ToolStripButton1, Me.縮小ToolStripButton1, Me.全体表示ToolStripButton1, Me.ToolStripSeparator4, Me.ヘルプToolStripButton1, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(993, 25)
        Me.ToolStrip1.SuppressHighlighting = True
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStripEx1"
        '
        '新規作成ToolStripButton1
        '
        Me.新規作成ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.新規作成ToolStripButton1.Image = CType(resources.GetObject("新規作成ToolStripButton1.Image"), System.Drawing.Image)
        Me.新規作成ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新規作成ToolStripButton1.Name = "新規作成ToolStripButton1"
        Me.新規作成ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.新規作成ToolStripButton1.Text = "新規作成"
        '
        '開くToolStripButton1
        '
        Me.開くToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.開くToolStripButton1.Image = CType(resources.GetObject("開くToolStripButton1.Image"), System.Drawing.Image)
        Me.開くToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.開くToolStripButton1.Name = "開くToolStripButton1"
        Me.開くToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.開くToolStripButton1.Text = "開く"
        '
        '上書き保存ToolStripButton1
        '
        Me.上書き保存ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.上書き保存ToolStripButton1.Image = CType(resources.GetObject("上書き保存ToolStripButton1.Image"), System.Drawing.Image)
        Me.上書き保存ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.上書き保存ToolStripButton1.Name = "上書き保存ToolStripButton1"
        Me.上書き保存ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.上書き保存ToolStripButton1.Text = "上書き保存"
        '
        '名前を付けて保存ToolStripButton1
        '
        Me.名前を付けて保存ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.名前を付けて保存ToolStripButton1.Image = CType(resources.GetObject("名前を付けて保存ToolStripButton1.Image"), System.Drawing.Image)
        Me.名前を付けて保存ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.名前を付けて保存ToolStripButton1.Name = "名前を付けて保存ToolStripButton1"
        Me.名前を付けて保存ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.名前を付けて保存ToolStripButton1.Text = "名前を付けて保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        '印刷ToolStripButton1
        '
        Me.印刷ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.印刷ToolStripButton1.Image = CType(resources.GetObject("印刷ToolStripButton1.Image"), System.Drawing.Image)
        Me.印刷ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.印刷ToolStripButton1.Name = "印刷ToolStripButton1"
        Me.印刷ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.印刷ToolStripButton1.Text = "印刷"
        '
        '印刷プレビューToolStripButton1
        '
        Me.印刷プレビューToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.印刷プレビューToolStripButton1.Image = CType(resources.GetObject("印刷プレビューToolStripButton1.Image"), System.Drawing.Image)
        Me.印刷プレビューToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.印刷プレビューToolStripButton1.Name = "印刷プレビューToolStripButton1"
        Me.印刷プレビューToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.印刷プレビューToolStripButton1.Text = "印刷プレビュー"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        '軌跡図DXF保存ToolStripButton1
        '
        Me.軌跡図DXF保存ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.軌跡図DXF保存ToolStripButton1.Image = CType(resources.GetObject("軌跡図DXF保存ToolStripButton1.Image"), System.Drawing.Image)
        Me.軌跡図DXF保存ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.軌跡図DXF保存ToolStripButton1.Name = "軌跡図DXF保存ToolStripButton1"
        Me.軌跡図DXF保存ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.軌跡図DXF保存ToolStripButton1.Text = "軌跡図DXF保存"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        '拡大ToolStripButton1
        '
        Me.拡大ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.拡大ToolStripButton1.Image = CType(resources.GetObject("拡大ToolStripButton1.Image"), System.Drawing.Image)
        Me.拡大ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.拡大ToolStripButton1.Name = "拡大ToolStripButton1"
        Me.拡大ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.拡大ToolStripButton1.Text = "拡大"
        '
        '縮小ToolStripButton1
        '
        Me.縮小ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.縮小ToolStripButton1.Image = CType(resources.GetObject("縮小ToolStripButton1.Image"), System.Drawing.Image)
        Me.縮小ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.縮小ToolStripButton1.Name = "縮小ToolStripButton1"
        Me.縮小ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.縮小ToolStripButton1.Text = "縮小"
        '
        '全体表示ToolStripButton1
        '
        Me.全体表示ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.全体表示ToolStripButton1.Image = CType(resources.GetObject("全体表示ToolStripButton1.Image"), System.Drawing.Image)
        Me.全体表示ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.全体表示ToolStripButton1.Name = "全体表示ToolStripButton1"
        Me.全体表示ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.全体表示ToolStripButton1.Text = "全体表示"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ヘルプToolStripButton1
        '
        Me.ヘルプToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ヘルプToolStripButton1.Image = CType(resources.GetObject("ヘルプToolStripButton1.Image"), System.Drawing.Image)
        Me.ヘルプToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ヘルプToolStripButton1.Name = "ヘルプToolStripButton1"
        Me.ヘルプToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ヘルプToolStripButton1.Text = "ヘルプ"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'TimerPrinter
        '
        Me.TimerPrinter.Interval = 10
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(993, 761)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "落石シミュレーションEvlatia.Net"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Pic5D.ResumeLayout(False)
        Me.Pic4Y.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pic4D.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pic4W.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPageSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTraceSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ｍnuＩｎｐｕｔ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInitialSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLandCondition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRockCondition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimuStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimuHalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTraceShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnalysis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInspectPointSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnalySetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInspectAnaly1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInspectAnaly2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInspectAnaly3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuresultShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTopicSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuversionInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Pic7G As System.Windows.Forms.Panel
    Friend WithEvents Pic7R As System.Windows.Forms.Panel
    Friend WithEvents Pic6G As System.Windows.Forms.Panel
    Friend WithEvents Pic6R As System.Windows.Forms.Panel
    Friend WithEvents Pic5D As System.Windows.Forms.Panel
    Friend WithEvents Pic5W As System.Windows.Forms.Panel
    Friend WithEvents Pic4Y As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic4D As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic4W As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic3R As System.Windows.Forms.Panel
    Friend WithEvents Pic3G As System.Windows.Forms.Panel
    Friend WithEvents Pic2R As System.Windows.Forms.Panel
    Friend WithEvents Pic2G As System.Windows.Forms.Panel
    Friend WithEvents Pic1R As System.Windows.Forms.Panel
    Friend WithEvents Pic1G As System.Windows.Forms.Panel
    Friend WithEvents 登録編集 As System.Windows.Forms.Button
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Line1 As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStrip1 As Evlatia.ToolStripEx
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 拡大ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 縮小ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 全体表示ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ヘルプToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
End Class
