Partial Class table
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.Label920.Size = New System.Drawing.Size(17, 12)
        Me.Label920.TabIndex = 272
        Me.Label920.Text = "5%"
        Me.Label920.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(269, 243)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(41, 12)
        Me.Label39.TabIndex = 271
        Me.Label39.Text = "信頼値"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label909.AutoSize = True
        Me.Label909.BackColor = System.Drawing.SystemColors.Control
        Me.Label909.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label909.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label909.Location = New System.Drawing.Point(466, 63)
        Me.Label909.Name = "Label909"
        Me.Label909.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label909.Size = New System.Drawing.Size(77, 12)
        Me.Label909.TabIndex = 270
        Me.Label909.Text = "対数正規分布"
        Me.Label909.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label908.AutoSize = True
        Me.Label908.BackColor = System.Drawing.SystemColors.Control
        Me.Label908.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label908.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label908.Location = New System.Drawing.Point(359, 63)
        Me.Label908.Name = "Label908"
        Me.Label908.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label908.Size = New System.Drawing.Size(53, 12)
        Me.Label908.TabIndex = 269
        Me.Label908.Text = "正規分布"
        Me.Label908.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(235, 221)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(77, 12)
        Me.Label42.TabIndex = 268
        Me.Label42.Text = "信　頼　係　数"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.SystemColors.Control
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(235, 192)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(77, 12)
        Me.Label43.TabIndex = 267
        Me.Label43.Text = "採　用　分　布"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label751.AutoSize = True
        Me.Label751.BackColor = System.Drawing.SystemColors.Control
        Me.Label751.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label751.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label751.Location = New System.Drawing.Point(235, 243)
        Me.Label751.Name = "Label751"
        Me.Label751.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label751.Size = New System.Drawing.Size(31, 12)
        Me.Label751.TabIndex = 266
        Me.Label751.Text = "95.0%"
        Me.Label751.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.SystemColors.Control
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(228, 165)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 265
        Me.Label45.Text = "信頼値"
        Me.Label910.AutoSize = True
        Me.Label910.BackColor = System.Drawing.SystemColors.Control
        Me.Label910.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label910.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label910.Location = New System.Drawing.Point(416, 43)
        Me.Label910.Name = "Label910"
        Me.Label910.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label910.Size = New System.Drawing.Size(27, 12)
        Me.Label910.TabIndex = 264
        Me.Label910.Text = "α ="
        Me.Label910.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2001.AutoSize = True
        Me.Label2001.BackColor = System.Drawing.SystemColors.Control
        Me.Label2001.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2001.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2001.Location = New System.Drawing.Point(450, 164)
        Me.Label2001.Name = "Label2001"
        Me.Label2001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2001.Size = New System.Drawing.Size(281, 11)
        Me.Label2001.TabIndex = 263
        Me.Label2001.Text = "ε= 分析データ総数に占める信頼値以下のデータ数の割合"
        Me.Label2001.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(235, 123)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(77, 12)
        Me.Label48.TabIndex = 262
        Me.Label48.Text = "判　　　　　　定"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.Control
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(264, 103)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(23, 12)
        Me.Label49.TabIndex = 261
        Me.Label49.Text = "p値"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label905.AutoSize = True
        Me.Label905.BackColor = System.Drawing.SystemColors.Control
        Me.Label905.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label905.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label905.Location = New System.Drawing.Point(266, 83)
        Me.Label905.Name = "Label905"
        Me.Label905.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label905.Size = New System.Drawing.Size(18, 12)
        Me.Label905.TabIndex = 260
        Me.Label905.Text = "K2"
        Me.Label905.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.SystemColors.Control
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(235, 43)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(81, 12)
        Me.Label51.TabIndex = 259
        Me.Label51.Text = "有　意　水　準 "
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.SystemColors.Control
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(235, 23)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(77, 12)
        Me.Label52.TabIndex = 258
        Me.Label52.Text = "検　定　手　法"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.SystemColors.Control
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(235, 63)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(77, 12)
        Me.Label53.TabIndex = 257
        Me.Label53.Text = "理　論　分　布"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.SystemColors.Control
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(235, 143)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(77, 12)
        Me.Label54.TabIndex = 256
        Me.Label54.Text = "検　定　結　果"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.SystemColors.Control
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(228, 3)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(65, 12)
        Me.Label55.TabIndex = 255
        Me.Label55.Text = "正規性検定"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label743.BackColor = System.Drawing.SystemColors.Control
        Me.Label743.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label743.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label743.Location = New System.Drawing.Point(107, 242)
        Me.Label743.Name = "Label743"
        Me.Label743.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label743.Size = New System.Drawing.Size(50, 12)
        Me.Label743.TabIndex = 254
        Me.Label743.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label742.BackColor = System.Drawing.SystemColors.Control
        Me.Label742.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label742.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label742.Location = New System.Drawing.Point(107, 221)
        Me.Label742.Name = "Label742"
        Me.Label742.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label742.Size = New System.Drawing.Size(50, 12)
        Me.Label742.TabIndex = 253
        Me.Label742.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label741.BackColor = System.Drawing.SystemColors.Control
        Me.Label741.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label741.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label741.Location = New System.Drawing.Point(107, 201)
        Me.Label741.Name = "Label741"
        Me.Label741.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label741.Size = New System.Drawing.Size(50, 12)
        Me.Label741.TabIndex = 252
        Me.Label741.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(160, 202)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(34, 12)
        Me.Label59.TabIndex = 251
        Me.Label59.Text = "(m/s)"
        Me.Label740.BackColor = System.Drawing.SystemColors.Control
        Me.Label740.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label740.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label740.Location = New System.Drawing.Point(107, 181)
        Me.Label740.Name = "Label740"
        Me.Label740.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label740.Size = New System.Drawing.Size(50, 12)
        Me.Label740.TabIndex = 250
        Me.Label740.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(160, 182)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(34, 12)
        Me.Label63.TabIndex = 249
        Me.Label63.Text = "(m/s)"
        Me.Label739.BackColor = System.Drawing.SystemColors.Control
        Me.Label739.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label739.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label739.Location = New System.Drawing.Point(107, 161)
        Me.Label739.Name = "Label739"
        Me.Label739.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label739.Size = New System.Drawing.Size(50, 12)
        Me.Label739.TabIndex = 248
        Me.Label739.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label90.AutoSize = True
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label90.Location = New System.Drawing.Point(160, 162)
        Me.Label90.Name = "Label90"
        Me.Label90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label90.Size = New System.Drawing.Size(34, 12)
        Me.Label90.TabIndex = 247
        Me.Label90.Text = "(m/s)"
        Me.Label738.BackColor = System.Drawing.SystemColors.Control
        Me.Label738.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label738.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label738.Location = New System.Drawing.Point(107, 140)
        Me.Label738.Name = "Label738"
        Me.Label738.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label738.Size = New System.Drawing.Size(50, 15)
        Me.Label738.TabIndex = 246
        Me.Label738.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label92.AutoSize = True
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label92.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label92.Location = New System.Drawing.Point(160, 142)
        Me.Label92.Name = "Label92"
        Me.Label92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label92.Size = New System.Drawing.Size(34, 12)
        Me.Label92.TabIndex = 245
        Me.Label92.Text = "(m/s)"
        Me.Label744.BackColor = System.Drawing.SystemColors.Control
        Me.Label744.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label744.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label744.Location = New System.Drawing.Point(107, 122)
        Me.Label744.Name = "Label744"
        Me.Label744.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label744.Size = New System.Drawing.Size(25, 12)
        Me.Label744.TabIndex = 244
        Me.Label744.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label737.BackColor = System.Drawing.SystemColors.Control
        Me.Label737.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label737.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label737.Location = New System.Drawing.Point(110, 102)
        Me.Label737.Name = "Label737"
        Me.Label737.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label737.Size = New System.Drawing.Size(80, 12)
        Me.Label737.TabIndex = 243
        Me.Label737.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label615.AutoSize = True
        Me.Label615.BackColor = System.Drawing.SystemColors.Control
        Me.Label615.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label615.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label615.Location = New System.Drawing.Point(17, 122)
        Me.Label615.Name = "Label615"
        Me.Label615.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label615.Size = New System.Drawing.Size(85, 12)
        Me.Label615.TabIndex = 242
        Me.Label615.Text = "分析データ数 ＝"
        Me.Label615.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.SystemColors.Control
        Me.Label96.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label96.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label96.Location = New System.Drawing.Point(17, 242)
        Me.Label96.Name = "Label96"
        Me.Label96.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label96.Size = New System.Drawing.Size(90, 12)
        Me.Label96.TabIndex = 241
        Me.Label96.Text = "歪　　　度　（S)＝"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label97.AutoSize = True
        Me.Label97.BackColor = System.Drawing.SystemColors.Control
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label97.Location = New System.Drawing.Point(17, 222)
        Me.Label97.Name = "Label97"
        Me.Label97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label97.Size = New System.Drawing.Size(90, 12)
        Me.Label97.TabIndex = 240
        Me.Label97.Text = "尖　　　度　（K)＝"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label98.AutoSize = True
        Me.Label98.BackColor = System.Drawing.SystemColors.Control
        Me.Label98.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label98.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label98.Location = New System.Drawing.Point(17, 202)
        Me.Label98.Name = "Label98"
        Me.Label98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label98.Size = New System.Drawing.Size(89, 12)
        Me.Label98.TabIndex = 239
        Me.Label98.Text = "標準偏差(σ) ＝"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label99.AutoSize = True
        Me.Label99.BackColor = System.Drawing.SystemColors.Control
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label99.Location = New System.Drawing.Point(17, 182)
        Me.Label99.Name = "Label99"
        Me.Label99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label99.Size = New System.Drawing.Size(89, 12)
        Me.Label99.TabIndex = 238
        Me.Label99.Text = "平　均　値(X^)＝"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label644.AutoSize = True
        Me.Label644.BackColor = System.Drawing.SystemColors.Control
        Me.Label644.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label644.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label644.Location = New System.Drawing.Point(17, 162)
        Me.Label644.Name = "Label644"
        Me.Label644.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label644.Size = New System.Drawing.Size(87, 12)
        Me.Label644.TabIndex = 237
        Me.Label644.Text = "最 小 値(min)＝"
        Me.Label644.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.SystemColors.Control
        Me.Label106.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label106.Location = New System.Drawing.Point(17, 142)
        Me.Label106.Name = "Label106"
        Me.Label106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label106.Size = New System.Drawing.Size(90, 12)
        Me.Label106.TabIndex = 236
        Me.Label106.Text = "最 大 値(max)＝"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label107.AutoSize = True
        Me.Label107.BackColor = System.Drawing.SystemColors.Control
        Me.Label107.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label107.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label107.Location = New System.Drawing.Point(17, 102)
        Me.Label107.Name = "Label107"
        Me.Label107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label107.Size = New System.Drawing.Size(89, 12)
        Me.Label107.TabIndex = 235
        Me.Label107.Text = "分　析　対　象＝"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label108.AutoSize = True
        Me.Label108.BackColor = System.Drawing.SystemColors.Control
        Me.Label108.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label108.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label108.Location = New System.Drawing.Point(19, 82)
        Me.Label108.Name = "Label108"
        Me.Label108.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label108.Size = New System.Drawing.Size(53, 12)
        Me.Label108.TabIndex = 234
        Me.Label108.Text = "分析結果"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label109.AutoSize = True
        Me.Label109.BackColor = System.Drawing.SystemColors.Control
        Me.Label109.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label109.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label109.Location = New System.Drawing.Point(40, 23)
        Me.Label109.Name = "Label109"
        Me.Label109.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label109.Size = New System.Drawing.Size(65, 12)
        Me.Label109.TabIndex = 233
        Me.Label109.Text = "飛　 　行 ＝"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label111.AutoSize = True
        Me.Label111.BackColor = System.Drawing.SystemColors.Control
        Me.Label111.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label111.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label111.Location = New System.Drawing.Point(40, 43)
        Me.Label111.Name = "Label111"
        Me.Label111.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label111.Size = New System.Drawing.Size(65, 12)
        Me.Label111.TabIndex = 232
        Me.Label111.Text = "す　べ　り ＝"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label112.AutoSize = True
        Me.Label112.BackColor = System.Drawing.SystemColors.Control
        Me.Label112.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label112.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label112.Location = New System.Drawing.Point(40, 63)
        Me.Label112.Name = "Label112"
        Me.Label112.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label112.Size = New System.Drawing.Size(65, 12)
        Me.Label112.TabIndex = 231
        Me.Label112.Text = "回　　 転 ＝"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label734.BackColor = System.Drawing.SystemColors.Control
        Me.Label734.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label734.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label734.Location = New System.Drawing.Point(110, 23)
        Me.Label734.Name = "Label734"
        Me.Label734.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label734.Size = New System.Drawing.Size(40, 12)
        Me.Label734.TabIndex = 230
        Me.Label734.Text = "100.0%"
        Me.Label734.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label735.BackColor = System.Drawing.SystemColors.Control
        Me.Label735.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label735.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label735.Location = New System.Drawing.Point(110, 43)
        Me.Label735.Name = "Label735"
        Me.Label735.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label735.Size = New System.Drawing.Size(40, 12)
        Me.Label735.TabIndex = 229
        Me.Label735.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label736.BackColor = System.Drawing.SystemColors.Control
        Me.Label736.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label736.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label736.Location = New System.Drawing.Point(110, 63)
        Me.Label736.Name = "Label736"
        Me.Label736.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label736.Size = New System.Drawing.Size(40, 12)
        Me.Label736.TabIndex = 228
        Me.Label736.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label116.BackColor = System.Drawing.SystemColors.Control
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label116.Location = New System.Drawing.Point(13, 31)
        Me.Label116.Name = "Label116"
        Me.Label116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label116.Size = New System.Drawing.Size(15, 37)
        Me.Label116.TabIndex = 227
        Me.Label116.Text = "出現率"
        Me.Label1023.BackColor = System.Drawing.SystemColors.Control
        Me.Label1023.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1023.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1023.Location = New System.Drawing.Point(82, 3)
        Me.Label1023.Name = "Label1023"
        Me.Label1023.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1023.Size = New System.Drawing.Size(84, 12)
        Me.Label1023.TabIndex = 225
        Me.Label1023.Text = "運 動 形 態"
        Me.Label1023.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label652.AutoSize = True
        Me.Label652.BackColor = System.Drawing.SystemColors.Control
        Me.Label652.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label652.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label652.Location = New System.Drawing.Point(19, 3)
        Me.Label652.Name = "Label652"
        Me.Label652.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label652.Size = New System.Drawing.Size(65, 12)
        Me.Label652.TabIndex = 224
        Me.Label652.Text = "運 動 形 態"
        Me.Label652.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape21, Me.LineShape22, Me.LineShape23, Me.LineShape24, Me.RectangleShape1, Me.LineShape25, Me.LineShape26, Me.LineShape27, Me.LineShape28, Me.LineShape29, Me.LineShape30, Me.LineShape31, Me.LineShape32, Me.LineShape33, Me.RectangleShape2, Me.LineShape34, Me.LineShape35, Me.LineShape36, Me.LineShape37, Me.LineShape38, Me.LineShape39, Me.LineShape40, Me.RectangleShape3, Me.LineShape41, Me.LineShape42, Me.LineShape43, Me.RectangleShape4})
        Me.ShapeContainer2.Size = New System.Drawing.Size(819, 280)
        Me.ShapeContainer2.TabIndex = 226
        Me.ShapeContainer2.TabStop = False
        Me.LineShape21.Name = "LineShape20"
        Me.LineShape21.X1 = 559
        Me.LineShape21.X2 = 559
        Me.LineShape21.Y1 = 180
        Me.LineShape21.Y2 = 259
        Me.LineShape22.Name = "LineShape19"
        Me.LineShape22.X1 = 321
        Me.LineShape22.X2 = 321
        Me.LineShape22.Y1 = 180
        Me.LineShape22.Y2 = 259
        Me.LineShape23.Name = "LineShape18"
        Me.LineShape23.X1 = 221
        Me.LineShape23.X2 = 753
        Me.LineShape23.Y1 = 237
        Me.LineShape23.Y2 = 237
        Me.LineShape24.Name = "LineShape17"
        Me.LineShape24.X1 = 221
        Me.LineShape24.X2 = 753
        Me.LineShape24.Y1 = 215
        Me.LineShape24.Y2 = 215
        Me.RectangleShape1.BorderWidth = 2
        Me.RectangleShape1.Location = New System.Drawing.Point(221, 180)
        Me.RectangleShape1.Name = "Shape10"
        Me.RectangleShape1.Size = New System.Drawing.Size(532, 79)
        Me.LineShape25.Name = "LineShape16"
        Me.LineShape25.X1 = 221
        Me.LineShape25.X2 = 559
        Me.LineShape25.Y1 = 138
        Me.LineShape25.Y2 = 138
        Me.LineShape26.Name = "LineShape15"
        Me.LineShape26.X1 = 221
        Me.LineShape26.X2 = 559
        Me.LineShape26.Y1 = 118
        Me.LineShape26.Y2 = 118
        Me.LineShape27.Name = "LineShape14"
        Me.LineShape27.X1 = 221
        Me.LineShape27.X2 = 559
        Me.LineShape27.Y1 = 98
        Me.LineShape27.Y2 = 98
        Me.LineShape28.Name = "LineShape13"
        Me.LineShape28.X1 = 221
        Me.LineShape28.X2 = 559
        Me.LineShape28.Y1 = 78
        Me.LineShape28.Y2 = 78
        Me.LineShape29.Name = "LineShape12"
        Me.LineShape29.X1 = 221
        Me.LineShape29.X2 = 559
        Me.LineShape29.Y1 = 58
        Me.LineShape29.Y2 = 58
        Me.LineShape30.Name = "LineShape11"
        Me.LineShape30.X1 = 221
        Me.LineShape30.X2 = 559
        Me.LineShape30.Y1 = 38
        Me.LineShape30.Y2 = 38
        Me.LineShape31.Name = "LineShape10"
        Me.LineShape31.X1 = 440
        Me.LineShape31.X2 = 440
        Me.LineShape31.Y1 = 139
        Me.LineShape31.Y2 = 60
        Me.LineShape32.Name = "LineShape9"
        Me.LineShape32.X1 = 321
        Me.LineShape32.X2 = 321
        Me.LineShape32.Y1 = 158
        Me.LineShape32.Y2 = 17
        Me.LineShape33.Name = "LineShape8"
        Me.LineShape33.X1 = 559
        Me.LineShape33.X2 = 559
        Me.LineShape33.Y1 = 158
        Me.LineShape33.Y2 = 17
        Me.RectangleShape2.BorderWidth = 2
        Me.RectangleShape2.Location = New System.Drawing.Point(221, 18)
        Me.RectangleShape2.Name = "Shape31"
        Me.RectangleShape2.Size = New System.Drawing.Size(532, 141)
        Me.LineShape34.Name = "LineShape7"
        Me.LineShape34.X1 = 7
        Me.LineShape34.X2 = 207
        Me.LineShape34.Y1 = 237
        Me.LineShape34.Y2 = 237
        Me.LineShape35.Name = "LineShape6"
        Me.LineShape35.X1 = 7
        Me.LineShape35.X2 = 207
        Me.LineShape35.Y1 = 217
        Me.LineShape35.Y2 = 217
        Me.LineShape36.Name = "LineShape5"
        Me.LineShape36.X1 = 7
        Me.LineShape36.X2 = 207
        Me.LineShape36.Y1 = 197
        Me.LineShape36.Y2 = 197
        Me.LineShape37.Name = "LineShape4"
        Me.LineShape37.X1 = 7
        Me.LineShape37.X2 = 207
        Me.LineShape37.Y1 = 177
        Me.LineShape37.Y2 = 177
        Me.LineShape38.Name = "LineShape3"
        Me.LineShape38.X1 = 8
        Me.LineShape38.X2 = 208
        Me.LineShape38.Y1 = 157
        Me.LineShape38.Y2 = 157
        Me.LineShape39.Name = "LineShape2"
        Me.LineShape39.X1 = 7
        Me.LineShape39.X2 = 207
        Me.LineShape39.Y1 = 137
        Me.LineShape39.Y2 = 137
        Me.LineShape40.Name = "LineShape1"
        Me.LineShape40.X1 = 7
        Me.LineShape40.X2 = 207
        Me.LineShape40.Y1 = 117
        Me.LineShape40.Y2 = 117
        Me.RectangleShape3.BorderWidth = 2
        Me.RectangleShape3.Location = New System.Drawing.Point(8, 97)
        Me.RectangleShape3.Name = "Shape32"
        Me.RectangleShape3.Size = New System.Drawing.Size(201, 162)
        Me.LineShape41.Name = "Line103"
        Me.LineShape41.X1 = 31
        Me.LineShape41.X2 = 31
        Me.LineShape41.Y1 = 18
        Me.LineShape41.Y2 = 78
        Me.LineShape42.Name = "Line102"
        Me.LineShape42.X1 = 31
        Me.LineShape42.X2 = 209
        Me.LineShape42.Y1 = 58
        Me.LineShape42.Y2 = 58
        Me.LineShape43.Name = "Line101"
        Me.LineShape43.X1 = 31
        Me.LineShape43.X2 = 209
        Me.LineShape43.Y1 = 38
        Me.LineShape43.Y2 = 38
        Me.RectangleShape4.BorderWidth = 2
        Me.RectangleShape4.Location = New System.Drawing.Point(8, 18)
        Me.RectangleShape4.Name = "Shape30"
        Me.RectangleShape4.Size = New System.Drawing.Size(201, 60)
        Me.Frame11.BackColor = System.Drawing.SystemColors.Control
        Me.Frame11.Controls.Add(Me.Option40)
        Me.Frame11.Controls.Add(Me.Option43)
        Me.Frame11.Controls.Add(Me.Option42)
        Me.Frame11.Controls.Add(Me.Option41)
        Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame11.Location = New System.Drawing.Point(714, 164)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame11.Size = New System.Drawing.Size(124, 147)
        Me.Frame11.TabIndex = 158
        Me.Frame11.TabStop = False
        Me.Frame11.Text = "理論曲線の表示"
        Me.Option40.AutoSize = True
        Me.Option40.BackColor = System.Drawing.SystemColors.Control
        Me.Option40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option40.Location = New System.Drawing.Point(8, 24)
        Me.Option40.Name = "Option40"
        Me.Option40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option40.Size = New System.Drawing.Size(47, 16)
        Me.Option40.TabIndex = 161
        Me.Option40.TabStop = True
        Me.Option40.Text = "自動"
        Me.Option40.UseVisualStyleBackColor = False
        Me.Option43.AutoSize = True
        Me.Option43.BackColor = System.Drawing.SystemColors.Control
        Me.Option43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option43.Location = New System.Drawing.Point(8, 112)
        Me.Option43.Name = "Option43"
        Me.Option43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option43.Size = New System.Drawing.Size(59, 16)
        Me.Option43.TabIndex = 160
        Me.Option43.TabStop = True
        Me.Option43.Text = "全表示"
        Me.Option43.UseVisualStyleBackColor = False
        Me.Option42.AutoSize = True
        Me.Option42.BackColor = System.Drawing.SystemColors.Control
        Me.Option42.Checked = True
        Me.Option42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option42.Location = New System.Drawing.Point(8, 83)
        Me.Option42.Name = "Option42"
        Me.Option42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option42.Size = New System.Drawing.Size(95, 16)
        Me.Option42.TabIndex = 159
        Me.Option42.TabStop = True
        Me.Option42.Text = "対数正規分布"
        Me.Option42.UseVisualStyleBackColor = False
        Me.Option41.AutoSize = True
        Me.Option41.BackColor = System.Drawing.SystemColors.Control
        Me.Option41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option41.Location = New System.Drawing.Point(8, 54)
        Me.Option41.Name = "Option41"
        Me.Option41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option41.Size = New System.Drawing.Size(95, 16)
        Me.Option41.TabIndex = 158
        Me.Option41.TabStop = True
        Me.Option41.Text = "正規分布曲線"
        Me.Option41.UseVisualStyleBackColor = False
        Me.Frm21.BackColor = System.Drawing.SystemColors.Control
        Me.Frm21.Controls.Add(Me.Label33)
        Me.Frm21.Controls.Add(Me.Line19)
        Me.Frm21.Controls.Add(Me.Label34)
        Me.Frm21.Controls.Add(Me.Line20)
        Me.Frm21.Controls.Add(Me.Label35)
        Me.Frm21.Controls.Add(Me.Line21)
        Me.Frm21.Controls.Add(Me.Label36)
        Me.Frm21.Controls.Add(Me.Line22)
        Me.Frm21.Controls.Add(Me.Label37)
        Me.Frm21.Controls.Add(Me.Line23)
        Me.Frm21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frm21.Location = New System.Drawing.Point(714, 12)
        Me.Frm21.Name = "Frm21"
        Me.Frm21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frm21.Size = New System.Drawing.Size(124, 133)
        Me.Frm21.TabIndex = 82
        Me.Frm21.TabStop = False
        Me.Frm21.Text = "凡例"
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(40, 106)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 86
        Me.Label33.Text = "累計頻度"
        Me.Line19.BackColor = System.Drawing.Color.Green
        Me.Line19.Location = New System.Drawing.Point(8, 111)
        Me.Line19.Name = "Line19"
        Me.Line19.Size = New System.Drawing.Size(19, 1)
        Me.Line19.TabIndex = 87
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(40, 84)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(77, 12)
        Me.Label34.TabIndex = 85
        Me.Label34.Text = "対数正規累計"
        Me.Line20.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line20.Location = New System.Drawing.Point(8, 90)
        Me.Line20.Name = "Line20"
        Me.Line20.Size = New System.Drawing.Size(19, 1)
        Me.Line20.TabIndex = 88
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(40, 63)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(77, 12)
        Me.Label35.TabIndex = 84
        Me.Label35.Text = "対数正規分布"
        Me.Line21.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line21.Location = New System.Drawing.Point(8, 68)
        Me.Line21.Name = "Line21"
        Me.Line21.Size = New System.Drawing.Size(19, 1)
        Me.Line21.TabIndex = 89
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(40, 42)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(77, 12)
        Me.Label36.TabIndex = 83
        Me.Label36.Text = "正規分布累計"
        Me.Line22.BackColor = System.Drawing.Color.Red
        Me.Line22.Location = New System.Drawing.Point(8, 47)
        Me.Line22.Name = "Line22"
        Me.Line22.Size = New System.Drawing.Size(19, 1)
        Me.Line22.TabIndex = 90
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(40, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(77, 12)
        Me.Label37.TabIndex = 82
        Me.Label37.Text = "正規分布曲線"
        Me.Line23.BackColor = System.Drawing.Color.Red
        Me.Line23.Location = New System.Drawing.Point(8, 26)
        Me.Line23.Name = "Line23"
        Me.Line23.Size = New System.Drawing.Size(19, 1)
        Me.Line23.TabIndex = 91
        Me.Label102.AutoSize = True
        Me.Label102.BackColor = System.Drawing.Color.White
        Me.Label102.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label102.Location = New System.Drawing.Point(14, 12)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(87, 15)
        Me.Label102.TabIndex = 6
        Me.Label102.Text = "照査点NO1"
        Me.Pic2.BackColor = System.Drawing.Color.White
        Me.Pic2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2.Location = New System.Drawing.Point(12, 10)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(680, 370)
        Me.Pic2.TabIndex = 5
        Me.Pic2.TabStop = False
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.VScroll5)
        Me.TabPage4.Controls.Add(Me.Picture5)
        Me.TabPage4.Controls.Add(Me.Frame12)
        Me.TabPage4.Controls.Add(Me.Frm22)
        Me.TabPage4.Controls.Add(Me.Label103)
        Me.TabPage4.Controls.Add(Me.Pic3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(897, 750)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "エネルギー分析"
        Me.VScroll5.Location = New System.Drawing.Point(845, 394)
        Me.VScroll5.Name = "VScroll5"
        Me.VScroll5.Size = New System.Drawing.Size(17, 269)
        Me.VScroll5.TabIndex = 241
        Me.Picture5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture5.Controls.Add(Me.Picture22)
        Me.Picture5.Location = New System.Drawing.Point(12, 394)
        Me.Picture5.Name = "Picture5"
        Me.Picture5.Size = New System.Drawing.Size(819, 280)
        Me.Picture5.TabIndex = 240
        Me.Picture22.Controls.Add(Me.Label202)
        Me.Picture22.Controls.Add(Me.Label795)
        Me.Picture22.Controls.Add(Me.Label796)
        Me.Picture22.Controls.Add(Me.Label797)
        Me.Picture22.Controls.Add(Me.Command12)
        Me.Picture22.Controls.Add(Me.Label782)
        Me.Picture22.Controls.Add(Me.Label783)
        Me.Picture22.Controls.Add(Me.Label779)
        Me.Picture22.Controls.Add(Me.Label780)
        Me.Picture22.Controls.Add(Me.Label781)
        Me.Picture22.Controls.Add(Me.Label1011)
        Me.Picture22.Controls.Add(Me.Label1021)
        Me.Picture22.Controls.Add(Me.Label1019)
        Me.Picture22.Controls.Add(Me.Label1018)
        Me.Picture22.Controls.Add(Me.Label1015)
        Me.Picture22.Controls.Add(Me.Label1017)
        Me.Picture22.Controls.Add(Me.Label1013)
        Me.Picture22.Controls.Add(Me.Label1016)
        Me.Picture22.Controls.Add(Me.Label1014)
        Me.Picture22.Controls.Add(Me.Label1012)
        Me.Picture22.Controls.Add(Me.Label1020)
        Me.Picture22.Controls.Add(Me.Label57)
        Me.Picture22.Controls.Add(Me.Label1009)
        Me.Picture22.Controls.Add(Me.Label1008)
        Me.Picture22.Controls.Add(Me.Label80)
        Me.Picture22.Controls.Add(Me.Label91)
        Me.Picture22.Controls.Add(Me.Label778)
        Me.Picture22.Controls.Add(Me.Label94)
        Me.Picture22.Controls.Add(Me.Label1010)
        Me.Picture22.Controls.Add(Me.Label2002)
        Me.Picture22.Controls.Add(Me.Label115)
        Me.Picture22.Controls.Add(Me.Label119)
        Me.Picture22.Controls.Add(Me.Label1005)
        Me.Picture22.Controls.Add(Me.Label121)
        Me.Picture22.Controls.Add(Me.Label122)
        Me.Picture22.Controls.Add(Me.Label123)
        Me.Picture22.Controls.Add(Me.Label124)
        Me.Picture22.Controls.Add(Me.Label125)
        Me.Picture22.Controls.Add(Me.Label772)
        Me.Picture22.Controls.Add(Me.Label771)
        Me.Picture22.Controls.Add(Me.Label770)
        Me.Picture22.Controls.Add(Me.Label129)
        Me.Picture22.Controls.Add(Me.Label769)
        Me.Picture22.Controls.Add(Me.Label132)
        Me.Picture22.Controls.Add(Me.Label768)
        Me.Picture22.Controls.Add(Me.Label134)
        Me.Picture22.Controls.Add(Me.Label767)
        Me.Picture22.Controls.Add(Me.Label136)
        Me.Picture22.Controls.Add(Me.Label773)
        Me.Picture22.Controls.Add(Me.Label766)
        Me.Picture22.Controls.Add(Me.Label139)
        Me.Picture22.Controls.Add(Me.Label140)
        Me.Picture22.Controls.Add(Me.Label141)
        Me.Picture22.Controls.Add(Me.Label142)
        Me.Picture22.Controls.Add(Me.Label143)
        Me.Picture22.Controls.Add(Me.Label144)
        Me.Picture22.Controls.Add(Me.Label145)
        Me.Picture22.Controls.Add(Me.Label146)
        Me.Picture22.Controls.Add(Me.Label147)
        Me.Picture22.Controls.Add(Me.Label148)
        Me.Picture22.Controls.Add(Me.Label149)
        Me.Picture22.Controls.Add(Me.Label150)
        Me.Picture22.Controls.Add(Me.Label763)
        Me.Picture22.Controls.Add(Me.Label764)
        Me.Picture22.Controls.Add(Me.Label765)
        Me.Picture22.Controls.Add(Me.Label154)
        Me.Picture22.Controls.Add(Me.Label1024)
        Me.Picture22.Controls.Add(Me.Label687)
        Me.Picture22.Controls.Add(Me.ShapeContainer3)
        Me.Picture22.Location = New System.Drawing.Point(28, 2)
        Me.Picture22.Name = "Picture22"
        Me.Picture22.Size = New System.Drawing.Size(819, 280)
        Me.Picture22.TabIndex = 0
        Me.Label202.BackColor = System.Drawing.SystemColors.Control
        Me.Label202.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label202.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label202.Location = New System.Drawing.Point(305, 3)
        Me.Label202.Name = "Label202"
        Me.Label202.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label202.Size = New System.Drawing.Size(150, 12)
        Me.Label202.TabIndex = 273
        Me.Label202.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label795.BackColor = System.Drawing.SystemColors.Control
        Me.Label795.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label795.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label795.Location = New System.Drawing.Point(150, 23)
        Me.Label795.Name = "Label795"
        Me.Label795.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label795.Size = New System.Drawing.Size(50, 12)
        Me.Label795.TabIndex = 31
        Me.Label795.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label796.BackColor = System.Drawing.SystemColors.Control
        Me.Label796.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label796.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label796.Location = New System.Drawing.Point(150, 43)
        Me.Label796.Name = "Label796"
        Me.Label796.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label796.Size = New System.Drawing.Size(50, 12)
        Me.Label796.TabIndex = 30
        Me.Label796.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label797.BackColor = System.Drawing.SystemColors.Control
        Me.Label797.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label797.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label797.Location = New System.Drawing.Point(150, 63)
        Me.Label797.Name = "Label797"
        Me.Label797.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label797.Size = New System.Drawing.Size(50, 12)
        Me.Label797.TabIndex = 29
        Me.Label797.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Command12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Command12.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
End Class
