Partial Class table
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Command12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command12.Location = New System.Drawing.Point(461, 187)
        Me.Command12.Name = "Command12"
        Me.Command12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command12.Size = New System.Drawing.Size(97, 21)
        Me.Command12.TabIndex = 29
        Me.Command12.Text = "分布指定（変更）"
        Me.Command12.UseVisualStyleBackColor = False
        Label782.BackColor = System.Drawing.SystemColors.Control
        Label782.Cursor = System.Windows.Forms.Cursors.Default
        Label782.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label782.Location = New System.Drawing.Point(563, 242)
        Me.Label782.Name = "Label782"
        Me.Label782.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label782.Size = New System.Drawing.Size(132, 12)
        Me.Label782.TabIndex = 80
        Me.Label782.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label783.BackColor = System.Drawing.SystemColors.Control
        Label783.Cursor = System.Windows.Forms.Cursors.Default
        Label783.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label783.Location = New System.Drawing.Point(563, 186)
        Me.Label783.Name = "Label783"
        Me.Label783.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label783.Size = New System.Drawing.Size(170, 25)
        Me.Label783.TabIndex = 35
        Me.Label783.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label779.BackColor = System.Drawing.SystemColors.Control
        Label779.Cursor = System.Windows.Forms.Cursors.Default
        Label779.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label779.Location = New System.Drawing.Point(336, 192)
        Me.Label779.Name = "Label779"
        Me.Label779.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label779.Size = New System.Drawing.Size(130, 12)
        Me.Label779.TabIndex = 81
        Me.Label779.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label780.BackColor = System.Drawing.SystemColors.Control
        Label780.Cursor = System.Windows.Forms.Cursors.Default
        Label780.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label780.Location = New System.Drawing.Point(336, 221)
        Me.Label780.Name = "Label780"
        Me.Label780.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label780.Size = New System.Drawing.Size(50, 12)
        Me.Label780.TabIndex = 80
        Me.Label780.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label781.BackColor = System.Drawing.SystemColors.Control
        Label781.Cursor = System.Windows.Forms.Cursors.Default
        Label781.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label781.Location = New System.Drawing.Point(336, 242)
        Me.Label781.Name = "Label781"
        Me.Label781.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label781.Size = New System.Drawing.Size(160, 12)
        Me.Label781.TabIndex = 79
        Me.Label781.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1011.BackColor = System.Drawing.SystemColors.Control
        Label1011.Cursor = System.Windows.Forms.Cursors.Default
        Label1011.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1011.Location = New System.Drawing.Point(563, 55)
        Me.Label1011.Name = "Label1011"
        Me.Label1011.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1011.Size = New System.Drawing.Size(175, 25)
        Me.Label1011.TabIndex = 64
        Me.Label1011.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1021.BackColor = System.Drawing.SystemColors.Control
        Label1021.Cursor = System.Windows.Forms.Cursors.Default
        Label1021.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1021.Location = New System.Drawing.Point(563, 27)
        Me.Label1021.Name = "Label1021"
        Me.Label1021.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1021.Size = New System.Drawing.Size(172, 25)
        Me.Label1021.TabIndex = 63
        Me.Label1021.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1019.BackColor = System.Drawing.SystemColors.Control
        Label1019.Cursor = System.Windows.Forms.Cursors.Default
        Label1019.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1019.Location = New System.Drawing.Point(360, 143)
        Me.Label1019.Name = "Label1019"
        Me.Label1019.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1019.Size = New System.Drawing.Size(190, 12)
        Me.Label1019.TabIndex = 80
        Me.Label1019.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1018.BackColor = System.Drawing.SystemColors.Control
        Label1018.Cursor = System.Windows.Forms.Cursors.Default
        Label1018.ForeColor = System.Drawing.Color.Black
        Me.Label1018.Location = New System.Drawing.Point(487, 123)
        Me.Label1018.Name = "Label1018"
        Me.Label1018.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1018.Size = New System.Drawing.Size(35, 12)
        Me.Label1018.TabIndex = 79
        Me.Label1018.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1015.BackColor = System.Drawing.SystemColors.Control
        Label1015.Cursor = System.Windows.Forms.Cursors.Default
        Label1015.ForeColor = System.Drawing.Color.Black
        Me.Label1015.Location = New System.Drawing.Point(368, 123)
        Me.Label1015.Name = "Label1015"
        Me.Label1015.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1015.Size = New System.Drawing.Size(35, 12)
        Me.Label1015.TabIndex = 78
        Me.Label1015.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1017.BackColor = System.Drawing.SystemColors.Control
        Label1017.Cursor = System.Windows.Forms.Cursors.Default
        Label1017.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1017.Location = New System.Drawing.Point(457, 103)
        Me.Label1017.Name = "Label1017"
        Me.Label1017.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1017.Size = New System.Drawing.Size(90, 12)
        Me.Label1017.TabIndex = 79
        Me.Label1017.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1013.BackColor = System.Drawing.SystemColors.Control
        Label1013.Cursor = System.Windows.Forms.Cursors.Default
        Label1013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1013.Location = New System.Drawing.Point(338, 83)
        Me.Label1013.Name = "Label1013"
        Me.Label1013.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1013.Size = New System.Drawing.Size(90, 12)
        Me.Label1013.TabIndex = 76
        Me.Label1013.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1016.BackColor = System.Drawing.SystemColors.Control
        Label1016.Cursor = System.Windows.Forms.Cursors.Default
        Label1016.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1016.Location = New System.Drawing.Point(457, 83)
        Me.Label1016.Name = "Label1016"
        Me.Label1016.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1016.Size = New System.Drawing.Size(90, 12)
        Me.Label1016.TabIndex = 78
        Me.Label1016.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1014.BackColor = System.Drawing.SystemColors.Control
        Label1014.Cursor = System.Windows.Forms.Cursors.Default
        Label1014.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1014.Location = New System.Drawing.Point(338, 103)
        Me.Label1014.Name = "Label1014"
        Me.Label1014.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1014.Size = New System.Drawing.Size(90, 12)
        Me.Label1014.TabIndex = 77
        Me.Label1014.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label1012.BackColor = System.Drawing.SystemColors.Control
        Label1012.Cursor = System.Windows.Forms.Cursors.Default
        Label1012.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1012.Location = New System.Drawing.Point(368, 23)
        Me.Label1012.Name = "Label1012"
        Me.Label1012.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1012.Size = New System.Drawing.Size(155, 12)
        Me.Label1012.TabIndex = 48
        Label1020.AutoSize = True
        Label1020.BackColor = System.Drawing.SystemColors.Control
        Label1020.Cursor = System.Windows.Forms.Cursors.Default
        Label1020.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1020.Location = New System.Drawing.Point(448, 43)
        Me.Label1020.Name = "Label1020"
        Me.Label1020.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1020.Size = New System.Drawing.Size(17, 12)
        Me.Label1020.TabIndex = 272
        Me.Label1020.Text = "5%"
        Me.Label1020.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label57.AutoSize = True
        Label57.BackColor = System.Drawing.SystemColors.Control
        Label57.Cursor = System.Windows.Forms.Cursors.Default
        Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Location = New System.Drawing.Point(269, 243)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(41, 12)
        Me.Label57.TabIndex = 271
        Me.Label57.Text = "信頼値"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1009.AutoSize = True
        Label1009.BackColor = System.Drawing.SystemColors.Control
        Label1009.Cursor = System.Windows.Forms.Cursors.Default
        Label1009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1009.Location = New System.Drawing.Point(466, 63)
        Me.Label1009.Name = "Label1009"
        Me.Label1009.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1009.Size = New System.Drawing.Size(77, 12)
        Me.Label1009.TabIndex = 270
        Me.Label1009.Text = "対数正規分布"
        Me.Label1009.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1008.AutoSize = True
        Label1008.BackColor = System.Drawing.SystemColors.Control
        Label1008.Cursor = System.Windows.Forms.Cursors.Default
        Label1008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1008.Location = New System.Drawing.Point(359, 63)
        Me.Label1008.Name = "Label1008"
        Me.Label1008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1008.Size = New System.Drawing.Size(53, 12)
        Me.Label1008.TabIndex = 269
        Me.Label1008.Text = "正規分布"
        Me.Label1008.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label80.AutoSize = True
        Label80.BackColor = System.Drawing.SystemColors.Control
        Label80.Cursor = System.Windows.Forms.Cursors.Default
        Label80.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label80.Location = New System.Drawing.Point(235, 221)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label80.Size = New System.Drawing.Size(77, 12)
        Me.Label80.TabIndex = 268
        Me.Label80.Text = "信　頼　係　数"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label91.AutoSize = True
        Label91.BackColor = System.Drawing.SystemColors.Control
        Label91.Cursor = System.Windows.Forms.Cursors.Default
        Label91.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label91.Location = New System.Drawing.Point(235, 192)
        Me.Label91.Name = "Label91"
        Me.Label91.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label91.Size = New System.Drawing.Size(77, 12)
        Me.Label91.TabIndex = 267
        Me.Label91.Text = "採　用　分　布"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label778.AutoSize = True
        Label778.BackColor = System.Drawing.SystemColors.Control
        Label778.Cursor = System.Windows.Forms.Cursors.Default
        Label778.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label778.Location = New System.Drawing.Point(235, 243)
        Me.Label778.Name = "Label778"
        Me.Label778.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label778.Size = New System.Drawing.Size(31, 12)
        Me.Label778.TabIndex = 266
        Me.Label778.Text = "95.0%"
        Me.Label778.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label94.AutoSize = True
        Label94.BackColor = System.Drawing.SystemColors.Control
        Label94.Cursor = System.Windows.Forms.Cursors.Default
        Label94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label94.Location = New System.Drawing.Point(228, 165)
        Me.Label94.Name = "Label94"
        Me.Label94.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label94.Size = New System.Drawing.Size(41, 12)
        Me.Label94.TabIndex = 265
        Me.Label94.Text = "信頼値"
        Label1010.AutoSize = True
        Label1010.BackColor = System.Drawing.SystemColors.Control
        Label1010.Cursor = System.Windows.Forms.Cursors.Default
        Label1010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1010.Location = New System.Drawing.Point(416, 43)
        Me.Label1010.Name = "Label1010"
        Me.Label1010.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1010.Size = New System.Drawing.Size(27, 12)
        Me.Label1010.TabIndex = 264
        Me.Label1010.Text = "α ="
        Me.Label1010.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label2002.AutoSize = True
        Label2002.BackColor = System.Drawing.SystemColors.Control
        Label2002.Cursor = System.Windows.Forms.Cursors.Default
        Label2002.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label2002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2002.Location = New System.Drawing.Point(450, 164)
        Me.Label2002.Name = "Label2002"
        Me.Label2002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2002.Size = New System.Drawing.Size(281, 11)
        Me.Label2002.TabIndex = 263
        Me.Label2002.Text = "ε= 分析データ総数に占める信頼値以下のデータ数の割合"
        Me.Label2002.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label115.AutoSize = True
        Label115.BackColor = System.Drawing.SystemColors.Control
        Label115.Cursor = System.Windows.Forms.Cursors.Default
        Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.Location = New System.Drawing.Point(235, 123)
        Me.Label115.Name = "Label115"
        Me.Label115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label115.Size = New System.Drawing.Size(77, 12)
        Me.Label115.TabIndex = 262
        Me.Label115.Text = "判　　　　　　定"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label119.AutoSize = True
        Label119.BackColor = System.Drawing.SystemColors.Control
        Label119.Cursor = System.Windows.Forms.Cursors.Default
        Label119.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label119.Location = New System.Drawing.Point(264, 103)
        Me.Label119.Name = "Label119"
        Me.Label119.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label119.Size = New System.Drawing.Size(23, 12)
        Me.Label119.TabIndex = 261
        Me.Label119.Text = "p値"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label1005.AutoSize = True
        Label1005.BackColor = System.Drawing.SystemColors.Control
        Label1005.Cursor = System.Windows.Forms.Cursors.Default
        Label1005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1005.Location = New System.Drawing.Point(266, 83)
        Me.Label1005.Name = "Label1005"
        Me.Label1005.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1005.Size = New System.Drawing.Size(18, 12)
        Me.Label1005.TabIndex = 260
        Me.Label1005.Text = "K2"
        Me.Label1005.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label121.AutoSize = True
        Label121.BackColor = System.Drawing.SystemColors.Control
        Label121.Cursor = System.Windows.Forms.Cursors.Default
        Label121.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label121.Location = New System.Drawing.Point(235, 43)
        Me.Label121.Name = "Label121"
        Me.Label121.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label121.Size = New System.Drawing.Size(81, 12)
        Me.Label121.TabIndex = 259
        Me.Label121.Text = "有　意　水　準 "
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label122.AutoSize = True
        Label122.BackColor = System.Drawing.SystemColors.Control
        Label122.Cursor = System.Windows.Forms.Cursors.Default
        Label122.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label122.Location = New System.Drawing.Point(235, 23)
        Me.Label122.Name = "Label122"
        Me.Label122.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label122.Size = New System.Drawing.Size(77, 12)
        Me.Label122.TabIndex = 258
        Me.Label122.Text = "検　定　手　法"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label123.AutoSize = True
        Label123.BackColor = System.Drawing.SystemColors.Control
        Label123.Cursor = System.Windows.Forms.Cursors.Default
        Label123.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label123.Location = New System.Drawing.Point(235, 63)
        Me.Label123.Name = "Label123"
        Me.Label123.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label123.Size = New System.Drawing.Size(77, 12)
        Me.Label123.TabIndex = 257
        Me.Label123.Text = "理　論　分　布"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label124.AutoSize = True
        Label124.BackColor = System.Drawing.SystemColors.Control
        Label124.Cursor = System.Windows.Forms.Cursors.Default
        Label124.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label124.Location = New System.Drawing.Point(235, 143)
        Me.Label124.Name = "Label124"
        Me.Label124.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label124.Size = New System.Drawing.Size(77, 12)
        Me.Label124.TabIndex = 256
        Me.Label124.Text = "検　定　結　果"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label125.AutoSize = True
        Label125.BackColor = System.Drawing.SystemColors.Control
        Label125.Cursor = System.Windows.Forms.Cursors.Default
        Label125.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label125.Location = New System.Drawing.Point(228, 3)
        Me.Label125.Name = "Label125"
        Me.Label125.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label125.Size = New System.Drawing.Size(65, 12)
        Me.Label125.TabIndex = 255
        Me.Label125.Text = "正規性検定"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label772.BackColor = System.Drawing.SystemColors.Control
        Label772.Cursor = System.Windows.Forms.Cursors.Default
        Label772.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label772.Location = New System.Drawing.Point(107, 242)
        Me.Label772.Name = "Label772"
        Me.Label772.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label772.Size = New System.Drawing.Size(50, 12)
        Me.Label772.TabIndex = 254
        Me.Label772.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label771.BackColor = System.Drawing.SystemColors.Control
        Label771.Cursor = System.Windows.Forms.Cursors.Default
        Label771.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label771.Location = New System.Drawing.Point(107, 221)
        Me.Label771.Name = "Label771"
        Me.Label771.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label771.Size = New System.Drawing.Size(50, 12)
        Me.Label771.TabIndex = 253
        Me.Label771.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label770.BackColor = System.Drawing.SystemColors.Control
        Label770.Cursor = System.Windows.Forms.Cursors.Default
        Label770.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label770.Location = New System.Drawing.Point(107, 201)
        Me.Label770.Name = "Label770"
        Me.Label770.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label770.Size = New System.Drawing.Size(50, 12)
        Me.Label770.TabIndex = 252
        Me.Label770.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label129.AutoSize = True
        Label129.BackColor = System.Drawing.Color.Transparent
        Label129.Cursor = System.Windows.Forms.Cursors.Default
        Label129.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label129.Location = New System.Drawing.Point(160, 202)
        Me.Label129.Name = "Label129"
        Me.Label129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label129.Size = New System.Drawing.Size(27, 12)
        Me.Label129.TabIndex = 251
        Me.Label129.Text = "(KJ)"
        Label769.BackColor = System.Drawing.SystemColors.Control
        Label769.Cursor = System.Windows.Forms.Cursors.Default
        Label769.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label769.Location = New System.Drawing.Point(107, 181)
        Me.Label769.Name = "Label769"
        Me.Label769.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label769.Size = New System.Drawing.Size(50, 12)
        Me.Label769.TabIndex = 250
        Me.Label769.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label132.AutoSize = True
        Label132.BackColor = System.Drawing.Color.Transparent
        Label132.Cursor = System.Windows.Forms.Cursors.Default
        Label132.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label132.Location = New System.Drawing.Point(160, 182)
        Me.Label132.Name = "Label132"
        Me.Label132.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label132.Size = New System.Drawing.Size(27, 12)
        Me.Label132.TabIndex = 249
        Me.Label132.Text = "(KJ)"
        Label768.BackColor = System.Drawing.SystemColors.Control
        Label768.Cursor = System.Windows.Forms.Cursors.Default
        Label768.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label768.Location = New System.Drawing.Point(107, 161)
        Me.Label768.Name = "Label768"
        Me.Label768.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label768.Size = New System.Drawing.Size(50, 12)
        Me.Label768.TabIndex = 248
        Me.Label768.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label134.AutoSize = True
        Label134.BackColor = System.Drawing.Color.Transparent
        Label134.Cursor = System.Windows.Forms.Cursors.Default
        Label134.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label134.Location = New System.Drawing.Point(160, 162)
        Me.Label134.Name = "Label134"
        Me.Label134.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label134.Size = New System.Drawing.Size(27, 12)
        Me.Label134.TabIndex = 247
        Me.Label134.Text = "(KJ)"
        Label767.BackColor = System.Drawing.SystemColors.Control
        Label767.Cursor = System.Windows.Forms.Cursors.Default
        Label767.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label767.Location = New System.Drawing.Point(107, 140)
        Me.Label767.Name = "Label767"
        Me.Label767.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label767.Size = New System.Drawing.Size(50, 15)
        Me.Label767.TabIndex = 246
        Me.Label767.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label136.AutoSize = True
        Label136.BackColor = System.Drawing.Color.Transparent
        Label136.Cursor = System.Windows.Forms.Cursors.Default
        Label136.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label136.Location = New System.Drawing.Point(160, 142)
        Me.Label136.Name = "Label136"
        Me.Label136.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label136.Size = New System.Drawing.Size(27, 12)
        Me.Label136.TabIndex = 245
        Me.Label136.Text = "(KJ)"
        Label773.BackColor = System.Drawing.SystemColors.Control
        Label773.Cursor = System.Windows.Forms.Cursors.Default
        Label773.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label773.Location = New System.Drawing.Point(107, 122)
        Me.Label773.Name = "Label773"
        Me.Label773.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label773.Size = New System.Drawing.Size(25, 12)
        Me.Label773.TabIndex = 244
        Me.Label773.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label766.BackColor = System.Drawing.SystemColors.Control
        Label766.Cursor = System.Windows.Forms.Cursors.Default
        Label766.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label766.Location = New System.Drawing.Point(110, 102)
        Me.Label766.Name = "Label766"
        Me.Label766.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label766.Size = New System.Drawing.Size(80, 12)
        Me.Label766.TabIndex = 243
        Me.Label766.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label139.AutoSize = True
        Label139.BackColor = System.Drawing.SystemColors.Control
        Label139.Cursor = System.Windows.Forms.Cursors.Default
        Label139.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label139.Location = New System.Drawing.Point(17, 122)
        Me.Label139.Name = "Label139"
        Me.Label139.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label139.Size = New System.Drawing.Size(85, 12)
        Me.Label139.TabIndex = 242
        Me.Label139.Text = "分析データ数 ＝"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label140.AutoSize = True
        Label140.BackColor = System.Drawing.SystemColors.Control
        Label140.Cursor = System.Windows.Forms.Cursors.Default
        Label140.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label140.Location = New System.Drawing.Point(17, 242)
        Me.Label140.Name = "Label140"
        Me.Label140.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label140.Size = New System.Drawing.Size(90, 12)
        Me.Label140.TabIndex = 241
        Me.Label140.Text = "歪　　　度　（S)＝"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label141.AutoSize = True
        Label141.BackColor = System.Drawing.SystemColors.Control
        Label141.Cursor = System.Windows.Forms.Cursors.Default
        Label141.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label141.Location = New System.Drawing.Point(17, 222)
        Me.Label141.Name = "Label141"
        Me.Label141.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label141.Size = New System.Drawing.Size(90, 12)
        Me.Label141.TabIndex = 240
        Me.Label141.Text = "尖　　　度　（K)＝"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label142.AutoSize = True
        Label142.BackColor = System.Drawing.SystemColors.Control
        Label142.Cursor = System.Windows.Forms.Cursors.Default
        Label142.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label142.Location = New System.Drawing.Point(17, 202)
        Me.Label142.Name = "Label142"
        Me.Label142.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label142.Size = New System.Drawing.Size(89, 12)
        Me.Label142.TabIndex = 239
        Me.Label142.Text = "標準偏差(σ) ＝"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label143.AutoSize = True
        Label143.BackColor = System.Drawing.SystemColors.Control
        Label143.Cursor = System.Windows.Forms.Cursors.Default
        Label143.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label143.Location = New System.Drawing.Point(17, 182)
        Me.Label143.Name = "Label143"
        Me.Label143.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label143.Size = New System.Drawing.Size(89, 12)
        Me.Label143.TabIndex = 238
        Me.Label143.Text = "平　均　値(X^)＝"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label144.AutoSize = True
        Label144.BackColor = System.Drawing.SystemColors.Control
        Label144.Cursor = System.Windows.Forms.Cursors.Default
        Label144.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label144.Location = New System.Drawing.Point(17, 162)
        Me.Label144.Name = "Label144"
        Me.Label144.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label144.Size = New System.Drawing.Size(87, 12)
        Me.Label144.TabIndex = 237
        Me.Label144.Text = "最 小 値(min)＝"
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label145.AutoSize = True
        Label145.BackColor = System.Drawing.SystemColors.Control
        Label145.Cursor = System.Windows.Forms.Cursors.Default
        Label145.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label145.Location = New System.Drawing.Point(17, 142)
        Me.Label145.Name = "Label145"
        Me.Label145.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label145.Size = New System.Drawing.Size(90, 12)
        Me.Label145.TabIndex = 236
        Me.Label145.Text = "最 大 値(max)＝"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label146.AutoSize = True
        Label146.BackColor = System.Drawing.SystemColors.Control
        Label146.Cursor = System.Windows.Forms.Cursors.Default
        Label146.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label146.Location = New System.Drawing.Point(17, 102)
        Me.Label146.Name = "Label146"
        Me.Label146.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label146.Size = New System.Drawing.Size(89, 12)
        Me.Label146.TabIndex = 235
        Me.Label146.Text = "分　析　対　象＝"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label147.AutoSize = True
        Label147.BackColor = System.Drawing.SystemColors.Control
        Label147.Cursor = System.Windows.Forms.Cursors.Default
        Label147.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label147.Location = New System.Drawing.Point(19, 82)
        Me.Label147.Name = "Label147"
        Me.Label147.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label147.Size = New System.Drawing.Size(53, 12)
        Me.Label147.TabIndex = 234
        Me.Label147.Text = "分析結果"
        Me.Label147.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label148.AutoSize = True
        Label148.BackColor = System.Drawing.SystemColors.Control
        Label148.Cursor = System.Windows.Forms.Cursors.Default
        Label148.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label148.Location = New System.Drawing.Point(40, 23)
        Me.Label148.Name = "Label148"
        Me.Label148.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label148.Size = New System.Drawing.Size(65, 12)
        Me.Label148.TabIndex = 233
        Me.Label148.Text = "飛　 　行 ＝"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label149.AutoSize = True
        Label149.BackColor = System.Drawing.SystemColors.Control
        Label149.Cursor = System.Windows.Forms.Cursors.Default
        Label149.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label149.Location = New System.Drawing.Point(40, 43)
        Me.Label149.Name = "Label149"
        Me.Label149.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label149.Size = New System.Drawing.Size(65, 12)
        Me.Label149.TabIndex = 232
        Me.Label149.Text = "す　べ　り ＝"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label150.AutoSize = True
        Label150.BackColor = System.Drawing.SystemColors.Control
        Label150.Cursor = System.Windows.Forms.Cursors.Default
        Label150.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label150.Location = New System.Drawing.Point(40, 63)
        Me.Label150.Name = "Label150"
        Me.Label150.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label150.Size = New System.Drawing.Size(65, 12)
        Me.Label150.TabIndex = 231
        Me.Label150.Text = "回　　 転 ＝"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label763.BackColor = System.Drawing.SystemColors.Control
        Label763.Cursor = System.Windows.Forms.Cursors.Default
        Label763.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label763.Location = New System.Drawing.Point(110, 23)
        Me.Label763.Name = "Label763"
        Me.Label763.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label763.Size = New System.Drawing.Size(40, 12)
        Me.Label763.TabIndex = 230
        Me.Label763.Text = "100.0%"
        Me.Label763.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label764.BackColor = System.Drawing.SystemColors.Control
        Label764.Cursor = System.Windows.Forms.Cursors.Default
        Label764.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label764.Location = New System.Drawing.Point(110, 43)
        Me.Label764.Name = "Label764"
        Me.Label764.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label764.Size = New System.Drawing.Size(40, 12)
        Me.Label764.TabIndex = 229
        Me.Label764.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label765.BackColor = System.Drawing.SystemColors.Control
        Label765.Cursor = System.Windows.Forms.Cursors.Default
        Label765.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label765.Location = New System.Drawing.Point(110, 63)
        Me.Label765.Name = "Label765"
        Me.Label765.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label765.Size = New System.Drawing.Size(40, 12)
        Me.Label765.TabIndex = 228
        Me.Label765.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label154.BackColor = System.Drawing.SystemColors.Control
        Label154.Cursor = System.Windows.Forms.Cursors.Default
        Label154.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label154.Location = New System.Drawing.Point(13, 31)
        Me.Label154.Name = "Label154"
        Me.Label154.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label154.Size = New System.Drawing.Size(15, 37)
        Me.Label154.TabIndex = 227
        Me.Label154.Text = "出現率"
        Label1024.BackColor = System.Drawing.SystemColors.Control
        Label1024.Cursor = System.Windows.Forms.Cursors.Default
        Label1024.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1024.Location = New System.Drawing.Point(82, 3)
        Me.Label1024.Name = "Label1024"
        Me.Label1024.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1024.Size = New System.Drawing.Size(84, 12)
        Me.Label1024.TabIndex = 225
        Me.Label1024.Text = "運 動 形 態"
        Me.Label1024.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label687.AutoSize = True
        Label687.BackColor = System.Drawing.SystemColors.Control
        Label687.Cursor = System.Windows.Forms.Cursors.Default
        Label687.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label687.Location = New System.Drawing.Point(19, 3)
        Me.Label687.Name = "Label687"
        Me.Label687.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label687.Size = New System.Drawing.Size(65, 12)
        Me.Label687.TabIndex = 224
        Me.Label687.Text = "運 動 形 態"
        Me.Label687.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape44, Me.LineShape45, Me.LineShape46, Me.LineShape47, Me.RectangleShape5, Me.LineShape48, Me.LineShape49, Me.LineShape50, Me.LineShape51, Me.LineShape52, Me.LineShape53, Me.LineShape54, Me.LineShape55, Me.LineShape56, Me.RectangleShape6, Me.LineShape57, Me.LineShape58, Me.LineShape59, Me.LineShape60, Me.LineShape61, Me.LineShape62, Me.LineShape63, Me.RectangleShape7, Me.LineShape64, Me.LineShape65, Me.LineShape66, Me.RectangleShape8})
        Me.ShapeContainer3.Size = New System.Drawing.Size(819, 280)
        Me.ShapeContainer3.TabIndex = 226
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape44
        '
        Me.LineShape44.Name = "LineShape20"
        Me.LineShape44.X1 = 559
        Me.LineShape44.X2 = 559
        Me.LineShape44.Y1 = 180
        Me.LineShape44.Y2 = 259
        '
        'LineShape45
        '
        Me.LineShape45.Name = "LineShape19"
        Me.LineShape45.X1 = 321
        Me.LineShape45.X2 = 321
        Me.LineShape45.Y1 = 180
        Me.LineShape45.Y2 = 259
        '
        'LineShape46
        '
        Me.LineShape46.Name = "LineShape18"
        Me.LineShape46.X1 = 221
        Me.LineShape46.X2 = 753
        Me.LineShape46.Y1 = 237
        Me.LineShape46.Y2 = 237
        '
        'LineShape47
        '
        Me.LineShape47.Name = "LineShape17"
        Me.LineShape47.X1 = 221
        Me.LineShape47.X2 = 753
        Me.LineShape47.Y1 = 215
        Me.LineShape47.Y2 = 215
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BorderWidth = 2
        Me.RectangleShape5.Location = New System.Drawing.Point(221, 180)
        Me.RectangleShape5.Name = "Shape10"
        Me.RectangleShape5.Size = New System.Drawing.Size(532, 79)
        '
        'LineShape48
        '
        Me.LineShape48.Name = "LineShape16"
        Me.LineShape48.X1 = 221
        Me.LineShape48.X2 = 559
        Me.LineShape48.Y1 = 138
        Me.LineShape48.Y2 = 138
        '
        'LineShape49
        '
        Me.LineShape49.Name = "LineShape15"
        Me.LineShape49.X1 = 221
        Me.LineShape49.X2 = 559
        Me.LineShape49.Y1 = 118
        Me.LineShape49.Y2 = 118
        '
        'LineShape50
        '
        Me.LineShape50.Name = "LineShape14"
        Me.LineShape50.X1 = 221
        Me.LineShape50.X2 = 559
        Me.LineShape50.Y1 = 98
        Me.LineShape50.Y2 = 98
        '
        'LineShape51
        '
        Me.LineShape51.Name = "LineShape13"
        Me.LineShape51.X1 = 221
        Me.LineShape51.X2 = 559
        Me.LineShape51.Y1 = 78
        Me.LineShape51.Y2 = 78
        '
        'LineShape52
        '
        Me.LineShape52.Name = "LineShape12"
        Me.LineShape52.X1 = 221
        Me.LineShape52.X2 = 559
        Me.LineShape52.Y1 = 58
        Me.LineShape52.Y2 = 58
        '
        'LineShape53
        '
        Me.LineShape53.Name = "LineShape11"
        Me.LineShape53.X1 = 221
        Me.LineShape53.X2 = 559
        Me.LineShape53.Y1 = 38
        Me.LineShape53.Y2 = 38
        '
        'LineShape54
        '
        Me.LineShape54.Name = "LineShape10"
        Me.LineShape54.X1 = 440
        Me.LineShape54.X2 = 440
        Me.LineShape54.Y1 = 139
        Me.LineShape54.Y2 = 60
        '
        'LineShape55
        '
        Me.LineShape55.Name = "LineShape9"
        Me.LineShape55.X1 = 321
        Me.LineShape55.X2 = 321
        Me.LineShape55.Y1 = 158
        Me.LineShape55.Y2 = 17
        '
        'LineShape56
        '
        Me.LineShape56.Name = "LineShape8"
        Me.LineShape56.X1 = 559
        Me.LineShape56.X2 = 559
        Me.LineShape56.Y1 = 158
        Me.LineShape56.Y2 = 17
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BorderWidth = 2
        Me.RectangleShape6.Location = New System.Drawing.Point(221, 18)
        Me.RectangleShape6.Name = "Shape31"
        Me.RectangleShape6.Size = New System.Drawing.Size(532, 141)
        '
        'LineShape57
        '
        Me.LineShape57.Name = "LineShape7"
        Me.LineShape57.X1 = 7
        Me.LineShape57.X2 = 207
        Me.LineShape57.Y1 = 237
        Me.LineShape57.Y2 = 237
        '
        'LineShape58
        '
        Me.LineShape58.Name = "LineShape6"
        Me.LineShape58.X1 = 7
        Me.LineShape58.X2 = 207
        Me.LineShape58.Y1 = 217
        Me.LineShape58.Y2 = 217
        '
        'LineShape59
        '
        Me.LineShape59.Name = "LineShape5"
        Me.LineShape59.X1 = 7
        Me.LineShape59.X2 = 207
        Me.LineShape59.Y1 = 197
        Me.LineShape59.Y2 = 197
        '
        'LineShape60
        '
        Me.LineShape60.Name = "LineShape4"
        Me.LineShape60.X1 = 7
        Me.LineShape60.X2 = 207
        Me.LineShape60.Y1 = 177
        Me.LineShape60.Y2 = 177
        '
        'LineShape61
        '
        Me.LineShape61.Name = "LineShape3"
        Me.LineShape61.X1 = 8
        Me.LineShape61.X2 = 208
        Me.LineShape61.Y1 = 157
        Me.LineShape61.Y2 = 157
        '
        'LineShape62
        '
        Me.LineShape62.Name = "LineShape2"
        Me.LineShape62.X1 = 7
        Me.LineShape62.X2 = 207
        Me.LineShape62.Y1 = 137
        Me.LineShape62.Y2 = 137
        '
        'LineShape63
        '
        Me.LineShape63.Name = "LineShape1"
        Me.LineShape63.X1 = 7
        Me.LineShape63.X2 = 207
        Me.LineShape63.Y1 = 117
        Me.LineShape63.Y2 = 117
        '
        'RectangleShape7
        '
        Me.RectangleShape7.BorderWidth = 2
        Me.RectangleShape7.Location = New System.Drawing.Point(8, 97)
        Me.RectangleShape7.Name = "Shape32"
        Me.RectangleShape7.Size = New System.Drawing.Size(201, 162)
        '
        'LineShape64
        '
        Me.LineShape64.Name = "Line103"
        Me.LineShape64.X1 = 31
        Me.LineShape64.X2 = 31
        Me.LineShape64.Y1 = 18
        Me.LineShape64.Y2 = 78
        '
        'LineShape65
        '
        Me.LineShape65.Name = "Line102"
        Me.LineShape65.X1 = 31
        Me.LineShape65.X2 = 209
        Me.LineShape65.Y1 = 58
        Me.LineShape65.Y2 = 58
        '
        'LineShape66
        '
        Me.LineShape66.Name = "Line101"
        Me.LineShape66.X1 = 31
        Me.LineShape66.X2 = 209
        Me.LineShape66.Y1 = 38
        Me.LineShape66.Y2 = 38
        '
        'RectangleShape8
        '
        Me.RectangleShape8.BorderWidth = 2
        Me.RectangleShape8.Location = New System.Drawing.Point(8, 18)
        Me.RectangleShape8.Name = "Shape30"
        Me.RectangleShape8.Size = New System.Drawing.Size(201, 60)
        '
        'Frame12
        '
        Me.Frame12.BackColor = System.Drawing.SystemColors.Control
        Me.Frame12.Controls.Add(Me.Option50)
        Me.Frame12.Controls.Add(Me.Option53)
        Me.Frame12.Controls.Add(Me.Option52)
        Me.Frame12.Controls.Add(Me.Option51)
    End Sub
#End Region
End Class
