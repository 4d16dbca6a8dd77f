Partial Class table
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BackPanel = New System.Windows.Forms.Panel()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ファイル保存 = New System.Windows.Forms.Button()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.pict3 = New System.Windows.Forms.PictureBox()
        Me.FGrid = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Picture3 = New System.Windows.Forms.Panel()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Picture20 = New System.Windows.Forms.Panel()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Pic5 = New System.Windows.Forms.PictureBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Pic6 = New System.Windows.Forms.PictureBox()
        Me.VScroll2 = New System.Windows.Forms.VScrollBar()
        Me.Frm20 = New System.Windows.Forms.GroupBox()
        Me.Line3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Line4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Line5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Line6 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Line7 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Frame10 = New System.Windows.Forms.GroupBox()
        Me.Option31 = New System.Windows.Forms.RadioButton()
        Me.Option32 = New System.Windows.Forms.RadioButton()
        Me.Option33 = New System.Windows.Forms.RadioButton()
        Me.Option30 = New System.Windows.Forms.RadioButton()
        Me.Frame11 = New System.Windows.Forms.GroupBox()
        Me.Option40 = New System.Windows.Forms.RadioButton()
        Me.Option43 = New System.Windows.Forms.RadioButton()
        Me.Option42 = New System.Windows.Forms.RadioButton()
        Me.Option41 = New System.Windows.Forms.RadioButton()
        Me.Frm21 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Line19 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Line20 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Line21 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Line22 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Line23 = New System.Windows.Forms.Label()
        Me.Frame12 = New System.Windows.Forms.GroupBox()
        Me.Option50 = New System.Windows.Forms.RadioButton()
        Me.Option53 = New System.Windows.Forms.RadioButton()
        Me.Option52 = New System.Windows.Forms.RadioButton()
        Me.Option51 = New System.Windows.Forms.RadioButton()
        Me.Frm22 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Line8 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Line9 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Line11 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Line12 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Line13 = New System.Windows.Forms.Label()
        Me.VScroll3 = New System.Windows.Forms.VScrollBar()
        Me.Label617 = New System.Windows.Forms.Label()
        Me.Label1022 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Shape30 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Line103 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line102 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line101 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label619 = New System.Windows.Forms.Label()
        Me.Label618 = New System.Windows.Forms.Label()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Shape32 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label614 = New System.Windows.Forms.Label()
        Me.Label613 = New System.Windows.Forms.Label()
        Me.Label612 = New System.Windows.Forms.Label()
        Me.Label611 = New System.Windows.Forms.Label()
        Me.Label610 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label622 = New System.Windows.Forms.Label()
        Me.Label710 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label627 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label628 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label629 = New System.Windows.Forms.Label()
        Me.Shape31 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape10 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label636 = New System.Windows.Forms.Label()
        Me.LineShape16 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape12 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label820 = New System.Windows.Forms.Label()
        Me.Label632 = New System.Windows.Forms.Label()
        Me.Label809 = New System.Windows.Forms.Label()
        Me.Label808 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label724 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label810 = New System.Windows.Forms.Label()
        Me.LineShape18 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape17 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Shape10 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape20 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape19 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label812 = New System.Windows.Forms.Label()
        Me.Label817 = New System.Windows.Forms.Label()
        Me.Label813 = New System.Windows.Forms.Label()
        Me.Label816 = New System.Windows.Forms.Label()
        Me.Label814 = New System.Windows.Forms.Label()
        Me.Label819 = New System.Windows.Forms.Label()
        Me.Label818 = New System.Windows.Forms.Label()
        Me.Label815 = New System.Windows.Forms.Label()
        Me.Label811 = New System.Windows.Forms.Label()
        Me.Label821 = New System.Windows.Forms.Label()
        Me.Label729 = New System.Windows.Forms.Label()
        Me.Label725 = New System.Windows.Forms.Label()
        Me.Label726 = New System.Windows.Forms.Label()
        Me.Label727 = New System.Windows.Forms.Label()
        Me.Command10 = New System.Windows.Forms.Button()
        Me.Label728 = New System.Windows.Forms.Label()
        Me.Label790 = New System.Windows.Forms.Label()
        Me.Label791 = New System.Windows.Forms.Label()
        Me.Label792 = New System.Windows.Forms.Label()
        Me.VScroll4 = New System.Windows.Forms.VScrollBar()
        Me.Picture4 = New System.Windows.Forms.Panel()
        Me.Picture21 = New System.Windows.Forms.Panel()
        Me.Label788 = New System.Windows.Forms.Label()
        Me.Label793 = New System.Windows.Forms.Label()
        Me.Label794 = New System.Windows.Forms.Label()
        Me.Command11 = New System.Windows.Forms.Button()
        Me.Label755 = New System.Windows.Forms.Label()
        Me.Label756 = New System.Windows.Forms.Label()
        Me.Label752 = New System.Windows.Forms.Label()
        Me.Label753 = New System.Windows.Forms.Label()
        Me.Label754 = New System.Windows.Forms.Label()
        Me.Label911 = New System.Windows.Forms.Label()
        Me.Label921 = New System.Windows.Forms.Label()
        Me.Label919 = New System.Windows.Forms.Label()
        Me.Label918 = New System.Windows.Forms.Label()
        Me.Label915 = New System.Windows.Forms.Label()
        Me.Label917 = New System.Windows.Forms.Label()
        Me.Label913 = New System.Windows.Forms.Label()
        Me.Label916 = New System.Windows.Forms.Label()
        Me.Label914 = New System.Windows.Forms.Label()
        Me.Label912 = New System.Windows.Forms.Label()
        Me.Label920 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label909 = New System.Windows.Forms.Label()
        Me.Label908 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label751 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label910 = New System.Windows.Forms.Label()
        Me.Label2001 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label905 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label743 = New System.Windows.Forms.Label()
        Me.Label742 = New System.Windows.Forms.Label()
        Me.Label741 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label740 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label739 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label738 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label744 = New System.Windows.Forms.Label()
        Me.Label737 = New System.Windows.Forms.Label()
        Me.Label615 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label644 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label734 = New System.Windows.Forms.Label()
        Me.Label735 = New System.Windows.Forms.Label()
        Me.Label736 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label1023 = New System.Windows.Forms.Label()
        Me.Label652 = New System.Windows.Forms.Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape21 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape22 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape23 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape24 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape25 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape26 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape27 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape28 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape29 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape30 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape31 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape32 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape33 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape34 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape35 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape36 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape37 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape38 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape39 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape40 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape41 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape42 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape43 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Picture5 = New System.Windows.Forms.Panel()
        Me.Picture22 = New System.Windows.Forms.Panel()
        Me.Label795 = New System.Windows.Forms.Label()
        Me.Label796 = New System.Windows.Forms.Label()
        Me.Label797 = New System.Windows.Forms.Label()
        Me.Command12 = New System.Windows.Forms.Button()
        Me.Label782 = New System.Windows.Forms.Label()
        Me.Label783 = New System.Windows.Forms.Label()
        Me.Label779 = New System.Windows.Forms.Label()
        Me.Label780 = New System.Windows.Forms.Label()
        Me.Label781 = New System.Windows.Forms.Label()
        Me.Label1011 = New System.Windows.Forms.Label()
        Me.Label1021 = New System.Windows.Forms.Label()
        Me.Label1019 = New System.Windows.Forms.Label()
        Me.Label1018 = New System.Windows.Forms.Label()
        Me.Label1015 = New System.Windows.Forms.Label()
        Me.Label1017 = New System.Windows.Forms.Label()
        Me.Label1013 = New System.Windows.Forms.Label()
        Me.Label1016 = New System.Windows.Forms.Label()
        Me.Label1014 = New System.Windows.Forms.Label()
        Me.Label1012 = New System.Windows.Forms.Label()
        Me.Label1020 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label1009 = New System.Windows.Forms.Label()
        Me.Label1008 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label778 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label1010 = New System.Windows.Forms.Label()
        Me.Label2002 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label1005 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label772 = New System.Windows.Forms.Label()
        Me.Label771 = New System.Windows.Forms.Label()
        Me.Label770 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label769 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label768 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label767 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label773 = New System.Windows.Forms.Label()
        Me.Label766 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label1024 = New System.Windows.Forms.Label()
        Me.Label687 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label2000 = New System.Windows.Forms.Label()
        Me.HScroll2 = New System.Windows.Forms.HScrollBar()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label763 = New System.Windows.Forms.Label()
        Me.Label764 = New System.Windows.Forms.Label()
        Me.Label765 = New System.Windows.Forms.Label()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape44 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape45 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape46 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape47 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape48 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape49 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape50 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape51 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape52 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape53 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape54 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape55 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape56 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape57 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape58 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape59 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape60 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape61 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape62 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape63 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape64 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape65 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape66 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.VScroll5 = New System.Windows.Forms.VScrollBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BackPanel.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Picture3.SuspendLayout()
        Me.Picture4.SuspendLayout()
        Me.Picture5.SuspendLayout()
        Me.Picture20.SuspendLayout()
        Me.Picture21.SuspendLayout()
        Me.Picture22.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me.Frm20.SuspendLayout()
        Me.Frm21.SuspendLayout()
        Me.Frm22.SuspendLayout()
        CType(Me.pict3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.BackPanel.Controls.Add(Me.SSTab1)
        Me.BackPanel.Controls.Add(Me.HScroll2)
        Me.BackPanel.Location = New System.Drawing.Point(0, 0)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(978, 815)
        Me.BackPanel.TabIndex = 0
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Controls.Add(Me.TabPage3)
        Me.SSTab1.Controls.Add(Me.TabPage4)
        Me.SSTab1.Controls.Add(Me.TabPage5)
        Me.SSTab1.ItemSize = New System.Drawing.Size(120, 25)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(905, 783)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.SSTab1.TabIndex = 0
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label110)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.ファイル保存)
        Me.TabPage1.Controls.Add(Me.Label100)
        Me.TabPage1.Controls.Add(Me.pict3)
        Me.TabPage1.Controls.Add(Me.FGrid)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(897, 750)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "計算結果"
        Me.Label110.AutoSize = True
        Me.Label110.BackColor = System.Drawing.SystemColors.Control
        Me.Label110.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label110.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label110.Location = New System.Drawing.Point(90, 511)
        Me.Label110.Name = "Label110"
        Me.Label110.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label110.Size = New System.Drawing.Size(53, 12)
        Me.Label110.TabIndex = 4
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(200, 511)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(89, 12)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "照査線通過データ"
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(14, 511)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(71, 12)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "照査位置 X ="
        Me.ファイル保存.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.ファイル保存.Cursor = System.Windows.Forms.Cursors.Default
        Me.ファイル保存.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ファイル保存.Location = New System.Drawing.Point(592, 499)
        Me.ファイル保存.Name = "ファイル保存"
        Me.ファイル保存.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ファイル保存.Size = New System.Drawing.Size(97, 25)
        Me.ファイル保存.TabIndex = 5
        Me.ファイル保存.Text = "ファイル保存"
        Me.ファイル保存.UseVisualStyleBackColor = False
        Me.Label100.AutoSize = True
        Me.Label100.BackColor = System.Drawing.Color.White
        Me.Label100.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label100.Location = New System.Drawing.Point(14, 12)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(87, 15)
        Me.Label100.TabIndex = 6
        Me.Label100.Text = "照査点NO1"
        Me.Label100.Location = New System.Drawing.Point(16, 10)
        Me.pict3.BackColor = System.Drawing.Color.White
        Me.pict3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pict3.Location = New System.Drawing.Point(14, 8)
        Me.pict3.Name = "pict3"
        Me.pict3.Size = New System.Drawing.Size(675, 490)
        Me.pict3.TabIndex = 0
        Me.pict3.TabStop = False
        Me.FGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.FGrid.Location = New System.Drawing.Point(14, 528)
        Me.FGrid.Name = "FGrid"
        Me.FGrid.RowTemplate.Height = 20
        Me.FGrid.Size = New System.Drawing.Size(675, 203)
        Me.FGrid.TabIndex = 1
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.HScroll2.Cursor = System.Windows.Forms.Cursors.Default
        Me.HScroll2.LargeChange = 1
        Me.HScroll2.Location = New System.Drawing.Point(0, 797)
        Me.HScroll2.Maximum = 32767
        Me.HScroll2.Name = "HScroll2"
        Me.HScroll2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HScroll2.Size = New System.Drawing.Size(978, 18)
        Me.HScroll2.TabIndex = 27
        Me.HScroll2.Visible = False
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Frame10)
        Me.TabPage2.Controls.Add(Me.Frm20)
        Me.TabPage2.Controls.Add(Me.Label101)
        Me.TabPage2.Controls.Add(Me.Pic1)
        Me.TabPage2.Controls.Add(Me.VScroll3)
        Me.TabPage2.Controls.Add(Me.Picture3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(897, 750)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "跳躍量分析"
        Me.Frame10.BackColor = System.Drawing.SystemColors.Control
        Me.Frame10.Controls.Add(Me.Option30)
        Me.Frame10.Controls.Add(Me.Option33)
        Me.Frame10.Controls.Add(Me.Option32)
        Me.Frame10.Controls.Add(Me.Option31)
        Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame10.Location = New System.Drawing.Point(714, 164)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame10.Size = New System.Drawing.Size(124, 147)
        Me.Frame10.TabIndex = 158
        Me.Frame10.TabStop = False
        Me.Frame10.Text = "理論曲線の表示"
        Me.Option30.AutoSize = True
        Me.Option30.BackColor = System.Drawing.SystemColors.Control
        Me.Option30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option30.Location = New System.Drawing.Point(8, 24)
        Me.Option30.Name = "Option30"
        Me.Option30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option30.Size = New System.Drawing.Size(47, 16)
        Me.Option30.TabIndex = 161
        Me.Option30.TabStop = True
        Me.Option30.Text = "自動"
        Me.Option30.UseVisualStyleBackColor = False
        Me.Option33.AutoSize = True
        Me.Option33.BackColor = System.Drawing.SystemColors.Control
        Me.Option33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option33.Location = New System.Drawing.Point(8, 112)
        Me.Option33.Name = "Option33"
        Me.Option33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option33.Size = New System.Drawing.Size(59, 16)
        Me.Option33.TabIndex = 160
        Me.Option33.TabStop = True
        Me.Option33.Text = "全表示"
        Me.Option33.UseVisualStyleBackColor = False
        Me.Option32.AutoSize = True
        Me.Option32.BackColor = System.Drawing.SystemColors.Control
        Me.Option32.Checked = True
        Me.Option32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option32.Location = New System.Drawing.Point(8, 83)
        Me.Option32.Name = "Option32"
        Me.Option32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option32.Size = New System.Drawing.Size(95, 16)
        Me.Option32.TabIndex = 159
        Me.Option32.TabStop = True
        Me.Option32.Text = "対数正規分布"
        Me.Option32.UseVisualStyleBackColor = False
        Me.Option31.AutoSize = True
        Me.Option31.BackColor = System.Drawing.SystemColors.Control
        Me.Option31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option31.Location = New System.Drawing.Point(8, 54)
        Me.Option31.Name = "Option31"
        Me.Option31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option31.Size = New System.Drawing.Size(95, 16)
        Me.Option31.TabIndex = 158
        Me.Option31.TabStop = True
        Me.Option31.Text = "正規分布曲線"
        Me.Option31.UseVisualStyleBackColor = False
        Me.Frm20.BackColor = System.Drawing.SystemColors.Control
        Me.Frm20.Controls.Add(Me.Label4)
        Me.Frm20.Controls.Add(Me.Line3)
        Me.Frm20.Controls.Add(Me.Label5)
        Me.Frm20.Controls.Add(Me.Line4)
        Me.Frm20.Controls.Add(Me.Label14)
        Me.Frm20.Controls.Add(Me.Line5)
        Me.Frm20.Controls.Add(Me.Label16)
        Me.Frm20.Controls.Add(Me.Line6)
        Me.Frm20.Controls.Add(Me.Label18)
        Me.Frm20.Controls.Add(Me.Line7)
        Me.Frm20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frm20.Location = New System.Drawing.Point(714, 12)
        Me.Frm20.Name = "Frm20"
        Me.Frm20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frm20.Size = New System.Drawing.Size(124, 133)
        Me.Frm20.TabIndex = 82
        Me.Frm20.TabStop = False
        Me.Frm20.Text = "凡例"
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(40, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 86
        Me.Label4.Text = "累計頻度"
        Me.Line3.BackColor = System.Drawing.Color.Green
        Me.Line3.Location = New System.Drawing.Point(8, 111)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(19, 1)
        Me.Line3.TabIndex = 87
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(40, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "対数正規累計"
        Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line4.Location = New System.Drawing.Point(8, 90)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(19, 1)
        Me.Line4.TabIndex = 88
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(40, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "対数正規分布"
        Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line5.Location = New System.Drawing.Point(8, 68)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(19, 1)
        Me.Line5.TabIndex = 89
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(40, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(77, 12)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "正規分布累計"
        Me.Line6.BackColor = System.Drawing.Color.Red
        Me.Line6.Location = New System.Drawing.Point(8, 47)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(19, 1)
        Me.Line6.TabIndex = 90
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(40, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 82
        Me.Label18.Text = "正規分布曲線"
        Me.Line7.BackColor = System.Drawing.Color.Red
        Me.Line7.Location = New System.Drawing.Point(8, 26)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(19, 1)
        Me.Line7.TabIndex = 91
        Me.Label101.AutoSize = True
        Me.Label101.BackColor = System.Drawing.Color.White
        Me.Label101.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label101.Location = New System.Drawing.Point(14, 12)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(87, 15)
        Me.Label101.TabIndex = 6
        Me.Label101.Text = "照査点NO1"
        Me.Pic1.BackColor = System.Drawing.Color.White
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1.Location = New System.Drawing.Point(12, 10)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(680, 370)
        Me.Pic1.TabIndex = 5
        Me.Pic1.TabStop = False
        Me.VScroll3.LargeChange = 100
        Me.VScroll3.Location = New System.Drawing.Point(834, 397)
        Me.VScroll3.Name = "VScroll3"
        Me.VScroll3.Size = New System.Drawing.Size(17, 278)
        Me.VScroll3.TabIndex = 160
        Me.Picture3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture3.Controls.Add(Me.Picture20)
        Me.Picture3.Location = New System.Drawing.Point(12, 394)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Size = New System.Drawing.Size(819, 280)
        Me.Picture3.TabIndex = 159
        Me.Picture20.Controls.Add(Me.Label200)
        Me.Picture20.Controls.Add(Me.Label790)
        Me.Picture20.Controls.Add(Me.Label791)
        Me.Picture20.Controls.Add(Me.Label792)
        Me.Picture20.Controls.Add(Me.Command10)
        Me.Picture20.Controls.Add(Me.Label728)
        Me.Picture20.Controls.Add(Me.Label729)
        Me.Picture20.Controls.Add(Me.Label725)
        Me.Picture20.Controls.Add(Me.Label726)
        Me.Picture20.Controls.Add(Me.Label727)
        Me.Picture20.Controls.Add(Me.Label811)
        Me.Picture20.Controls.Add(Me.Label821)
        Me.Picture20.Controls.Add(Me.Label819)
        Me.Picture20.Controls.Add(Me.Label818)
        Me.Picture20.Controls.Add(Me.Label815)
        Me.Picture20.Controls.Add(Me.Label817)
        Me.Picture20.Controls.Add(Me.Label813)
        Me.Picture20.Controls.Add(Me.Label816)
        Me.Picture20.Controls.Add(Me.Label814)
        Me.Picture20.Controls.Add(Me.Label812)
        Me.Picture20.Controls.Add(Me.Label820)
        Me.Picture20.Controls.Add(Me.Label632)
        Me.Picture20.Controls.Add(Me.Label809)
        Me.Picture20.Controls.Add(Me.Label808)
        Me.Picture20.Controls.Add(Me.Label61)
        Me.Picture20.Controls.Add(Me.Label60)
        Me.Picture20.Controls.Add(Me.Label724)
        Me.Picture20.Controls.Add(Me.Label130)
        Me.Picture20.Controls.Add(Me.Label810)
        Me.Picture20.Controls.Add(Me.Label2000)
        Me.Picture20.Controls.Add(Me.Label87)
        Me.Picture20.Controls.Add(Me.Label86)
        Me.Picture20.Controls.Add(Me.Label85)
        Me.Picture20.Controls.Add(Me.Label81)
        Me.Picture20.Controls.Add(Me.Label84)
        Me.Picture20.Controls.Add(Me.Label83)
        Me.Picture20.Controls.Add(Me.Label82)
        Me.Picture20.Controls.Add(Me.Label636)
        Me.Picture20.Controls.Add(Me.Label79)
        Me.Picture20.Controls.Add(Me.Label78)
        Me.Picture20.Controls.Add(Me.Label77)
        Me.Picture20.Controls.Add(Me.Label629)
        Me.Picture20.Controls.Add(Me.Label76)
        Me.Picture20.Controls.Add(Me.Label628)
        Me.Picture20.Controls.Add(Me.Label75)
        Me.Picture20.Controls.Add(Me.Label627)
        Me.Picture20.Controls.Add(Me.Label74)
        Me.Picture20.Controls.Add(Me.Label622)
        Me.Picture20.Controls.Add(Me.Label710)
        Me.Picture20.Controls.Add(Me.Label73)
        Me.Picture20.Controls.Add(Me.Label614)
        Me.Picture20.Controls.Add(Me.Label613)
        Me.Picture20.Controls.Add(Me.Label612)
        Me.Picture20.Controls.Add(Me.Label611)
        Me.Picture20.Controls.Add(Me.Label610)
        Me.Picture20.Controls.Add(Me.Label69)
        Me.Picture20.Controls.Add(Me.Label68)
        Me.Picture20.Controls.Add(Me.Label67)
        Me.Picture20.Controls.Add(Me.Label618)
        Me.Picture20.Controls.Add(Me.Label64)
        Me.Picture20.Controls.Add(Me.Label65)
        Me.Picture20.Controls.Add(Me.Label66)
        Me.Picture20.Controls.Add(Me.Label70)
        Me.Picture20.Controls.Add(Me.Label71)
        Me.Picture20.Controls.Add(Me.Label72)
        Me.Picture20.Controls.Add(Me.Label619)
        Me.Picture20.Controls.Add(Me.Label1022)
        Me.Picture20.Controls.Add(Me.Label617)
        Me.Picture20.Controls.Add(Me.ShapeContainer1)
        Me.Picture20.Location = New System.Drawing.Point(28, 2)
        Me.Picture20.Name = "Picture20"
        Me.Picture20.Size = New System.Drawing.Size(819, 280)
        Me.Picture20.TabIndex = 0
        Me.Label200.BackColor = System.Drawing.SystemColors.Control
        Me.Label200.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label200.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label200.Location = New System.Drawing.Point(305, 3)
        Me.Label200.Name = "Label200"
        Me.Label200.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label200.Size = New System.Drawing.Size(150, 12)
        Me.Label200.TabIndex = 273
        Me.Label200.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label790.BackColor = System.Drawing.SystemColors.Control
        Me.Label790.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label790.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label790.Location = New System.Drawing.Point(150, 23)
        Me.Label790.Name = "Label790"
        Me.Label790.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label790.Size = New System.Drawing.Size(50, 12)
        Me.Label790.TabIndex = 31
        Me.Label790.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label791.BackColor = System.Drawing.SystemColors.Control
        Me.Label791.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label791.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label791.Location = New System.Drawing.Point(150, 43)
        Me.Label791.Name = "Label791"
        Me.Label791.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label791.Size = New System.Drawing.Size(50, 12)
        Me.Label791.TabIndex = 30
        Me.Label791.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label792.BackColor = System.Drawing.SystemColors.Control
        Me.Label792.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label792.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label792.Location = New System.Drawing.Point(150, 63)
        Me.Label792.Name = "Label792"
        Me.Label792.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label792.Size = New System.Drawing.Size(50, 12)
        Me.Label792.TabIndex = 29
        Me.Label792.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Command10.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Command10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command10.Location = New System.Drawing.Point(461, 187)
        Me.Command10.Name = "Command10"
        Me.Command10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command10.Size = New System.Drawing.Size(97, 21)
        Me.Command10.TabIndex = 29
        Me.Command10.Text = "分布指定（変更）"
        Me.Command10.UseVisualStyleBackColor = False
        Me.Label728.BackColor = System.Drawing.SystemColors.Control
        Me.Label728.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label728.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label728.Location = New System.Drawing.Point(563, 242)
        Me.Label728.Name = "Label728"
        Me.Label728.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label728.Size = New System.Drawing.Size(132, 12)
        Me.Label728.TabIndex = 80
        Me.Label728.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label729.BackColor = System.Drawing.SystemColors.Control
        Me.Label729.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label729.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label729.Location = New System.Drawing.Point(563, 186)
        Me.Label729.Name = "Label729"
        Me.Label729.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label729.Size = New System.Drawing.Size(170, 25)
        Me.Label729.TabIndex = 35
        Me.Label729.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label725.BackColor = System.Drawing.SystemColors.Control
        Me.Label725.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label725.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label725.Location = New System.Drawing.Point(336, 192)
        Me.Label725.Name = "Label725"
        Me.Label725.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label725.Size = New System.Drawing.Size(130, 12)
        Me.Label725.TabIndex = 81
        Me.Label725.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label726.BackColor = System.Drawing.SystemColors.Control
        Me.Label726.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label726.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label726.Location = New System.Drawing.Point(336, 221)
        Me.Label726.Name = "Label726"
        Me.Label726.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label726.Size = New System.Drawing.Size(50, 12)
        Me.Label726.TabIndex = 80
        Me.Label726.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label727.BackColor = System.Drawing.SystemColors.Control
        Me.Label727.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label727.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label727.Location = New System.Drawing.Point(336, 242)
        Me.Label727.Name = "Label727"
        Me.Label727.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label727.Size = New System.Drawing.Size(160, 12)
        Me.Label727.TabIndex = 79
        Me.Label727.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label811.BackColor = System.Drawing.SystemColors.Control
        Me.Label811.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label811.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label811.Location = New System.Drawing.Point(563, 55)
        Me.Label811.Name = "Label811"
        Me.Label811.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label811.Size = New System.Drawing.Size(175, 25)
        Me.Label811.TabIndex = 64
        Me.Label811.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label821.BackColor = System.Drawing.SystemColors.Control
        Me.Label821.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label821.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label821.Location = New System.Drawing.Point(563, 27)
        Me.Label821.Name = "Label821"
        Me.Label821.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label821.Size = New System.Drawing.Size(172, 25)
        Me.Label821.TabIndex = 63
        Me.Label821.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label819.BackColor = System.Drawing.SystemColors.Control
        Me.Label819.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label819.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label819.Location = New System.Drawing.Point(360, 143)
        Me.Label819.Name = "Label819"
        Me.Label819.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label819.Size = New System.Drawing.Size(190, 12)
        Me.Label819.TabIndex = 80
        Me.Label819.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label818.BackColor = System.Drawing.SystemColors.Control
        Me.Label818.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label818.ForeColor = System.Drawing.Color.Black
        Me.Label818.Location = New System.Drawing.Point(487, 123)
        Me.Label818.Name = "Label818"
        Me.Label818.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label818.Size = New System.Drawing.Size(35, 12)
        Me.Label818.TabIndex = 79
        Me.Label818.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label815.BackColor = System.Drawing.SystemColors.Control
        Me.Label815.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label815.ForeColor = System.Drawing.Color.Black
        Me.Label815.Location = New System.Drawing.Point(368, 123)
        Me.Label815.Name = "Label815"
        Me.Label815.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label815.Size = New System.Drawing.Size(35, 12)
        Me.Label815.TabIndex = 78
        Me.Label815.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label817.BackColor = System.Drawing.SystemColors.Control
        Me.Label817.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label817.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label817.Location = New System.Drawing.Point(457, 103)
        Me.Label817.Name = "Label817"
        Me.Label817.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label817.Size = New System.Drawing.Size(90, 12)
        Me.Label817.TabIndex = 79
        Me.Label817.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label813.BackColor = System.Drawing.SystemColors.Control
        Me.Label813.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label813.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label813.Location = New System.Drawing.Point(338, 83)
        Me.Label813.Name = "Label813"
        Me.Label813.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label813.Size = New System.Drawing.Size(90, 12)
        Me.Label813.TabIndex = 76
        Me.Label813.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label816.BackColor = System.Drawing.SystemColors.Control
        Me.Label816.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label816.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label816.Location = New System.Drawing.Point(457, 83)
        Me.Label816.Name = "Label816"
        Me.Label816.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label816.Size = New System.Drawing.Size(90, 12)
        Me.Label816.TabIndex = 78
        Me.Label816.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label814.BackColor = System.Drawing.SystemColors.Control
        Me.Label814.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label814.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label814.Location = New System.Drawing.Point(338, 103)
        Me.Label814.Name = "Label814"
        Me.Label814.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label814.Size = New System.Drawing.Size(90, 12)
        Me.Label814.TabIndex = 77
        Me.Label814.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label812.BackColor = System.Drawing.SystemColors.Control
        Me.Label812.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label812.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label812.Location = New System.Drawing.Point(368, 23)
        Me.Label812.Name = "Label812"
        Me.Label812.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label812.Size = New System.Drawing.Size(155, 12)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me.Label812.TabIndex = 48
        Me.Label820.AutoSize = True
        Me.Label820.BackColor = System.Drawing.SystemColors.Control
        Me.Label820.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label820.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label820.Location = New System.Drawing.Point(448, 43)
        Me.Label820.Name = "Label820"
        Me.Label820.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label820.Size = New System.Drawing.Size(17, 12)
        Me.Label820.TabIndex = 272
        Me.Label820.Text = "5%"
        Me.Label820.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label632.AutoSize = True
        Me.Label632.BackColor = System.Drawing.SystemColors.Control
        Me.Label632.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label632.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label632.Location = New System.Drawing.Point(269, 243)
        Me.Label632.Name = "Label632"
        Me.Label632.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label632.Size = New System.Drawing.Size(41, 12)
        Me.Label632.TabIndex = 271
        Me.Label632.Text = "信頼値"
        Me.Label632.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label809.AutoSize = True
        Me.Label809.BackColor = System.Drawing.SystemColors.Control
        Me.Label809.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label809.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label809.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label809.Location = New System.Drawing.Point(466, 63)
        Me.Label809.Name = "Label809"
        Me.Label809.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label809.Size = New System.Drawing.Size(77, 12)
        Me.Label809.TabIndex = 270
        Me.Label809.Text = "対数正規分布"
        Me.Label809.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label808.AutoSize = True
        Me.Label808.BackColor = System.Drawing.SystemColors.Control
        Me.Label808.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label808.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label808.Location = New System.Drawing.Point(359, 63)
        Me.Label808.Name = "Label808"
        Me.Label808.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label808.Size = New System.Drawing.Size(53, 12)
        Me.Label808.TabIndex = 269
        Me.Label808.Text = "正規分布"
        Me.Label808.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.SystemColors.Control
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(235, 221)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(77, 12)
        Me.Label61.TabIndex = 268
        Me.Label61.Text = "信　頼　係　数"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.SystemColors.Control
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(235, 192)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(77, 12)
        Me.Label60.TabIndex = 267
        Me.Label60.Text = "採　用　分　布"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label724.AutoSize = True
        Me.Label724.BackColor = System.Drawing.SystemColors.Control
        Me.Label724.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label724.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label724.Location = New System.Drawing.Point(235, 243)
        Me.Label724.Name = "Label724"
        Me.Label724.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label724.Size = New System.Drawing.Size(31, 12)
        Me.Label724.TabIndex = 266
        Me.Label724.Text = "95.0%"
        Me.Label724.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label130.AutoSize = True
        Me.Label130.BackColor = System.Drawing.SystemColors.Control
        Me.Label130.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label130.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label130.Location = New System.Drawing.Point(228, 165)
        Me.Label130.Name = "Label130"
        Me.Label130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label130.Size = New System.Drawing.Size(41, 12)
        Me.Label130.TabIndex = 265
        Me.Label130.Text = "信頼値"
        Me.Label810.AutoSize = True
        Me.Label810.BackColor = System.Drawing.SystemColors.Control
        Me.Label810.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label810.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label810.Location = New System.Drawing.Point(416, 43)
        Me.Label810.Name = "Label810"
        Me.Label810.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label810.Size = New System.Drawing.Size(27, 12)
        Me.Label810.TabIndex = 264
        Me.Label810.Text = "α ="
        Me.Label810.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2000.AutoSize = True
        Me.Label2000.BackColor = System.Drawing.SystemColors.Control
        Me.Label2000.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2000.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2000.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2000.Location = New System.Drawing.Point(450, 164)
        Me.Label2000.Name = "Label2000"
        Me.Label2000.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2000.Size = New System.Drawing.Size(281, 11)
        Me.Label2000.TabIndex = 263
        Me.Label2000.Text = "ε= 分析データ総数に占める信頼値以下のデータ数の割合"
        Me.Label2000.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.SystemColors.Control
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label87.Location = New System.Drawing.Point(235, 123)
        Me.Label87.Name = "Label87"
        Me.Label87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label87.Size = New System.Drawing.Size(77, 12)
        Me.Label87.TabIndex = 262
        Me.Label87.Text = "判　　　　　　定"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.SystemColors.Control
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label86.Location = New System.Drawing.Point(264, 103)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(23, 12)
        Me.Label86.TabIndex = 261
        Me.Label86.Text = "p値"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label85.AutoSize = True
        Me.Label85.BackColor = System.Drawing.SystemColors.Control
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label85.Location = New System.Drawing.Point(266, 83)
        Me.Label85.Name = "Label85"
        Me.Label85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label85.Size = New System.Drawing.Size(18, 12)
        Me.Label85.TabIndex = 260
        Me.Label85.Text = "K2"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.SystemColors.Control
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Location = New System.Drawing.Point(235, 43)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(81, 12)
        Me.Label81.TabIndex = 259
        Me.Label81.Text = "有　意　水　準 "
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.SystemColors.Control
        Me.Label84.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(235, 23)
        Me.Label84.Name = "Label84"
        Me.Label84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label84.Size = New System.Drawing.Size(77, 12)
        Me.Label84.TabIndex = 258
        Me.Label84.Text = "検　定　手　法"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label83.AutoSize = True
        Me.Label83.BackColor = System.Drawing.SystemColors.Control
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label83.Location = New System.Drawing.Point(235, 63)
        Me.Label83.Name = "Label83"
        Me.Label83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label83.Size = New System.Drawing.Size(77, 12)
        Me.Label83.TabIndex = 257
        Me.Label83.Text = "理　論　分　布"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label82.AutoSize = True
        Me.Label82.BackColor = System.Drawing.SystemColors.Control
        Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label82.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label82.Location = New System.Drawing.Point(235, 143)
        Me.Label82.Name = "Label82"
        Me.Label82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label82.Size = New System.Drawing.Size(77, 12)
        Me.Label82.TabIndex = 256
        Me.Label82.Text = "検　定　結　果"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label636.AutoSize = True
        Me.Label636.BackColor = System.Drawing.SystemColors.Control
        Me.Label636.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label636.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label636.Location = New System.Drawing.Point(228, 3)
        Me.Label636.Name = "Label636"
        Me.Label636.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label636.Size = New System.Drawing.Size(65, 12)
        Me.Label636.TabIndex = 255
        Me.Label636.Text = "正規性検定"
        Me.Label636.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label79.BackColor = System.Drawing.SystemColors.Control
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label79.Location = New System.Drawing.Point(107, 242)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(50, 12)
        Me.Label79.TabIndex = 254
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label78.BackColor = System.Drawing.SystemColors.Control
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Location = New System.Drawing.Point(107, 221)
        Me.Label78.Name = "Label78"
        Me.Label78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label78.Size = New System.Drawing.Size(50, 12)
        Me.Label78.TabIndex = 253
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label77.BackColor = System.Drawing.SystemColors.Control
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.Location = New System.Drawing.Point(107, 201)
        Me.Label77.Name = "Label77"
        Me.Label77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label77.Size = New System.Drawing.Size(50, 12)
        Me.Label77.TabIndex = 252
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label629.AutoSize = True
        Me.Label629.BackColor = System.Drawing.Color.Transparent
        Me.Label629.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label629.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label629.Location = New System.Drawing.Point(160, 202)
        Me.Label629.Name = "Label629"
        Me.Label629.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label629.Size = New System.Drawing.Size(22, 12)
        Me.Label629.TabIndex = 251
        Me.Label629.Text = "(m)"
        Me.Label76.BackColor = System.Drawing.SystemColors.Control
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label76.Location = New System.Drawing.Point(107, 181)
        Me.Label76.Name = "Label76"
        Me.Label76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label76.Size = New System.Drawing.Size(50, 12)
        Me.Label76.TabIndex = 250
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label628.AutoSize = True
        Me.Label628.BackColor = System.Drawing.Color.Transparent
        Me.Label628.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label628.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label628.Location = New System.Drawing.Point(160, 182)
        Me.Label628.Name = "Label628"
        Me.Label628.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label628.Size = New System.Drawing.Size(22, 12)
        Me.Label628.TabIndex = 249
        Me.Label628.Text = "(m)"
        Me.Label75.BackColor = System.Drawing.SystemColors.Control
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.Location = New System.Drawing.Point(107, 161)
        Me.Label75.Name = "Label75"
        Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label75.Size = New System.Drawing.Size(50, 12)
        Me.Label75.TabIndex = 248
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label627.AutoSize = True
        Me.Label627.BackColor = System.Drawing.Color.Transparent
        Me.Label627.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label627.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label627.Location = New System.Drawing.Point(160, 162)
        Me.Label627.Name = "Label627"
        Me.Label627.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label627.Size = New System.Drawing.Size(22, 12)
        Me.Label627.TabIndex = 247
        Me.Label627.Text = "(m)"
        Me.Label74.BackColor = System.Drawing.SystemColors.Control
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label74.Location = New System.Drawing.Point(107, 140)
        Me.Label74.Name = "Label74"
        Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label74.Size = New System.Drawing.Size(50, 15)
        Me.Label74.TabIndex = 246
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label622.AutoSize = True
        Me.Label622.BackColor = System.Drawing.Color.Transparent
        Me.Label622.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label622.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label622.Location = New System.Drawing.Point(160, 142)
        Me.Label622.Name = "Label622"
        Me.Label622.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label622.Size = New System.Drawing.Size(22, 12)
        Me.Label622.TabIndex = 245
        Me.Label622.Text = "(m)"
        Me.Label710.BackColor = System.Drawing.SystemColors.Control
        Me.Label710.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label710.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label710.Location = New System.Drawing.Point(107, 122)
        Me.Label710.Name = "Label710"
        Me.Label710.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label710.Size = New System.Drawing.Size(25, 12)
        Me.Label710.TabIndex = 244
        Me.Label710.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label73.BackColor = System.Drawing.SystemColors.Control
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label73.Location = New System.Drawing.Point(110, 102)
        Me.Label73.Name = "Label73"
        Me.Label73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label73.Size = New System.Drawing.Size(80, 12)
        Me.Label73.TabIndex = 243
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label614.AutoSize = True
        Me.Label614.BackColor = System.Drawing.SystemColors.Control
        Me.Label614.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label614.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label614.Location = New System.Drawing.Point(17, 122)
        Me.Label614.Name = "Label614"
        Me.Label614.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label614.Size = New System.Drawing.Size(85, 12)
        Me.Label614.TabIndex = 242
        Me.Label614.Text = "分析データ数 ＝"
        Me.Label614.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label613.AutoSize = True
        Me.Label613.BackColor = System.Drawing.SystemColors.Control
        Me.Label613.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label613.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label613.Location = New System.Drawing.Point(17, 242)
        Me.Label613.Name = "Label613"
        Me.Label613.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label613.Size = New System.Drawing.Size(90, 12)
        Me.Label613.TabIndex = 241
        Me.Label613.Text = "歪　　　度　（S)＝"
        Me.Label613.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label612.AutoSize = True
        Me.Label612.BackColor = System.Drawing.SystemColors.Control
        Me.Label612.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label612.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label612.Location = New System.Drawing.Point(17, 222)
        Me.Label612.Name = "Label612"
        Me.Label612.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label612.Size = New System.Drawing.Size(90, 12)
        Me.Label612.TabIndex = 240
        Me.Label612.Text = "尖　　　度　（K)＝"
        Me.Label612.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label611.AutoSize = True
        Me.Label611.BackColor = System.Drawing.SystemColors.Control
        Me.Label611.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label611.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label611.Location = New System.Drawing.Point(17, 202)
        Me.Label611.Name = "Label611"
        Me.Label611.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label611.Size = New System.Drawing.Size(89, 12)
        Me.Label611.TabIndex = 239
        Me.Label611.Text = "標準偏差(σ) ＝"
        Me.Label611.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label610.AutoSize = True
        Me.Label610.BackColor = System.Drawing.SystemColors.Control
        Me.Label610.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label610.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label610.Location = New System.Drawing.Point(17, 182)
        Me.Label610.Name = "Label610"
        Me.Label610.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label610.Size = New System.Drawing.Size(89, 12)
        Me.Label610.TabIndex = 238
        Me.Label610.Text = "平　均　値(X^)＝"
        Me.Label610.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.SystemColors.Control
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Location = New System.Drawing.Point(17, 162)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label69.Size = New System.Drawing.Size(87, 12)
        Me.Label69.TabIndex = 237
        Me.Label69.Text = "最 小 値(min)＝"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.SystemColors.Control
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Location = New System.Drawing.Point(17, 142)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(90, 12)
        Me.Label68.TabIndex = 236
        Me.Label68.Text = "最 大 値(max)＝"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.SystemColors.Control
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(17, 102)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label67.Size = New System.Drawing.Size(89, 12)
        Me.Label67.TabIndex = 235
        Me.Label67.Text = "分　析　対　象＝"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label618.AutoSize = True
        Me.Label618.BackColor = System.Drawing.SystemColors.Control
        Me.Label618.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label618.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label618.Location = New System.Drawing.Point(19, 82)
        Me.Label618.Name = "Label618"
        Me.Label618.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label618.Size = New System.Drawing.Size(53, 12)
        Me.Label618.TabIndex = 234
        Me.Label618.Text = "分析結果"
        Me.Label618.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.SystemColors.Control
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Location = New System.Drawing.Point(40, 23)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(65, 12)
        Me.Label64.TabIndex = 233
        Me.Label64.Text = "飛　 　行 ＝"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.SystemColors.Control
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(40, 43)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(65, 12)
        Me.Label65.TabIndex = 232
        Me.Label65.Text = "す　べ　り ＝"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.SystemColors.Control
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Location = New System.Drawing.Point(40, 63)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(65, 12)
        Me.Label66.TabIndex = 231
        Me.Label66.Text = "回　　 転 ＝"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label70.BackColor = System.Drawing.SystemColors.Control
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(110, 23)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(40, 12)
        Me.Label70.TabIndex = 230
        Me.Label70.Text = "100.0%"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label71.BackColor = System.Drawing.SystemColors.Control
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(110, 43)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(40, 12)
        Me.Label71.TabIndex = 229
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label72.BackColor = System.Drawing.SystemColors.Control
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Location = New System.Drawing.Point(110, 63)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(40, 12)
        Me.Label72.TabIndex = 228
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label619.BackColor = System.Drawing.SystemColors.Control
        Me.Label619.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label619.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label619.Location = New System.Drawing.Point(13, 31)
        Me.Label619.Name = "Label619"
        Me.Label619.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label619.Size = New System.Drawing.Size(15, 37)
        Me.Label619.TabIndex = 227
        Me.Label619.Text = "出現率"
        Me.Label1022.BackColor = System.Drawing.SystemColors.Control
        Me.Label1022.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1022.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1022.Location = New System.Drawing.Point(82, 3)
        Me.Label1022.Name = "Label1022"
        Me.Label1022.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1022.Size = New System.Drawing.Size(84, 12)
        Me.Label1022.TabIndex = 225
        Me.Label1022.Text = "運 動 形 態"
        Me.Label1022.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label617.AutoSize = True
        Me.Label617.BackColor = System.Drawing.SystemColors.Control
        Me.Label617.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label617.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label617.Location = New System.Drawing.Point(19, 3)
        Me.Label617.Name = "Label617"
        Me.Label617.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label617.Size = New System.Drawing.Size(65, 12)
        Me.Label617.TabIndex = 224
        Me.Label617.Text = "運 動 形 態"
        Me.Label617.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape20, Me.LineShape19, Me.LineShape18, Me.LineShape17, Me.Shape10, Me.LineShape16, Me.LineShape15, Me.LineShape14, Me.LineShape13, Me.LineShape12, Me.LineShape11, Me.LineShape10, Me.LineShape9, Me.LineShape8, Me.Shape31, Me.LineShape7, Me.LineShape6, Me.LineShape5, Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1, Me.Shape32, Me.Line103, Me.Line102, Me.Line101, Me.Shape30})
        Me.ShapeContainer1.Size = New System.Drawing.Size(819, 280)
        Me.ShapeContainer1.TabIndex = 226
        Me.ShapeContainer1.TabStop = False
        Me.LineShape20.Name = "LineShape20"
        Me.LineShape20.X1 = 559
        Me.LineShape20.X2 = 559
        Me.LineShape20.Y1 = 180
        Me.LineShape20.Y2 = 259
        Me.LineShape19.Name = "LineShape19"
        Me.LineShape19.X1 = 321
        Me.LineShape19.X2 = 321
        Me.LineShape19.Y1 = 180
        Me.LineShape19.Y2 = 259
        Me.LineShape18.Name = "LineShape18"
        Me.LineShape18.X1 = 221
        Me.LineShape18.X2 = 753
        Me.LineShape18.Y1 = 237
        Me.LineShape18.Y2 = 237
        Me.LineShape17.Name = "LineShape17"
        Me.LineShape17.X1 = 221
        Me.LineShape17.X2 = 753
        Me.LineShape17.Y1 = 215
        Me.LineShape17.Y2 = 215
        Me.Shape10.BorderWidth = 2
        Me.Shape10.Location = New System.Drawing.Point(221, 180)
        Me.Shape10.Name = "Shape10"
        Me.Shape10.Size = New System.Drawing.Size(532, 79)
        Me.LineShape16.Name = "LineShape16"
        Me.LineShape16.X1 = 221
        Me.LineShape16.X2 = 559
        Me.LineShape16.Y1 = 138
        Me.LineShape16.Y2 = 138
        Me.LineShape15.Name = "LineShape15"
        Me.LineShape15.X1 = 221
        Me.LineShape15.X2 = 559
        Me.LineShape15.Y1 = 118
        Me.LineShape15.Y2 = 118
        Me.LineShape14.Name = "LineShape14"
        Me.LineShape14.X1 = 221
        Me.LineShape14.X2 = 559
        Me.LineShape14.Y1 = 98
        Me.LineShape14.Y2 = 98
        Me.LineShape13.Name = "LineShape13"
        Me.LineShape13.X1 = 221
        Me.LineShape13.X2 = 559
        Me.LineShape13.Y1 = 78
        Me.LineShape13.Y2 = 78
        Me.LineShape12.Name = "LineShape12"
        Me.LineShape12.X1 = 221
        Me.LineShape12.X2 = 559
        Me.LineShape12.Y1 = 58
        Me.LineShape12.Y2 = 58
        Me.LineShape11.Name = "LineShape11"
        Me.LineShape11.X1 = 221
        Me.LineShape11.X2 = 559
        Me.LineShape11.Y1 = 38
        Me.LineShape11.Y2 = 38
        Me.LineShape10.Name = "LineShape10"
        Me.LineShape10.X1 = 440
        Me.LineShape10.X2 = 440
        Me.LineShape10.Y1 = 139
        Me.LineShape10.Y2 = 60
        Me.LineShape9.Name = "LineShape9"
        Me.LineShape9.X1 = 321
        Me.LineShape9.X2 = 321
        Me.LineShape9.Y1 = 158
        Me.LineShape9.Y2 = 17
        Me.LineShape8.Name = "LineShape8"
        Me.LineShape8.X1 = 559
        Me.LineShape8.X2 = 559
        Me.LineShape8.Y1 = 158
        Me.LineShape8.Y2 = 17
        Me.Shape31.BorderWidth = 2
        Me.Shape31.Location = New System.Drawing.Point(221, 18)
        Me.Shape31.Name = "Shape31"
        Me.Shape31.Size = New System.Drawing.Size(532, 141)
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 7
        Me.LineShape7.X2 = 207
        Me.LineShape7.Y1 = 237
        Me.LineShape7.Y2 = 237
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = 7
        Me.LineShape6.X2 = 207
        Me.LineShape6.Y1 = 217
        Me.LineShape6.Y2 = 217
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 7
        Me.LineShape5.X2 = 207
        Me.LineShape5.Y1 = 197
        Me.LineShape5.Y2 = 197
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 7
        Me.LineShape4.X2 = 207
        Me.LineShape4.Y1 = 177
        Me.LineShape4.Y2 = 177
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 8
        Me.LineShape3.X2 = 208
        Me.LineShape3.Y1 = 157
        Me.LineShape3.Y2 = 157
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 7
        Me.LineShape2.X2 = 207
        Me.LineShape2.Y1 = 137
        Me.LineShape2.Y2 = 137
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 7
        Me.LineShape1.X2 = 207
        Me.LineShape1.Y1 = 117
        Me.LineShape1.Y2 = 117
        Me.Shape32.BorderWidth = 2
        Me.Shape32.Location = New System.Drawing.Point(8, 97)
        Me.Shape32.Name = "Shape32"
        Me.Shape32.Size = New System.Drawing.Size(201, 162)
        Me.Line103.Name = "Line103"
        Me.Line103.X1 = 31
        Me.Line103.X2 = 31
        Me.Line103.Y1 = 18
        Me.Line103.Y2 = 78
        Me.Line102.Name = "Line102"
        Me.Line102.X1 = 31
        Me.Line102.X2 = 209
        Me.Line102.Y1 = 58
        Me.Line102.Y2 = 58
        Me.Line101.Name = "Line101"
        Me.Line101.X1 = 31
        Me.Line101.X2 = 209
        Me.Line101.Y1 = 38
        Me.Line101.Y2 = 38
        Me.Shape30.BorderWidth = 2
        Me.Shape30.Location = New System.Drawing.Point(8, 18)
        Me.Shape30.Name = "Shape30"
        Me.Shape30.Size = New System.Drawing.Size(201, 60)
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.VScroll4)
        Me.TabPage3.Controls.Add(Me.Picture4)
        Me.TabPage3.Controls.Add(Me.Frame11)
        Me.TabPage3.Controls.Add(Me.Frm21)
        Me.TabPage3.Controls.Add(Me.Label102)
        Me.TabPage3.Controls.Add(Me.Pic2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(897, 750)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "線速度分析"
        Me.VScroll4.LargeChange = 100
        Me.VScroll4.Location = New System.Drawing.Point(834, 397)
        Me.VScroll4.Name = "VScroll4"
        Me.VScroll4.Size = New System.Drawing.Size(17, 278)
        Me.VScroll4.TabIndex = 160
        Me.Picture4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture4.Controls.Add(Me.Picture21)
        Me.Picture4.Location = New System.Drawing.Point(12, 394)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Size = New System.Drawing.Size(819, 280)
        Me.Picture4.TabIndex = 159
        Me.Picture21.Controls.Add(Me.Label201)
        Me.Picture21.Controls.Add(Me.Label788)
        Me.Picture21.Controls.Add(Me.Label793)
        Me.Picture21.Controls.Add(Me.Label794)
        Me.Picture21.Controls.Add(Me.Command11)
        Me.Picture21.Controls.Add(Me.Label755)
        Me.Picture21.Controls.Add(Me.Label756)
        Me.Picture21.Controls.Add(Me.Label752)
        Me.Picture21.Controls.Add(Me.Label753)
        Me.Picture21.Controls.Add(Me.Label754)
        Me.Picture21.Controls.Add(Me.Label911)
        Me.Picture21.Controls.Add(Me.Label921)
        Me.Picture21.Controls.Add(Me.Label919)
        Me.Picture21.Controls.Add(Me.Label918)
        Me.Picture21.Controls.Add(Me.Label915)
        Me.Picture21.Controls.Add(Me.Label917)
        Me.Picture21.Controls.Add(Me.Label913)
        Me.Picture21.Controls.Add(Me.Label916)
        Me.Picture21.Controls.Add(Me.Label914)
        Me.Picture21.Controls.Add(Me.Label912)
        Me.Picture21.Controls.Add(Me.Label920)
        Me.Picture21.Controls.Add(Me.Label39)
        Me.Picture21.Controls.Add(Me.Label909)
        Me.Picture21.Controls.Add(Me.Label908)
        Me.Picture21.Controls.Add(Me.Label42)
        Me.Picture21.Controls.Add(Me.Label43)
        Me.Picture21.Controls.Add(Me.Label751)
        Me.Picture21.Controls.Add(Me.Label45)
        Me.Picture21.Controls.Add(Me.Label910)
        Me.Picture21.Controls.Add(Me.Label2001)
        Me.Picture21.Controls.Add(Me.Label48)
        Me.Picture21.Controls.Add(Me.Label49)
        Me.Picture21.Controls.Add(Me.Label905)
        Me.Picture21.Controls.Add(Me.Label51)
        Me.Picture21.Controls.Add(Me.Label52)
        Me.Picture21.Controls.Add(Me.Label53)
        Me.Picture21.Controls.Add(Me.Label54)
        Me.Picture21.Controls.Add(Me.Label55)
        Me.Picture21.Controls.Add(Me.Label743)
        Me.Picture21.Controls.Add(Me.Label742)
        Me.Picture21.Controls.Add(Me.Label741)
        Me.Picture21.Controls.Add(Me.Label59)
        Me.Picture21.Controls.Add(Me.Label740)
        Me.Picture21.Controls.Add(Me.Label63)
        Me.Picture21.Controls.Add(Me.Label739)
        Me.Picture21.Controls.Add(Me.Label90)
        Me.Picture21.Controls.Add(Me.Label738)
        Me.Picture21.Controls.Add(Me.Label92)
        Me.Picture21.Controls.Add(Me.Label744)
        Me.Picture21.Controls.Add(Me.Label737)
        Me.Picture21.Controls.Add(Me.Label615)
        Me.Picture21.Controls.Add(Me.Label96)
        Me.Picture21.Controls.Add(Me.Label97)
        Me.Picture21.Controls.Add(Me.Label98)
        Me.Picture21.Controls.Add(Me.Label99)
        Me.Picture21.Controls.Add(Me.Label644)
        Me.Picture21.Controls.Add(Me.Label106)
        Me.Picture21.Controls.Add(Me.Label107)
        Me.Picture21.Controls.Add(Me.Label108)
        Me.Picture21.Controls.Add(Me.Label109)
        Me.Picture21.Controls.Add(Me.Label111)
        Me.Picture21.Controls.Add(Me.Label112)
        Me.Picture21.Controls.Add(Me.Label734)
        Me.Picture21.Controls.Add(Me.Label735)
        Me.Picture21.Controls.Add(Me.Label736)
        Me.Picture21.Controls.Add(Me.Label116)
        Me.Picture21.Controls.Add(Me.Label1023)
        Me.Picture21.Controls.Add(Me.Label652)
        Me.Picture21.Controls.Add(Me.ShapeContainer2)
        Me.Picture21.Location = New System.Drawing.Point(28, 2)
        Me.Picture21.Name = "Picture21"
        Me.Picture21.Size = New System.Drawing.Size(819, 280)
        Me.Picture21.TabIndex = 0
        Me.Label201.BackColor = System.Drawing.SystemColors.Control
        Me.Label201.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label201.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label201.Location = New System.Drawing.Point(305, 3)
        Me.Label201.Name = "Label201"
        Me.Label201.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label201.Size = New System.Drawing.Size(150, 12)
        Me.Label201.TabIndex = 273
        Me.Label201.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label788.BackColor = System.Drawing.SystemColors.Control
        Me.Label788.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label788.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label788.Location = New System.Drawing.Point(150, 23)
        Me.Label788.Name = "Label788"
        Me.Label788.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label788.Size = New System.Drawing.Size(50, 12)
        Me.Label788.TabIndex = 31
        Me.Label788.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label793.BackColor = System.Drawing.SystemColors.Control
        Me.Label793.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label793.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label793.Location = New System.Drawing.Point(150, 43)
        Me.Label793.Name = "Label793"
        Me.Label793.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label793.Size = New System.Drawing.Size(50, 12)
        Me.Label793.TabIndex = 30
        Me.Label793.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label794.BackColor = System.Drawing.SystemColors.Control
        Me.Label794.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label794.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label794.Location = New System.Drawing.Point(150, 63)
        Me.Label794.Name = "Label794"
        Me.Label794.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label794.Size = New System.Drawing.Size(50, 12)
        Me.Label794.TabIndex = 29
        Me.Label794.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Command11.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Command11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command11.Location = New System.Drawing.Point(461, 187)
        Me.Command11.Name = "Command11"
        Me.Command11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command11.Size = New System.Drawing.Size(97, 21)
        Me.Command11.TabIndex = 29
        Me.Command11.Text = "分布指定（変更）"
        Me.Command11.UseVisualStyleBackColor = False
        Me.Label755.BackColor = System.Drawing.SystemColors.Control
        Me.Label755.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label755.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label755.Location = New System.Drawing.Point(563, 242)
        Me.Label755.Name = "Label755"
        Me.Label755.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label755.Size = New System.Drawing.Size(132, 12)
        Me.Label755.TabIndex = 80
        Me.Label755.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label756.BackColor = System.Drawing.SystemColors.Control
        Me.Label756.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label756.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label756.Location = New System.Drawing.Point(563, 186)
        Me.Label756.Name = "Label756"
        Me.Label756.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label756.Size = New System.Drawing.Size(170, 25)
        Me.Label756.TabIndex = 35
        Me.Label756.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label752.BackColor = System.Drawing.SystemColors.Control
        Me.Label752.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label752.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label752.Location = New System.Drawing.Point(336, 192)
        Me.Label752.Name = "Label752"
        Me.Label752.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label752.Size = New System.Drawing.Size(130, 12)
        Me.Label752.TabIndex = 81
        Me.Label752.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label753.BackColor = System.Drawing.SystemColors.Control
        Me.Label753.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label753.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label753.Location = New System.Drawing.Point(336, 221)
        Me.Label753.Name = "Label753"
        Me.Label753.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label753.Size = New System.Drawing.Size(50, 12)
        Me.Label753.TabIndex = 80
        Me.Label753.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label754.BackColor = System.Drawing.SystemColors.Control
        Me.Label754.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label754.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label754.Location = New System.Drawing.Point(336, 242)
        Me.Label754.Name = "Label754"
        Me.Label754.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label754.Size = New System.Drawing.Size(160, 12)
        Me.Label754.TabIndex = 79
        Me.Label754.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label911.BackColor = System.Drawing.SystemColors.Control
        Me.Label911.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label911.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label911.Location = New System.Drawing.Point(563, 55)
        Me.Label911.Name = "Label911"
        Me.Label911.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label911.Size = New System.Drawing.Size(175, 25)
        Me.Label911.TabIndex = 64
        Me.Label911.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label921.BackColor = System.Drawing.SystemColors.Control
        Me.Label921.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label921.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label921.Location = New System.Drawing.Point(563, 27)
        Me.Label921.Name = "Label921"
        Me.Label921.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label921.Size = New System.Drawing.Size(172, 25)
        Me.Label921.TabIndex = 63
        Me.Label921.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label919.BackColor = System.Drawing.SystemColors.Control
        Me.Label919.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label919.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label919.Location = New System.Drawing.Point(360, 143)
        Me.Label919.Name = "Label919"
        Me.Label919.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label919.Size = New System.Drawing.Size(190, 12)
        Me.Label919.TabIndex = 80
        Me.Label919.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label918.BackColor = System.Drawing.SystemColors.Control
        Me.Label918.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label918.ForeColor = System.Drawing.Color.Black
        Me.Label918.Location = New System.Drawing.Point(487, 123)
        Me.Label918.Name = "Label918"
        Me.Label918.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label918.Size = New System.Drawing.Size(35, 12)
        Me.Label918.TabIndex = 79
        Me.Label918.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label915.BackColor = System.Drawing.SystemColors.Control
        Me.Label915.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label915.ForeColor = System.Drawing.Color.Black
        Me.Label915.Location = New System.Drawing.Point(368, 123)
        Me.Label915.Name = "Label915"
        Me.Label915.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label915.Size = New System.Drawing.Size(35, 12)
        Me.Label915.TabIndex = 78
        Me.Label915.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label917.BackColor = System.Drawing.SystemColors.Control
        Me.Label917.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label917.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label917.Location = New System.Drawing.Point(457, 103)
        Me.Label917.Name = "Label917"
        Me.Label917.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label917.Size = New System.Drawing.Size(90, 12)
        Me.Label917.TabIndex = 79
        Me.Label917.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label913.BackColor = System.Drawing.SystemColors.Control
        Me.Label913.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label913.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label913.Location = New System.Drawing.Point(338, 83)
        Me.Label913.Name = "Label913"
        Me.Label913.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label913.Size = New System.Drawing.Size(90, 12)
        Me.Label913.TabIndex = 76
        Me.Label913.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label916.BackColor = System.Drawing.SystemColors.Control
        Me.Label916.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label916.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label916.Location = New System.Drawing.Point(457, 83)
        Me.Label916.Name = "Label916"
        Me.Label916.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label916.Size = New System.Drawing.Size(90, 12)
        Me.Label916.TabIndex = 78
        Me.Label916.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label914.BackColor = System.Drawing.SystemColors.Control
        Me.Label914.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label914.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label914.Location = New System.Drawing.Point(338, 103)
        Me.Label914.Name = "Label914"
        Me.Label914.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label914.Size = New System.Drawing.Size(90, 12)
        Me.Label914.TabIndex = 77
        Me.Label914.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label912.BackColor = System.Drawing.SystemColors.Control
        Me.Label912.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label912.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label912.Location = New System.Drawing.Point(368, 23)
        Me.Label912.Name = "Label912"
        Me.Label912.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label912.Size = New System.Drawing.Size(155, 12)
        Me.Label912.TabIndex = 48
        Me.Label920.AutoSize = True
        Me.Label920.BackColor = System.Drawing.SystemColors.Control
        Me.Label920.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label920.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label920.Location = New System.Drawing.Point(448, 43)
        Me.Label920.Name = "Label920"
        Me.Label920.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub
#End Region
End Class
