' Dialog for editing the rockfall start conditions and the rock's size, density and weight, which
' are kept in shared fields of mDraw and mSimulation. rock_Load fills the boxes from those fields
' and stores the previous flg(3) in Flagold, and rock_Shown then enables the radio-button
' handlers. While the user types, the KeyPress, TextChanged, Enter and Leave handlers filter keys,
' move focus, derive weight or radius live and show the allowed ranges. btnOK_Click validates the
' values, asks whether earlier results should be cleared, writes the values back, recomputes the
' plot scale and updates the main form's status icons. Cancel, or any failed or refused OK,
' restores flg(3) from Flagold and leaves m_ReturnDialog at Cancel.
Option Strict Off
Option Explicit On
Public Class rock
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set in btnOK_Click when a previously accepted rock (Flagold) differs in any value from what
	''' is entered now; it selects which clear-results prompt is shown.
	''' </summary>
	Private FlagNewRock As Boolean
	''' <summary>
	''' FlagChange2 to FlagChange4 are re-entrancy guards: while one is True, the matching
	''' TextChanged handler returns at once, so text set by code during loading or during a swap is
	''' not recomputed.
	''' </summary>
	Private FlagChange2 As Boolean
	Private FlagChange3 As Boolean
	Private FlagChange4 As Boolean
	''' <summary>
	''' Value of mSimulation.flg(3) when the form loaded; it is restored whenever the dialog ends
	''' without accepting new data.
	''' </summary>
	Private Flagold As Boolean
	''' <summary>
	''' Holds Label80 to Label86 (filled by SetLabel), so the labels of the initial-velocity group
	''' can be enabled or disabled together in loops.
	''' </summary>
	Dim Label8(6) As System.Windows.Forms.Label
	''' <summary>
	''' Stays False until rock_Shown runs, so the Option5/Option6 handlers ignore the CheckedChanged
	''' events raised while rock_Load sets the radio buttons.
	''' </summary>
	Private FlagFormShown As Boolean
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		mDraw.DoOpacity(Me)
		' Putting back the flag captured at load undoes the False that btnOK_Click may have set
		' before a failed attempt.
		mSimulation.flg(3) = Flagold
		mDraw.m_ReturnDialog = DialogResult.Cancel
        Me.Close()
	End Sub
	Private Sub Frame1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
		mDraw.GroupBoxDraw3DStyle(Frame1, e.Graphics)
	End Sub
	Private Sub Frame2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame2.Paint
		mDraw.GroupBoxDraw3DStyle(Frame2, e.Graphics)
	End Sub
	Private Sub Frame3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame3.Paint
		mDraw.GroupBoxDraw3DStyle(Frame3, e.Graphics)
	End Sub
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim flagin1 As Boolean
		Dim flagin2 As Boolean
		Dim errorno1 As Integer
		Dim result As System.Windows.Forms.DialogResult
		Dim i As Integer
		Dim Xbottom As Single
		Dim RockM As Single
		Dim dx As Integer
		Dim dy As Integer
		
		' Cleared first so that every early exit below runs with rock conditions marked unset
		' until they are restored from Flagold or set True at the end.
		mSimulation.flg(3) = False
		
		'落石開始条件データの読み取り
		'フラグの初期化(落石開始条件)
		flagin1 = True
		flagin2 = True
		Dim X0i As Single
		Dim Hei As Single
		Dim VH01 As Single
		Dim VV01 As Single
		
		X0i = CDbl(Val(Text1.Text))
		Hei = CDbl(Val(Text2.Text))
		VH01 = CDbl(Val(Text5.Text))
		VV01 = CDbl(Val(Text6.Text))
		
		Dim RockR As Single
		Dim RockGM As Single
		Dim Wt0 As Single
        '落石の大きさから、重量へ変換
		If mSimulation.Opt56 = True Then
			RockR = CDbl(Val(Text3.Text))
			RockGM = CDbl(Val(Text4.Text))
			Wt0 = CDbl(Val(Label11.Text))
			RockM = CSng(Wt0 / 9.8)
		Else
			Wt0 = CDbl(Val(Text3.Text))
			RockGM = CDbl(Val(Text4.Text))
			RockR = CDbl(Val(Label11.Text))
			RockM = CSng(Wt0 / 9.8)
		End If
		' errorno1 keeps the code of the last check that fails, and that code decides which text
		' box is highlighted for correction below.
		errorno1 = 0
		' The start X must lie on the slope, between its first and last point; height and both
		' initial velocities must be within 0 to 10.
		If X0i < mDraw.X1(1) Or X0i > mDraw.X1(mDraw.NP) Then
			flagin1 = False
			errorno1 = 1
		End If
		If Hei < 0 Or Hei > 10 Then
			flagin1 = False
			errorno1 = 2
		End If
		If VH01 < 0 Or VH01 > 10 Then
			flagin1 = False
			errorno1 = 5
		End If
		If VV01 < 0 Or VV01 > 10 Then
			flagin1 = False
			errorno1 = 6
		End If
		' Radius mode bounds r to 0.1–2.5 and weight mode bounds W to 0.1–1000; the density range
		' 1–30 applies in both modes.
		If mSimulation.Opt56 Then
			If RockR < 0.1 Or RockR > 2.5 Then
				flagin2 = False
				errorno1 = 3
			End If
			If RockGM < 1 Or RockGM > 30 Then
				flagin2 = False
				errorno1 = 4
			End If
		Else
			If Wt0 < 0.1 Or Wt0 > 1000 Then
				flagin2 = False
				errorno1 = 3
			End If
			If RockGM < 1 Or RockGM > 30 Then
				flagin2 = False
				errorno1 = 4
			End If
		End If
		' Start-condition errors are reported before size errors; the offending box gets its whole
		' text selected so the next keystroke replaces it.
		If flagin1 = False Then
			Select Case errorno1
				Case 1
					Text1.SelectionStart = 0
					Text1.SelectionLength = Len(Text1.Text)
					Text1.Select()
				Case 2
					Text2.SelectionStart = 0
					Text2.SelectionLength = Len(Text2.Text)
					Text2.Select()
                Case 5
                    Text5.SelectionStart = 0
                    Text5.SelectionLength = Len(Text5.Text)
                    Text5.Select()
                Case 6
                    Text6.SelectionStart = 0
                    Text6.SelectionLength = Len(Text6.Text)
                    Text6.Select()
			End Select
            Dim msg As String = "落石開始条件が適切ではありません。"
            MessageBox.Show(msg, "Evlatia", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			mSimulation.flg(3) = Flagold
			Exit Sub
		End If
		
		'落石の大きさ、重量データの読み取り
		If flagin2 = False Then
			Select Case errorno1
				Case 3
					Text3.SelectionStart = 0
					Text3.SelectionLength = Len(Text3.Text)
					Text3.Select()
				Case 4
					Text4.SelectionStart = 0
					Text4.SelectionLength = Len(Text4.Text)
					Text4.Select()
			End Select
			Dim msg As String = "落石の大きさ、重量などが適切ではありません。"
			Beep()
            MessageBox.Show(msg, "Evlatia", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			mSimulation.flg(3) = Flagold
			Exit Sub
		End If
		
		'新規データかどうかの判別
		If Flagold Then
			Xbottom = mDraw.Xst
			If Xbottom <> X0i Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.fallH
			If Xbottom <> Hei Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.VH0
			If Xbottom <> VH01 Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.VV0
			If Xbottom <> VV01 Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.r
			If Xbottom <> RockR Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.GM
			If Xbottom <> RockGM Then
				FlagNewRock = True
			End If
			Xbottom = mDraw.RockW
			If Xbottom <> Wt0 Then
				FlagNewRock = True
			End If
		End If
		
		'データのチェック
		'ここで落石の追加または入れ替えのチェックである。
		'落石新規入力時にシミュレーション結果があるなら、計算結果を初期化するかどうかの選択をポップする。
		If mSimulation.Flag0 And FlagNewRock = False Then
			result = MessageBox.Show("前回の計算結果をクリアしますか？", "Evlatia", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
			Select Case result
				Case System.Windows.Forms.DialogResult.Yes
					mDraw.DoOpacity(Me)
					mDraw.外部変数初期化()
				Case System.Windows.Forms.DialogResult.No
					mSimulation.flg(3) = Flagold
					FlagNewRock = False
					Me.Close()
					Exit Sub
			End Select
		End If
		'既存データのテキストボックスの内容変更時
		If mSimulation.Flag0 And FlagNewRock = True Then
			result = MessageBox.Show("落石条件が変更されました。" & vbNewLine & _
				"前回の計算結果をクリアします。よろしいですか？", "Evlatia", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
			Select Case result
				Case System.Windows.Forms.DialogResult.Yes
					mDraw.DoOpacity(Me)
					mDraw.外部変数初期化()
				Case System.Windows.Forms.DialogResult.No
					mSimulation.flg(3) = Flagold
					FlagNewRock = False
					Me.Close()
					Exit Sub
			End Select
		End If
		
		'データの設定
		mDraw.Xst = X0i
		mDraw.fallH = Hei
		mDraw.VH0 = VH01
		mDraw.VV0 = VV01
		mDraw.r = RockR
        mDraw.RockM = RockM 'シミュレーションの計算では重量をKNで計算 
		mDraw.GM = RockGM
        mDraw.RockW = Wt0  '落石の重量
		
		'ここまで来たら落石条件の変更はＯＫである。
		mSimulation.flg(3) = True
		
		'X0の時のY0を計算して、フラグポインタを求める。
		Dim Y0 As Single
		' Linear interpolation of the slope height at Xst. Example: X1(1)=0, Y1(1)=10, X1(2)=20,
		' Y1(2)=0, Xst=5 gives Y0 = 10 − 5×10/20 = 7.5. The range check above keeps Xst between
		' X1(1) and X1(NP), so a matching segment is expected.
		For i = 1 To mDraw.NP - 1
			If CSng(mDraw.Xst) >= mDraw.X1(i) And CSng(mDraw.Xst) <= mDraw.X1(i + 1) Then
				Y0 = mDraw.Y1(i) - (CSng(mDraw.Xst) - mDraw.X1(i)) * (mDraw.Y1(i) - mDraw.Y1(i + 1)) / (mDraw.X1(i + 1) - mDraw.X1(i))
				Exit For
			End If
		Next 
		
		'スケールの設定
		'斜面を描画してあるので、新規入力の場合、Xsizemax,Ysizemax,SmallX,LargeX,SmallX,LargeY,Grdを計算し直す。
		mDraw.Xsizemax = 0
		mDraw.Ysizemax = 0
		For i = 1 To mDraw.NP
			If mDraw.X1(i) > mDraw.Xsizemax Then mDraw.Xsizemax = mDraw.X1(i)
			If mDraw.Y1(i) > mDraw.Ysizemax Then mDraw.Ysizemax = mDraw.Y1(i)
		Next 
		' SmallX is Xsizemin rounded down to a multiple of pitchXY, e.g. 3 with pitch 5 gives 0.
		mDraw.SmallX = CInt(Int(mDraw.Xsizemin / mDraw.pitchXY) * mDraw.pitchXY)
		' A nonzero Ysizemin that is already a multiple of the pitch is moved one pitch lower (10
		' with pitch 5 gives 5); otherwise it is rounded down (12 gives 10).
		If mDraw.Ysizemin <> 0 And mDraw.Ysizemin - Int(mDraw.Ysizemin / mDraw.pitchXY) * mDraw.pitchXY = 0 Then
			mDraw.SmallY = CInt(mDraw.Ysizemin - mDraw.pitchXY)
		Else
			mDraw.SmallY = CInt(Int(mDraw.Ysizemin / mDraw.pitchXY) * mDraw.pitchXY)
		End If
		' LargeX stays on an exact multiple and otherwise rounds up (47 with pitch 5 gives 50);
		' LargeY below always adds a pitch, so 40 becomes 45.
		If mDraw.Xsizemax - Int(mDraw.Xsizemax / mDraw.pitchXY) * mDraw.pitchXY = 0 Then
			mDraw.LargeX = CInt(mDraw.Xsizemax)
		Else
			mDraw.LargeX = CInt((Int(mDraw.Xsizemax / mDraw.pitchXY) + 1) * mDraw.pitchXY)
		End If
		mDraw.LargeY = CInt((Int(mDraw.Ysizemax / mDraw.pitchXY) + 1) * mDraw.pitchXY)
		' When the vertical span is less than 3/5 of the horizontal span, SmallY is lowered to
		' widen it, and it is never allowed to go below 0.
		If mDraw.LargeY - mDraw.SmallY < (mDraw.LargeX - mDraw.SmallX) * 3 / 5 Then
			mDraw.SmallY = CInt(mDraw.MyInt(CSng(mDraw.LargeY - (mDraw.LargeX - mDraw.SmallX) * 3 / 5), mDraw.pitchXY))
			If mDraw.SmallY < 0 Then
				mDraw.SmallY = 0
			End If
		End If
		' If the drop start (slope height plus fall height) lies above the plotted top, the top is
		' raised to include it, rounded up to the pitch unless it is already a multiple.
		If mDraw.fallH + Y0 > mDraw.LargeY Then
			mDraw.Ysizemax = mDraw.fallH + Y0
			If mDraw.Ysizemax - Int(mDraw.Ysizemax / mDraw.pitchXY) * mDraw.pitchXY = 0 Then
				mDraw.LargeY = CInt(mDraw.Ysizemax)
			Else
				mDraw.LargeY = CInt((Int(mDraw.Ysizemax / mDraw.pitchXY) + 1) * mDraw.pitchXY)
			End If
			' Grd is the larger number of grid cells across the two axes. Grdpitch0 is XY0max
			' split into Grd cells, and XY0max is then trimmed to a whole number of cells, e.g.
			' 500 with Grd 12 gives 41 and 492.
			dx = CInt((mDraw.LargeX - mDraw.SmallX) / mDraw.pitchXY)
			dy = CInt((mDraw.LargeY - mDraw.SmallY) / mDraw.pitchXY)
			If dy > dx Then
                mDraw.Grd = dy
            Else
                mDraw.Grd = dx
            End If
            mDraw.Grdpitch0 = CInt(Int(mDraw.XY0max / mDraw.Grd))
			mDraw.XY0max = mDraw.Grdpitch0 * mDraw.Grd
            mDraw.ScaleXY = CSng(((mDraw.Grdpitch0 / mDraw.pitchXY) * mSimulation.B0i))
		Else
			dx = CInt((mDraw.LargeX - mDraw.SmallX) / mDraw.pitchXY)
			dy = CInt((mDraw.LargeY - mDraw.SmallY) / mDraw.pitchXY)
			If dy > dx Then
				mDraw.Grd = dy
			Else
				mDraw.Grd = dx
			End If
            mDraw.Grdpitch0 = CInt(Int(mDraw.XY0max / mDraw.Grd))
			mDraw.XY0max = mDraw.Grdpitch0 * mDraw.Grd
            mDraw.ScaleXY = CSng(((mDraw.Grdpitch0 / mDraw.pitchXY) * mSimulation.B0i))
		End If
		
		' The slope view is redrawn with the new scale only when flags 1 and 2 are both set.
		If mSimulation.flg(1) = True And mSimulation.flg(2) = True Then
			mDraw.NewForm.NewForm斜面形状描画()
			mDraw.NewForm.pict.Refresh()
		End If
		
		FlagNewRock = False
		With frmMain
			.Pic3G.Visible = True
			.Pic3R.Visible = False
			' The simulation menu is enabled only once flags 0 to 3 are all set; this dialog has
			' just set flag 3.
			If mSimulation.flg(0) = True And mSimulation.flg(1) = True And mSimulation.flg(2) = True And mSimulation.flg(3) = True Then
				.Pic4D.Visible = False
				.Pic4W.Visible = True
				.mnuSimuStart.Enabled = True
			End If
		End With
		' Only this path reports OK; every other way of closing leaves the Cancel set in
		' rock_Load.
		mDraw.m_ReturnDialog = DialogResult.OK
		Close()
	End Sub
	Private Sub rock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Runs on every close path, including Close calls made inside btnOK_Click and
		' btnCancel_Click.
		mDraw.DoOpacity(Me)
	End Sub
	''' <summary>
	''' Must run before any code that indexes Label8, which is why rock_Load calls it before the
	''' height check.
	''' </summary>
	Private Sub SetLabel()
		Label8(0) = Label80
		Label8(1) = Label81
		Label8(2) = Label82
		Label8(3) = Label83
		Label8(4) = Label84
		Label8(5) = Label85
		Label8(6) = Label86
	End Sub
	
	Private Sub rock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		' The guard flags are True while the boxes are filled so that the TextChanged handlers do
		' not recompute or re-enable controls during loading.
		Me.Opacity = 100
		FlagFormShown = False
		'フラグの初期化(落石開始条件)
		FlagChange2 = True
		FlagChange3 = True
		FlagChange4 = True
		SetLabel()
        
		'落石開始X座標
		If CSng(mDraw.Xst) >= mDraw.X1(1) And CSng(mDraw.Xst) <= mDraw.X1(mDraw.NP) Then
			Text1.Text = CSng(mDraw.Xst).ToString("##0.000")
		Else
			Text1.Text = mDraw.X1(1).ToString("##0.000")
		End If
		'落下高
		Text2.Text = mDraw.fallH.ToString("##0.000")
		'初速度(水平)
		Text5.Text = mDraw.VH0.ToString("##0.000")
		'初速度(鉛直)
		Text6.Text = mDraw.VV0.ToString("##0.000")
		' Initial velocities only apply when there is a fall height, so a zero height disables
		' their box and label group.
		If mDraw.fallH = 0 Then
			For i = 0 To 6
				Label8(i).Enabled = False
			Next 
			Text5.Enabled = False
			Text6.Enabled = False
		Else
			For i = 0 To 6
				Label8(i).Enabled = True
			Next 
			Text5.Enabled = True
			Text6.Enabled = True
		End If
		
		'最終落下高がゼロのときの再設定
		If mDraw.fallH = 0 Then
			For i = 0 To 5
				Label8(i).Enabled = False
			Next 
			Text5.Enabled = False
			Text6.Enabled = False
		End If
		'落石の形状データ
		'落石の大きさ、重量など
		If mSimulation.Opt56 Then
			Option5.Checked = True
			Text3.Text = mDraw.r.ToString("##0.000")
			Text4.Text = mDraw.GM.ToString("##0.000")
			Label11.Text = mDraw.RockW.ToString("##0.000")
			Label5.Text = "落石の半径      r="
			Label6.Text = "落石の密度    γs="
			Label7.Text = "落石の重量      W="
			Label9.Text = "(m)"
			Label10.Text = "(KN/m3)"
			Label16.Text = "(KN)"
		Else
			Option6.Checked = True
			Text3.Text = mDraw.RockW.ToString("##0.000")
			Text4.Text = mDraw.GM.ToString("##0.000")
			Label11.Text = mDraw.r.ToString("##0.000")
			Label5.Text = "落石の重量      W="
			Label6.Text = "落石の密度    γs="
			Label7.Text = "落石の半径      r="
			Label9.Text = "(KN)"
			Label10.Text = "(KN/m3)"
			Label16.Text = "(m)"
		End If
		' Lowering the guards after all boxes are filled lets later user edits trigger the live
		' recomputation.
		FlagChange2 = False
		FlagChange3 = False
		FlagChange4 = False
		
		' Captured before any editing so Cancel and rejected OK attempts can restore it.
		Flagold = mSimulation.flg(3)
		FlagNewRock = False
		mDraw.m_ReturnDialog = DialogResult.Cancel
		
		
		Dim StrHelpPath As String
		StrHelpPath = My.Application.Info.DirectoryPath
		' A separator is appended only when the application directory lacks one, so the help file
		' path is well formed in both cases.
		If StrHelpPath.Substring(StrHelpPath.Length - 1, 1) <> mInitial.m_strPathSeparatorChar Then StrHelpPath += mInitial.m_strPathSeparatorChar
		HelpProvider1.HelpNamespace = StrHelpPath & "Evlatia.chm"
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Me, "16")

        HelpProvider1.SetHelpNavigator(Text1, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text1, "16")

        HelpProvider1.SetHelpNavigator(Text2, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text2, "16")

        HelpProvider1.SetHelpNavigator(Text3, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text3, "16")

        HelpProvider1.SetHelpNavigator(Text4, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text4, "16")

        HelpProvider1.SetHelpNavigator(Text5, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text5, "16")

        HelpProvider1.SetHelpNavigator(Text6, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Text6, "16")

    End Sub
	
	Private Sub rock_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'ダイアログの表示が完全に終わってから実行する処理をここに記述します．
        'OnPaintの不具合で対応
        Refresh()
        ' Setting this after the form is displayed lets radio-button changes from now on swap the
        ' size and weight fields.
        FlagFormShown = True
        Text1.Select()
    End Sub
	Private Sub Option5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option5.CheckedChanged
		If FlagFormShown = False Then
			Exit Sub
		End If
		
		' Only the button that became checked acts, and it returns if Opt56 already matches, so a
		' swap happens once per real mode change.
		If CType(sender, System.Windows.Forms.RadioButton).Checked Then
			If mSimulation.Opt56 Then
				Exit Sub
			End If
			' FlagChange3 blocks Text3_TextChanged while the values are swapped; the old computed
			' value moves into Text3 and the typed value into Label11, so no number is lost.
			FlagChange3 = True
			mSimulation.Opt56 = True
			Label5.Text = "落石の半径      r="
			Label6.Text = "落石の密度    γs="
			Label7.Text = "落石の重量      W="
			Label9.Text = "(m)"
			Label10.Text = "(KN/m3)"
			Label16.Text = "(KN)"
			Dim p1 As String
			p1 = Label11.Text
			Label11.Text = Text3.Text
			Text3.Text = p1
			FlagChange3 = False
		End If
	End Sub
	Private Sub Option6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option6.CheckedChanged
        If FlagFormShown = False Then
            Exit Sub
        End If

        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            If mSimulation.Opt56 = False Then
                Exit Sub
            End If
            ' Mirror of Option5: switching to weight mode swaps Text3 and Label11 under the same
            ' guard.
            FlagChange3 = True
            mSimulation.Opt56 = False
            Label5.Text = "落石の重量      W="
            Label6.Text = "落石の密度    γs="
            Label7.Text = "落石の半径      r="
            Label9.Text = "(KN)"
            Label10.Text = "(KN/m3)"
            Label16.Text = "(m)"
            Dim p1 As String
            p1 = Label11.Text
            Label11.Text = Text3.Text
            Text3.Text = p1
            FlagChange3 = False
        End If
    End Sub
	Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
		'落下高がゼロのときの再設定
		Dim Hei As Single
		' Skipped while rock_Load fills the boxes; after that each edit updates the velocity
		' group.
		If FlagChange2 Then
			Exit Sub
		End If
		Hei = CDbl(Val(Text2.Text))
		' A zero height disables the velocity boxes and forces them to 0.000, so no stale velocity
		' is submitted; a negative value changes nothing here.
		If Hei = 0 Then
			For i As Short = 0 To 6
				Label8(i).Enabled = False
			Next 
			Text5.Enabled = False
			Text5.Text = "0.000"
			Text6.Enabled = False
			Text6.Text = "0.000"
		ElseIf Hei > 0 Then 
			For i As Short = 0 To 6
				Label8(i).Enabled = True
			Next 
			Text5.Enabled = True
			Text6.Enabled = True
		End If
	End Sub
    Private Sub Text3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3.TextChanged
        ' Text3 and Text4 share this computation; both guards are raised so neither handler runs
        ' again while Label11 is updated.
        If FlagChange3 Then Exit Sub

        Dim GM1 As Single
        Dim GM2 As Single
        Dim WT1 As Single

        FlagChange3 = True
        FlagChange4 = True
        ' Radius mode gives W = 4.18879 × r³ × γs, e.g. r=1, γs=26 gives 108.909. Weight mode
        ' inverts this to r = (W / (4.18879 × γs))^(1/3), and a density of 0 or less shows "---"
        ' because it cannot be divided by.
        If mSimulation.Opt56 = True Then
            GM2 = CDbl(Val(Text3.Text))
            GM1 = CDbl(Val(Text4.Text))
            WT1 = CDbl(4.188790204266667 * (GM2 ^ 3) * GM1)
            Label11.Text = WT1.ToString("##0.000")
        Else
            WT1 = CDbl(Val(Text3.Text))
            GM1 = CDbl(Val(Text4.Text))
            If GM1 > 0.0# Then
                GM2 = CDbl(((WT1 / (4.188790204266667 * GM1)) ^ (1 / 3)))
                Label11.Text = GM2.ToString("##0.000")
            Else
                Label11.Text = "---"
            End If
        End If
        FlagChange3 = False
        FlagChange4 = False

    End Sub
	Private Sub Text4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text4.TextChanged
        '重量の計算
        Dim GM1 As Single
        Dim GM2 As Single
        Dim WT1 As Single
        ' Same computation as Text3_TextChanged, so that a change of density also updates the
        ' derived weight or radius.
        If FlagChange4 Then
            Exit Sub
        End If
        FlagChange3 = True
        FlagChange4 = True
        If mSimulation.Opt56 = True Then
            GM2 = CDbl(Val(Text3.Text))
            GM1 = CDbl(Val(Text4.Text))
            WT1 = CDbl(4.188790204266667 * (GM2 ^ 3) * GM1)
            Label11.Text = WT1.ToString("##0.000")
        Else
            WT1 = CDbl(Val(Text3.Text))
            GM1 = CDbl(Val(Text4.Text))
            If GM1 > 0.0# Then
                GM2 = CDbl(((WT1 / (4.188790204266667 * GM1)) ^ (1 / 3)))
                Label11.Text = GM2.ToString("##0.000")
            Else
                Label11.Text = "---"
            End If
        End If
        FlagChange3 = False
        FlagChange4 = False
    End Sub
	Private Sub Text1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.Leave
		' Each Leave handler rewrites its box as Val of the text with three decimals, so any text
		' Val cannot read becomes 0.000.
		Text1.Text = Val(Text1.Text).ToString("##0.000")
	End Sub


    Private Sub Text2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text2.Leave
		Text2.Text = Val(Text2.Text).ToString("##0.000")
	End Sub
	Private Sub Text3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text3.Leave
		Text3.Text = Val(Text3.Text).ToString("##0.000")
	End Sub
	Private Sub Text4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text4.Leave
		Text4.Text = Val(Text4.Text).ToString("##0.000")
	End Sub
	Private Sub Text5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text5.Leave
		Text5.Text = Val(Text5.Text).ToString("##0.000")
	End Sub
	Private Sub Text6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text6.Leave
		Text6.Text = Val(Text6.Text).ToString("##0.000")
	End Sub
	
	Private Sub Text1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.Enter
		' The hinted range is taken from the slope's first and last X, the same bounds btnOK_Click
		' checks.
		StatusStrip1.Items(0).Text = "落石開始X座標入力範囲  ---  " & mDraw.X1(1).ToString("###0.000") & " ～ " & mDraw.X1(mDraw.NP).ToString("###0.000") & " (m)"
	End Sub
	Private Sub Text2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text2.Enter
		StatusStrip1.Items(0).Text = "落下高入力範囲  ---  0.000 ～ 10.000 (m)"
	End Sub
	Private Sub Text5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text5.Enter
		StatusStrip1.Items(0).Text = "初速度(水平)入力範囲  ---  0.000 ～ 10.000 (m/s)"
	End Sub
	Private Sub Text6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text6.Enter
		StatusStrip1.Items(0).Text = "初速度(垂直)入力範囲  ---  0.000 ～ 10.000 (m/s)"
	End Sub
	''' <summary>
	''' The hint follows the current mode, matching the radius or weight bound applied on OK.
	''' </summary>
	Private Sub Text3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text3.Enter
		If mSimulation.Opt56 Then
			StatusStrip1.Items(0).Text = "落石半径入力範囲  ---  0.100 ～ 2.500 (m)"
		Else
			StatusStrip1.Items(0).Text = "落石重量入力範囲  ---  0.100 ～ 1000.000 (KN)"
		End If
	End Sub
	Private Sub Text4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text4.Enter
		StatusStrip1.Items(0).Text = "落石密度入力範囲  ---  1.000 ～ 30.000 (KN/m3)"
	End Sub

	''' <summary>
	''' The KeyPress handlers accept only digits, backspace and one decimal point; all other keys,
	''' including a minus sign, are dropped, so typed values cannot be negative. Enter moves focus
	''' to the next field instead of submitting.
	''' </summary>
	Private Sub Text1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			Case ControlChars.Cr
				e.Handled = True
				Text2.Select()
				Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
			' A second point is refused unless the current selection contains the existing point,
			' because typing replaces the selection.
			Case "."c
				StrData = CType(sender, System.Windows.Forms.TextBox).Text
				If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
					selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
					dotpos = selectStrData.IndexOf("."c)
					If dotpos <> -1 Then
						Exit Sub
					End If
				End If
				dotpos = StrData.IndexOf("."c)
				If dotpos <> -1 Then
					Beep()
					e.Handled = True
					Exit Sub
				End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub
	
	
	Private Sub Text2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text2.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			' Enter skips the velocity boxes when the height is zero, since they are disabled in
			' that case.
			Case ControlChars.Cr
				e.Handled = True
				If CDbl(Val(Text2.Text)) = 0 Then
					Text3.Select()
				ElseIf CDbl(Val(Text2.Text)) > 0 Then 
					Text5.Select()
				End If
				Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
			Case "."c
				StrData = CType(sender, System.Windows.Forms.TextBox).Text
				If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
					selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
					dotpos = selectStrData.IndexOf("."c)
					If dotpos <> -1 Then
						Exit Sub
					End If
				End If
				dotpos = StrData.IndexOf("."c)
				If dotpos <> -1 Then
					Beep()
					e.Handled = True
					Exit Sub
				End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub
	''' <summary>
	''' Enter chain: Text3 moves to Text4, Text4 moves to the OK button, and Text5 and Text6 lead on
	''' to the size fields.
	''' </summary>
	Private Sub Text3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text3.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			Case ControlChars.Cr
				e.Handled = True
				Text4.Select()

				Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
			Case "."c
				StrData = CType(sender, System.Windows.Forms.TextBox).Text
				If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
					selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
					dotpos = selectStrData.IndexOf("."c)
					If dotpos <> -1 Then
						Exit Sub
					End If
				End If
				dotpos = StrData.IndexOf("."c)
				If dotpos <> -1 Then
					Beep()
					e.Handled = True
					Exit Sub
				End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub
	
	Private Sub Text4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text4.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			Case ControlChars.Cr
				e.Handled = True
				Me.btnOK.Select()
                Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
			Case "."c
				StrData = CType(sender, System.Windows.Forms.TextBox).Text
				If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
					selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
					dotpos = selectStrData.IndexOf("."c)
					If dotpos <> -1 Then
						Exit Sub
					End If
				End If
				dotpos = StrData.IndexOf("."c)
				If dotpos <> -1 Then
					Beep()
					e.Handled = True
					Exit Sub
				End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub
	Private Sub Text5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text5.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			Case ControlChars.Cr
				e.Handled = True
				Text6.Select()
				Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
            Case "."c
                StrData = CType(sender, System.Windows.Forms.TextBox).Text
                If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
                    selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
                    dotpos = selectStrData.IndexOf("."c)
                    If dotpos <> -1 Then
                        Exit Sub
                    End If
                End If
                dotpos = StrData.IndexOf("."c)
                If dotpos <> -1 Then
                    Beep()
                    e.Handled = True
                    Exit Sub
                End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub
	Private Sub Text6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text6.KeyPress
		Dim StrData As String
		Dim selectStrData As String
		Dim dotpos As Integer
		Select Case e.KeyChar
			Case ControlChars.Cr
				e.Handled = True
				' After the vertical velocity, focus jumps back to the size field Text3, so the
				' velocities are entered between height and size.
				Text3.Select()
				Exit Sub
			Case ControlChars.Back, "0"c To "9"c
				Exit Sub
			Case "."c
				StrData = CType(sender, System.Windows.Forms.TextBox).Text
				If CType(sender, System.Windows.Forms.TextBox).SelectionLength <> 0 Then
					selectStrData = StrData.Substring(CType(sender, System.Windows.Forms.TextBox).SelectionStart, CType(sender, System.Windows.Forms.TextBox).SelectionLength)
					dotpos = selectStrData.IndexOf("."c)
					If dotpos <> -1 Then
						Exit Sub
					End If
				End If
				dotpos = StrData.IndexOf("."c)
				If dotpos <> -1 Then
					Beep()
					e.Handled = True
					Exit Sub
				End If
			Case Else
				e.Handled = True
				Exit Sub
		End Select
	End Sub


End Class
