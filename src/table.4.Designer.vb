Partial Class table
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナが生成したコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Frame12.Location = New System.Drawing.Point(714, 164)
        Frame12.Name = "Frame12"
        Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame12.Size = New System.Drawing.Size(124, 147)
        Frame12.TabIndex = 239
        Frame12.TabStop = False
        Frame12.Text = "理論曲線の表示"
        Option50.AutoSize = True
        Option50.BackColor = System.Drawing.SystemColors.Control
        Option50.Cursor = System.Windows.Forms.Cursors.Default
        Option50.ForeColor = System.Drawing.SystemColors.ControlText
        Option50.Location = New System.Drawing.Point(8, 24)
        Option50.Name = "Option50"
        Option50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Option50.Size = New System.Drawing.Size(47, 16)
        Option50.TabIndex = 242
        Option50.TabStop = True
        Option50.Text = "自動"
        Option50.UseVisualStyleBackColor = False
        Option53.AutoSize = True
        Option53.BackColor = System.Drawing.SystemColors.Control
        Option53.Cursor = System.Windows.Forms.Cursors.Default
        Option53.ForeColor = System.Drawing.SystemColors.ControlText
        Option53.Location = New System.Drawing.Point(8, 112)
        Option53.Name = "Option53"
        Option53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Option53.Size = New System.Drawing.Size(59, 16)
        Option53.TabIndex = 241
        Option53.TabStop = True
        Option53.Text = "全表示"
        Option53.UseVisualStyleBackColor = False
        Option52.AutoSize = True
        Option52.BackColor = System.Drawing.SystemColors.Control
        Option52.Checked = True
        Option52.Cursor = System.Windows.Forms.Cursors.Default
        Option52.ForeColor = System.Drawing.SystemColors.ControlText
        Option52.Location = New System.Drawing.Point(8, 83)
        Option52.Name = "Option52"
        Option52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Option52.Size = New System.Drawing.Size(95, 16)
        Option52.TabIndex = 240
        Option52.TabStop = True
        Option52.Text = "対数正規分布"
        Option52.UseVisualStyleBackColor = False
        Option51.AutoSize = True
        Option51.BackColor = System.Drawing.SystemColors.Control
        Option51.Cursor = System.Windows.Forms.Cursors.Default
        Option51.ForeColor = System.Drawing.SystemColors.ControlText
        Option51.Location = New System.Drawing.Point(8, 54)
        Option51.Name = "Option51"
        Option51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Option51.Size = New System.Drawing.Size(95, 16)
        Option51.TabIndex = 239
        Option51.TabStop = True
        Option51.Text = "正規分布曲線"
        Option51.UseVisualStyleBackColor = False
        Frm22.BackColor = System.Drawing.SystemColors.Control
        Frm22.Controls.Add(Label19)
        Frm22.Controls.Add(Line8)
        Frm22.Controls.Add(Label21)
        Frm22.Controls.Add(Line9)
        Frm22.Controls.Add(Label22)
        Frm22.Controls.Add(Line11)
        Frm22.Controls.Add(Label23)
        Frm22.Controls.Add(Line12)
        Frm22.Controls.Add(Label26)
        Frm22.Controls.Add(Line13)
        Frm22.ForeColor = System.Drawing.SystemColors.ControlText
        Frm22.Location = New System.Drawing.Point(714, 12)
        Frm22.Name = "Frm22"
        Frm22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frm22.Size = New System.Drawing.Size(124, 133)
        Frm22.TabIndex = 163
        Frm22.TabStop = False
        Frm22.Text = "凡例"
        Label19.AutoSize = True
        Label19.BackColor = System.Drawing.SystemColors.Control
        Label19.Cursor = System.Windows.Forms.Cursors.Default
        Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Label19.Location = New System.Drawing.Point(40, 106)
        Label19.Name = "Label19"
        Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label19.Size = New System.Drawing.Size(53, 12)
        Label19.TabIndex = 167
        Label19.Text = "累計頻度"
        Line8.BackColor = System.Drawing.Color.Green
        Line8.Location = New System.Drawing.Point(8, 111)
        Line8.Name = "Line8"
        Line8.Size = New System.Drawing.Size(19, 1)
        Line8.TabIndex = 168
        Label21.AutoSize = True
        Label21.BackColor = System.Drawing.SystemColors.Control
        Label21.Cursor = System.Windows.Forms.Cursors.Default
        Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Label21.Location = New System.Drawing.Point(40, 84)
        Label21.Name = "Label21"
        Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label21.Size = New System.Drawing.Size(77, 12)
        Label21.TabIndex = 166
        Label21.Text = "対数正規累計"
        Line9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Line9.Location = New System.Drawing.Point(8, 90)
        Line9.Name = "Line9"
        Line9.Size = New System.Drawing.Size(19, 1)
        Line9.TabIndex = 169
        Label22.AutoSize = True
        Label22.BackColor = System.Drawing.SystemColors.Control
        Label22.Cursor = System.Windows.Forms.Cursors.Default
        Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Label22.Location = New System.Drawing.Point(40, 63)
        Label22.Name = "Label22"
        Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label22.Size = New System.Drawing.Size(77, 12)
        Label22.TabIndex = 165
        Label22.Text = "対数正規分布"
        Line11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Line11.Location = New System.Drawing.Point(8, 68)
        Line11.Name = "Line11"
        Line11.Size = New System.Drawing.Size(19, 1)
        Line11.TabIndex = 170
        Label23.AutoSize = True
        Label23.BackColor = System.Drawing.SystemColors.Control
        Label23.Cursor = System.Windows.Forms.Cursors.Default
        Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Label23.Location = New System.Drawing.Point(40, 42)
        Label23.Name = "Label23"
        Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label23.Size = New System.Drawing.Size(77, 12)
        Label23.TabIndex = 164
        Label23.Text = "正規分布累計"
        Line12.BackColor = System.Drawing.Color.Red
        Line12.Location = New System.Drawing.Point(8, 47)
        Line12.Name = "Line12"
        Line12.Size = New System.Drawing.Size(19, 1)
        Line12.TabIndex = 171
        Label26.AutoSize = True
        Label26.BackColor = System.Drawing.SystemColors.Control
        Label26.Cursor = System.Windows.Forms.Cursors.Default
        Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Label26.Location = New System.Drawing.Point(40, 20)
        Label26.Name = "Label26"
        Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label26.Size = New System.Drawing.Size(77, 12)
        Label26.TabIndex = 163
        Label26.Text = "正規分布曲線"
        Line13.BackColor = System.Drawing.Color.Red
        Line13.Location = New System.Drawing.Point(8, 26)
        Line13.Name = "Line13"
        Line13.Size = New System.Drawing.Size(19, 1)
        Line13.TabIndex = 172
        Label103.AutoSize = True
        Label103.BackColor = System.Drawing.Color.White
        Label103.Font = New Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label103.Location = New System.Drawing.Point(14, 12)
        Label103.Name = "Label103"
        Label103.Size = New System.Drawing.Size(87, 15)
        Label103.TabIndex = 6
        Label103.Text = "照査点NO1"
        Pic3.BackColor = System.Drawing.Color.White
        Pic3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Pic3.Location = New System.Drawing.Point(12, 10)
        Pic3.Name = "Pic3"
        Pic3.Size = New System.Drawing.Size(680, 370)
        Pic3.TabIndex = 5
        Pic3.TabStop = False
        TabPage5.BackColor = System.Drawing.SystemColors.Control
        TabPage5.Controls.Add(Pic6)
        TabPage5.Controls.Add(Pic5)
        TabPage5.Controls.Add(Label104)
        TabPage5.Location = New System.Drawing.Point(4, 29)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New System.Drawing.Size(897, 750)
        TabPage5.TabIndex = 4
        TabPage5.Text = "関係図"
        Pic6.BackColor = System.Drawing.Color.White
        Pic6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Pic6.Location = New System.Drawing.Point(136, 347)
        Pic6.Name = "Pic6"
        Pic6.Size = New System.Drawing.Size(601, 320)
        Pic6.TabIndex = 9
        Pic6.TabStop = False
        Pic5.BackColor = System.Drawing.Color.White
        Pic5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Pic5.Location = New System.Drawing.Point(136, 10)
        Pic5.Name = "Pic5"
        Pic5.Size = New System.Drawing.Size(601, 320)
        Pic5.TabIndex = 8
        Pic5.TabStop = False
        Label104.AutoSize = True
        Label104.BackColor = System.Drawing.SystemColors.Control
        Label104.Font = New Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label104.Location = New System.Drawing.Point(23, 10)
        Label104.Name = "Label104"
        Label104.Size = New System.Drawing.Size(87, 15)
        Label104.TabIndex = 7
        Label104.Text = "照査点NO1"
        VScroll2.Cursor = System.Windows.Forms.Cursors.Default
        VScroll2.LargeChange = 1
        VScroll2.Location = New System.Drawing.Point(978, 9)
        VScroll2.Maximum = 32767
        VScroll2.Name = "VScroll2"
        VScroll2.Size = New System.Drawing.Size(18, 600)
        VScroll2.TabIndex = 28
        VScroll2.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 833)
        Me.ControlBox = False
        Me.Controls.Add(VScroll2)
        Me.Controls.Add(BackPanel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "table"
        BackPanel.ResumeLayout(False)
        SSTab1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TabPage1.PerformLayout()
        CType(pict3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(FGrid, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage2.ResumeLayout(False)
        TabPage2.PerformLayout()
        Frame10.ResumeLayout(False)
        Frame10.PerformLayout()
        Frm20.ResumeLayout(False)
        Frm20.PerformLayout()
        CType(Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Picture3.ResumeLayout(False)
        Picture20.ResumeLayout(False)
        Picture20.PerformLayout()
        TabPage3.ResumeLayout(False)
        TabPage3.PerformLayout()
        Picture4.ResumeLayout(False)
        Picture21.ResumeLayout(False)
        Picture21.PerformLayout()
        Frame11.ResumeLayout(False)
        Frame11.PerformLayout()
        Frm21.ResumeLayout(False)
        Frm21.PerformLayout()
        CType(Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage4.ResumeLayout(False)
        TabPage4.PerformLayout()
        Picture5.ResumeLayout(False)
        Picture22.ResumeLayout(False)
        Picture22.PerformLayout()
        Frame12.ResumeLayout(False)
        Frame12.PerformLayout()
        Frm22.ResumeLayout(False)
        Frm22.PerformLayout()
        CType(Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage5.ResumeLayout(False)
        TabPage5.PerformLayout()
        CType(Pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pic5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
