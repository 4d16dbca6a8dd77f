' Lets the user drag up to three check lines along a slope profile drawn in pict3, shows the
' matching result rows in FGrid, and saves them to CSV. The lines, scale and results live in
' shared variables such as TableNO, tXck, Line1, xysca and the per-rock arrays. While a drag flag
' is set, MouseMove moves the active line, finds its point and angle on the slope, and calls
' Refresh. Paint copies the background bitmap hBitmap0, draws the selected rock's path in red,
' then draws the check lines. MouseUp ends the drag and recalculates the results for the new
' position.
Imports VB = Microsoft.VisualBasic
Partial Public Class table
	Inherits System.Windows.Forms.Form

	Public Structure TypeLine
		Public X1 As Integer
		Public X2 As Integer
		Public Y1 As Integer
		Public Y2 As Integer
		Public Visible As Boolean
	End Structure
	Public Structure TypeLabel
		Public X1 As Integer
		Public Y1 As Integer
		Public Text As String
		Public Visible As Boolean
	End Structure

	Private Sub pict3_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict3.MouseMove
		Dim Button As MouseButtons = e.Button
		Dim Shift As Integer = Control.ModifierKeys
		Dim X As Single = e.X
		Dim Y As Single = e.Y
		Dim i As Integer
		Dim j As Integer
		Dim Flag1 As Boolean

		Dim tmpX1, tmpX2, tmpX3, tmpY1, tmpY2 As Single

		Flag1 = False

		pict3.Cursor = Cursors.Default

		Select Case TableNO
			Case 1
				If FlagtestLine(tLineNO(1)) Then
					If Not tFlagMoveLine1 Then
						' The cursor counts as over the line when it is within 7 pixels either
						' side of the line's screen X.
						If X > Line1(2).X1 - 7 And X < Line1(2).X1 + 7 Then
							pict3.Cursor = Cursors.Hand
							' The tooltip is only shown again when the mouse has moved since the
							' last event, as tracked by OldX and OldY.
							If IIf((X = OldX), 0, 1) Or IIf((Y = OldY), 0, 1) Then
								ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
							End If
							Flag1 = True
						End If
					Else
						pict3.Cursor = Cursors.Hand
						If IIf((X = OldX), 0, 1) Or IIf((Y = OldY), 0, 1) Then
							ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
						End If
						Flag1 = True
					End If
				End If
			Case 2
				If FlagtestLine(tLineNO(2)) Then
					If Not tFlagMoveLine2 Then
						If X > Line1(4).X1 - 7 And X < Line1(4).X1 + 7 Then
							pict3.Cursor = Cursors.Hand
							If IIf((X = OldX), 0, 1) Or IIf((Y = OldY), 0, 1) Then
								ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
							End If
							Flag1 = True
						End If
					Else
						pict3.Cursor = Cursors.Hand
						ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
						Flag1 = True
					End If
				End If
			Case 3
				If FlagtestLine(tLineNO(3)) Then
					If Not tFlagMoveLine3 Then
						If X > Line1(6).X1 - 7 And X < Line1(6).X1 + 7 Then
							pict3.Cursor = Cursors.Hand
							If IIf((X = OldX), 0, 1) Or IIf((Y = OldY), 0, 1) Then
								ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
							End If
							Flag1 = True
						End If
					Else
						pict3.Cursor = Cursors.Hand
						If IIf((X = OldX), 0, 1) Or IIf((Y = OldY), 0, 1) Then
							ToolTip1.Show("ドラッグ移動", pict3, X + 4, Y + 26)
						End If
						Flag1 = True
					End If
				End If
		End Select
		' The tooltip is hidden whenever the cursor is not over the active line and no drag is in
		' progress.
		If Not Flag1 Then
			ToolTip1.Hide(pict3)
		End If

		' A zero scale would divide by zero, so the coordinate readout is skipped. For example,
		' with XXorg=50, SmallX=0 and xysca=10, X=150 reads as x=10.000 in world units.
		If xysca <> 0 Then
			tmpX1 = SmallX + (X - XXorg) / xysca
			tmpY1 = SmallY + (YYorg - Y) / xysca
			frmMain.StatusStrip1.Items(2).Text = "( X , Y )=( " & tmpX1.ToString("####0.000") & " , " & tmpY1.ToString("####0.000") & " )"
		End If

		' These must be stored after the hit test above, so the next event can compare against
		' them.
		OldX = X
		OldY = Y

		Select Case TableNO
			Case 1
				If tFlagMoveLine1 Then
					i = 2
					' Line1X1 + X - MouseXX is the line's new pixel X: its position when the drag
					' began plus the mouse travel since the press. It is then turned into world X.
					tmpX1 = SmallX + (Line1X1 + X - MouseXX - XXorg) / xysca
					If Not FlagtestLine(tL2) Then
						If tmpX1 < x00 Then Exit Sub
						If tmpX1 > X1(NP) Then Exit Sub
					Else
						If FlagtestLine(tL2) Then
							If tmpX1 < x00 Then Exit Sub
							If tmpX1 > (tXck(2) - 0.5) Then
								tFlagMoveLine1 = False
								Exit Sub
							End If
						End If
					End If
					' Both ends shift by the same offset, so the marker stays vertical.
					Line1(i).X1 = Line1X1 + X - MouseXX
					Line1(i).X2 = Line1X2 + X - MouseXX
					tmpX2 = XXorg + (tXck(2) - SmallX) * xysca
					tXck(1) = tmpX1
					tmpX1 = XXorg + (tXck(1) - SmallX) * xysca
					' Finds the profile segment j with X1(j) <= x <= X1(j+1) and takes its slope.
					' If none matches, the loop leaves j at NP and the old tSlopeTH is kept.
					For j = 1 To NP - 1
						If tXck(1) >= X1(j) And tXck(1) <= X1(j + 1) Then
							tSlopeTH(1) = Koubai(j)
							Exit For
						End If
					Next j
					' The ground height is linear within the segment. For example, with H0=100,
					' Y1(j)=20, slope 0.1 rad, X1(j)=10 and x=15: 80 + tan(0.1)*5 ≈ 80.50.
					tYck(1) = H0 - Y1(j) + Math.Tan(tSlopeTH(1)) * (tXck(1) - X1(j))
					tmpY2 = YYorg - (H0 - tYck(1) - SmallY) * xysca
					' A FlagTH of 0 lets the line's angle follow the slope. Otherwise the angle
					' already set in LineTH is kept.
					If FlagTH(tL1) = 0 Then
						LineTH(tL1) = tSlopeTH(1)
					End If
					' h1 is indexed in proportion to the position along the profile. For example,
					' x=20, X1(NP)=40 and mp=200 give i=100, so the length is h1(100)+2.
					i = Int((tXck(1) / X1(NP)) * mp)
					L(tL1) = h1(i) + 2
					i = 3
					Line1(i).X1 = tmpX1
					Line1(i).Y1 = tmpY2
					' The angle is measured from vertical. Screen Y falls as the line rises, hence
					' the minus. With an angle of 0 the line runs straight up L*xysca pixels.
					Line1(i).X2 = tmpX1 + L(tL1) * Math.Sin(LineTH(tL1)) * xysca
					Line1(i).Y2 = tmpY2 - L(tL1) * Math.Cos(LineTH(tL1)) * xysca
					EXck = tXck(1) : EYck = tYck(1)
					' Xck and Yck keep the point for the later calculation. EXck and EYck hold the
					' point of whichever line moved last.
					Xck(tL1) = tXck(1) : Yck(tL1) = tYck(1)
					' Three labels are stacked left of the foot, starting 7 pixels below it and
					' spaced LH+2 apart.
					For j = 0 To 2
						LineInfo(3 + j).X1 = tmpX1 - (LW + 3)
						LineInfo(3 + j).Y1 = tmpY2 + 7 + j * (LH + 2)
					Next j
				End If
			Case 2
				If tFlagMoveLine2 Then
					i = 4
					tmpX1 = SmallX + (Line2X1 + X - MouseXX - XXorg) / xysca
					If FlagtestLine(tL1) And Not FlagtestLine(tL3) Then
						If tmpX1 > X1(NP) Then Exit Sub
						If tmpX1 < (tXck(1) + 0.5) Then
							tFlagMoveLine2 = False
							Exit Sub
						End If
					ElseIf FlagtestLine(tL1) And FlagtestLine(tL3) Then
						If tmpX1 < (tXck(1) + 0.5) Then
							tFlagMoveLine2 = False
							Exit Sub
						End If
						If tmpX1 > (tXck(3) - 0.5) Then
							tFlagMoveLine2 = False
							Exit Sub
						End If
					End If
					Line1(i).X1 = Line2X1 + X - MouseXX
					Line1(i).X2 = Line2X2 + X - MouseXX
					tmpX2 = XXorg + (tXck(1) - SmallX) * xysca
					tmpX3 = XXorg + (tXck(3) - SmallX) * xysca
					tXck(2) = tmpX1
					tmpX1 = XXorg + (tXck(2) - SmallX) * xysca
					For j = 1 To NP - 1
						If tXck(2) >= X1(j) And tXck(2) <= X1(j + 1) Then
							tSlopeTH(2) = Koubai(j)
							' A negative slope is shifted by π. The tangent, and so tYck, is
							' unchanged, but LineTH's sine and cosine flip, which changes the
							' drawn direction.
							If tSlopeTH(2) < 0 Then tSlopeTH(2) = 3.1415926532 + tSlopeTH(2)
							Exit For
						End If
					Next j
					tYck(2) = H0 - Y1(j) + Math.Tan(tSlopeTH(2)) * (tXck(2) - X1(j))
					tmpY2 = YYorg - (H0 - tYck(2) - SmallY) * xysca
					If FlagTH(tL2) = 0 Then
						LineTH(tL2) = tSlopeTH(2)
					End If
					i = Int((tXck(2) / X1(NP)) * mp)
					L(tL2) = h1(i) + 2
					i = 5
					Line1(i).X1 = tmpX1
					Line1(i).Y1 = tmpY2
					Line1(i).X2 = tmpX1 + L(tL2) * Math.Sin(LineTH(tL2)) * xysca
					Line1(i).Y2 = tmpY2 - L(tL2) * Math.Cos(LineTH(tL2)) * xysca
					EXck = tXck(2) : EYck = tYck(2)
					Xck(tL2) = tXck(2) : Yck(tL2) = tYck(2)
					For j = 0 To 2
						LineInfo(6 + j).X1 = tmpX1 - (LW + 3)
						LineInfo(6 + j).Y1 = tmpY2 + 7 + j * (LH + 2)
					Next j
				End If
			Case 3
				If tFlagMoveLine3 Then
					i = 6
					tmpX1 = SmallX + (Line3X1 + X - MouseXX - XXorg) / xysca
					If tmpX1 > X1(NP) Then Exit Sub
					If tmpX1 < (tXck(2) + 0.5) Then
						tFlagMoveLine3 = False
						Exit Sub
					End If
					Line1(i).X1 = Line3X1 + X - MouseXX
					Line1(i).X2 = Line3X2 + X - MouseXX
					tmpX2 = XXorg + (tXck(2) - SmallX) * xysca
					tXck(3) = tmpX1
					tmpX3 = XXorg + (tXck(3) - SmallX) * xysca
					For j = 1 To NP - 1
						If tXck(3) >= X1(j) And tXck(3) <= X1(j + 1) Then
							tSlopeTH(3) = Koubai(j)
							If tSlopeTH(3) < 0 Then tSlopeTH(3) = 3.1415926532 + tSlopeTH(3)
							Exit For
						End If
					Next j
					tYck(3) = H0 - Y1(j) + Math.Tan(tSlopeTH(3)) * (tXck(3) - X1(j))
					tmpY1 = YYorg - (H0 - tYck(3) - SmallY) * xysca
					If FlagTH(tL3) = 0 Then
						LineTH(tL3) = tSlopeTH(3)
					End If
					i = Int((tXck(3) / X1(NP)) * mp)
					L(tL3) = h1(i) + 2
					i = 7
					Line1(i).X1 = tmpX3
					Line1(i).Y1 = tmpY1
					Line1(i).X2 = tmpX3 + L(tL3) * Math.Sin(LineTH(tL3)) * xysca
					Line1(i).Y2 = tmpY1 - L(tL3) * Math.Cos(LineTH(tL3)) * xysca
					EXck = tXck(3) : EYck = tYck(3)
					Xck(tL3) = tXck(3) : Yck(tL3) = tYck(3)
					For j = 0 To 2
						LineInfo(9 + j).X1 = tmpX3 - (LW + 3)
						LineInfo(9 + j).Y1 = tmpY1 + 7 + j * (LH + 2)
					Next j
				End If
		End Select
		' Refresh raises Paint, which redraws everything from the updated Line1 and LineInfo.
		pict3.Refresh()
	End Sub
	Private Sub pict3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict3.MouseUp
		' The reset and recalculation run only when a drag was active, so ordinary clicks do
		' nothing.
		If tFlagMoveLine1 Or tFlagMoveLine2 Or tFlagMoveLine3 Then
			ResetFlagTabReDraw()
			tFlagMoveLine1 = False
			tFlagMoveLine2 = False
			tFlagMoveLine3 = False
			Label110.Text = tXck(TableNO).ToString("##0.00") & " (m)"
			table画面照査点計算(TableNO)
			FGrid.Select()
		End If
	End Sub
	Private Sub pict3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pict3.Paint
		Dim OldbmHdl As Integer
		Dim memBmp As Integer
		Dim canvasDC As Integer
		Dim OldPenHdl As Integer
		Dim PenHdl As Integer
		Dim m As Integer
		Dim MI As Integer
		Dim tmpPoint As Point = Nothing

		' Nothing is drawn until the background bitmap exists and is flagged ready.
		If hBitmap0 = 0 Then Exit Sub

		If FlagBitmapReady = False Then
			Exit Sub
		End If

		' While the HDC is held, e.Graphics must not be used, and it must be released at the end
		' of this handler.
		canvasDC = W32.GetHdc(e.Graphics)   ' ＤＣを取得する
		memBmp = CreateCompatibleDC(canvasDC)
		' The previous object is restored before DeleteDC, so the memory DC never deletes while
		' still holding hBitmap0.
		OldbmHdl = SelectObject(memBmp, hBitmap0)   '   (後始末用に) 前に選択されていたハンドルを返す
		m = BitBlt(canvasDC, 0, 0, CType(sender, PictureBox).Width, CType(sender, PictureBox).Height, memBmp, 0, 0, SRCCOPY)

		SelectObject(memBmp, OldbmHdl)
		DeleteDC(memBmp)

		Try
			MI = Indicate(TableNO)
			Dim Del As Integer
			' The step thins long paths. With 1000 points, sqrt(1200)/10+0.5 = 3.96, so Del = 3.
			' With 50 points Del = 1. A step of 0 would never advance, hence the floor of 1.
			Del = Int(Math.Sqrt(1.2 * IndexNum(MI)) / 10 + 0.5)

			If Del = 0 Then
				Del = 1
			End If

			PenHdl = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, RGB(255, 0, 0))
			OldPenHdl = SelectObject(canvasDC, PenHdl)

			Dim i As Integer
			Dim tx, ty As Single

			tx = XXorg + (XXa(MI, 0) - SmallX) * xysca
			ty = YYorg - ((H0 - YYa(MI, 0)) - SmallY) * xysca
			MoveToEx(canvasDC, tx, ty, tmpPoint)

			i = Del
			Do

				tx = XXorg + (XXa(MI, i) - SmallX) * xysca
				ty = YYorg - ((H0 - YYa(MI, i)) - SmallY) * xysca
				LineTo(canvasDC, tx, ty)

				i = i + Del
			Loop While i < IndexNum(MI) + 1

			SelectObject(canvasDC, OldPenHdl)
			DeleteObject(PenHdl)

		Catch
			' On any error, such as an index out of range, the path is skipped but the pen is
			' still restored and freed.
			If PenHdl <> 0 Then
				SelectObject(canvasDC, OldPenHdl)
				DeleteObject(PenHdl)
			End If
		End Try

		照査線表示(canvasDC)

		W32.ReleaseHdc(canvasDC)   ' ＤＣを解放する

	End Sub
	Private Sub SSTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
		' Tab changes are ignored while Flagtab1 is False.
		If Flagtab1 = False Then Exit Sub
		テーブル画面表示()
	End Sub
	Private Sub table_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		DoOpacity(Me) ' 透過解除
	End Sub
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		DistChange.ShowDialog()
	End Sub
	Private Sub FGrid_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid.RowEnter
		' RowIndex starts at 0 and the rock data starts at 1, so grid row 0 selects rock 1.
		Indicate(TableNO) = e.RowIndex + 1
		IndicateNO = e.RowIndex + 1
		pict3.Refresh()
	End Sub
	Private Sub Pic3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Pic3.Click

	End Sub
	Private Sub ファイル保存_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ファイル保存.Click
		Dim dlg As New SaveFileDialog
		Dim FileName As String
		Dim Ext As String

		If System.IO.Directory.Exists(m_DataFileFolderPath) = False Then
			m_DataFileFolderPath = m_strMyDocumentsPath
		End If
		' When the saved folder no longer exists, the dialog falls back to My Documents.
		If System.IO.Directory.Exists(m_DataFileFolderPath) = False Then
			m_DataFileFolderPath = m_strMyDocumentsPath
		End If

		With dlg
			.InitialDirectory = m_DataFileFolderPath

			.FileName = m_DataFileName
			.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
			.FilterIndex = 1
			.Title = "CSVファイルを名前を付けて保存"

			.DefaultExt = "csv"
			.AddExtension = True

			.RestoreDirectory = True
		End With

		If dlg.ShowDialog() = DialogResult.OK Then
			FileName = dlg.FileName
		Else
			dlg.Dispose()
			Exit Sub
		End If
		' DoEvents lets the form repaint where the dialog was before the file is written.
		Application.DoEvents()
		dlg.Dispose()

		Ext = System.IO.Path.GetExtension(FileName).ToLower()
		' Only a .csv name is accepted, in any letter case. The folder and file name are
		' remembered for the next save.
		If Ext = ".csv" Then
			m_DataFileFolderPath = GetParentFolderPath(FileName)
			m_DataFileName = System.IO.Path.GetFileName(FileName)

			Dim fn As Integer
			Try
				Dim i As Integer
				fn = FreeFile()
				'   ファイルを開く
				FileOpen(fn, FileName, OpenMode.Output)
				' Opt89 writes every crossing rock. Otherwise only the rocks listed in FlyNO are
				' written. Both lists are filled from index 1, as the grid rows are numbered.
				If Opt89 Then
					With FGrid
						WriteLine(fn, "照査位置:X=" & tXck(TableNO) & "(m)")
						WriteLine(fn, "分析対象･･･全落石運動")
						' WriteLine separates fields with commas and quotes strings, so the header
						' row is NO followed by the eight grid column titles.
						WriteLine(fn, "NO", .Columns(0).HeaderText, .Columns(1).HeaderText, .Columns(2).HeaderText, .Columns(3).HeaderText, .Columns(4).HeaderText, .Columns(5).HeaderText, .Columns(6).HeaderText, .Columns(7).HeaderText)
						For i = 1 To DataNum
							WriteLine(fn, i, sXXck(i).ToString("##0.00"), sLa(i).ToString("##0.000"), SH(i).ToString("##0.000"), sD(i).ToString("##0.000"), sV(i).ToString("##0.000"), sE(i).ToString("##0.000"), sB(i).ToString("##0.000"))

						Next i
					End With
				Else
					With FGrid
						WriteLine(fn, "照査位置:X=" & tXck(TableNO) & "(m)")
						WriteLine(fn, "分析対象･･･飛行運動のみ")
						WriteLine(fn, "NO", .Columns(0).HeaderText, .Columns(1).HeaderText, .Columns(2).HeaderText, .Columns(3).HeaderText, .Columns(4).HeaderText, .Columns(5).HeaderText, .Columns(6).HeaderText, .Columns(7).HeaderText)

						For i = 1 To FNs
							WriteLine(fn, i, sXXck(FlyNO(i)).ToString("##0.00"), sLa(FlyNO(i)).ToString("##0.000"), SH(FlyNO(i)).ToString("##0.000"), sD(FlyNO(i)).ToString("##0.000"), sV(FlyNO(i)).ToString("##0.000"), sE(FlyNO(i)).ToString("##0.000"), sB(FlyNO(i)).ToString("##0.000"))
						Next i
					End With
				End If
				'   ファイルを閉じる
				FileClose(fn)
			Catch ex As Exception
				' FreeFile returns a nonzero number, so fn <> 0 means a file number was taken and
				' must be closed.
				If fn <> 0 Then FileClose(fn)
				MessageBox.Show(ex.Message, "ファイル保存", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End Try
		Else
			MessageBox.Show("ファイルタイプが違います。" & vbNewLine & "正しいファイル名を指定して下さい。", "ファイル保存", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If
	End Sub
	Private Sub HScroll2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScroll2.ValueChanged
		' The panel slides opposite to the scroll value from its stored home position. Hmove1 and
		' Vmove1 keep the offsets.
		BackPanel.Left = BackPanelLeft - 1 * HScroll2.Value
		Hmove1 = HScroll2.Value
	End Sub
	Private Sub VScroll2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll2.ValueChanged
		BackPanel.Top = BackPanelTop - 1 * VScroll2.Value
		Vmove1 = VScroll2.Value
	End Sub
	Private Sub Frame10_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame10.Paint
		' Each group box here is drawn in the same 3D style through GroupBoxDraw3DStyle.
		GroupBoxDraw3DStyle(Frame10, e.Graphics)

	End Sub

	Private Sub Frame11_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame11.Paint
		GroupBoxDraw3DStyle(Frame11, e.Graphics)

	End Sub

	Private Sub Frame12_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame12.Paint
		GroupBoxDraw3DStyle(Frame12, e.Graphics)

	End Sub

	Private Sub Frm20_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frm20.Paint
		GroupBoxDraw3DStyle(Frm20, e.Graphics)

	End Sub

	Private Sub Frm21_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frm21.Paint
		GroupBoxDraw3DStyle(Frm21, e.Graphics)

	End Sub

	Private Sub Frm22_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frm22.Paint
		GroupBoxDraw3DStyle(Frm22, e.Graphics)

	End Sub

End Class
