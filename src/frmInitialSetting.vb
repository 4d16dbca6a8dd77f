Option Strict Off
Option Explicit On
''' <summary>
''' This dialog edits the initial settings (the Evlatia2 block): the report name, title and comment,
''' Φmax, Vmin and αk. The values are written only when OK passes every check.
''' </summary>
Public Class frmInitialSetting

	Private Sub frmInitialSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Opacity = 100

		Text1.Text = mDraw.strDataName
		Text2.Text = mDraw.strTitle
		Text3.Text = mDraw.strComment
		Text4.Text = mDraw.MaxFlyAngle.ToString()
		Text5.Text = mDraw.VVmin.ToString()
		Text6.Text = mDraw.Ak.ToString()

		Dim StrHelpPath As String
		StrHelpPath = My.Application.Info.DirectoryPath
		If StrHelpPath.Substring(StrHelpPath.Length - 1, 1) <> mInitial.m_strPathSeparatorChar Then StrHelpPath += mInitial.m_strPathSeparatorChar
		HelpProvider1.HelpNamespace = StrHelpPath & "Evlatia.chm"
		' The topic ids of this dialog are not known, so F1 opens the contents.
		HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
	End Sub

	Private Sub frmInitialSetting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		Refresh()
		Text1.Select()
	End Sub

	Private Sub frmInitialSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		mDraw.DoOpacity(Me)
	End Sub

	Private Sub Frame1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
		mDraw.GroupBoxDraw3DStyle(Frame1, e.Graphics)
	End Sub
	Private Sub Frame2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame2.Paint
		mDraw.GroupBoxDraw3DStyle(Frame2, e.Graphics)
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		mDraw.DoOpacity(Me)
		Me.Close()
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim FlyAngle As Single
		Dim Vmin As Single
		Dim AkIn As Single
		Dim result As System.Windows.Forms.DialogResult

		' Val reads only the leading number, so an empty box gives 0.
		FlyAngle = CSng(Val(Text4.Text))
		Vmin = CSng(Val(Text5.Text))
		AkIn = CSng(Val(Text6.Text))

		' αk divides in the flight formulas, so it must be above 0. These ranges must match the
		' status bar texts set in Text4_Enter to Text6_Enter.
		Dim BadBox As System.Windows.Forms.TextBox = Nothing
		If AkIn <= 0 Then BadBox = Text6
		If Vmin < 0 Then BadBox = Text5
		If FlyAngle < 0 Or FlyAngle >= 90 Then BadBox = Text4
		If Not BadBox Is Nothing Then
			BadBox.SelectionStart = 0
			BadBox.SelectionLength = Len(BadBox.Text)
			BadBox.Select()
			Beep()
			MessageBox.Show("初期設定の値が適切ではありません。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		'計算結果があるときに計算条件が変更されたなら、計算結果を初期化するかどうかの選択をポップする。
		If mSimulation.Flag0 And (FlyAngle <> mDraw.MaxFlyAngle Or Vmin <> mDraw.VVmin Or AkIn <> mDraw.Ak) Then
			result = MessageBox.Show("初期設定が変更されました。" & vbNewLine & _
				"前回の計算結果をクリアします。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
			Select Case result
				Case System.Windows.Forms.DialogResult.Yes
					mDraw.DoOpacity(Me)
					mDraw.外部変数初期化()
					' The cleared trajectories are wiped from the plot by redrawing the slope, as rock does.
					If mSimulation.flg(1) = True And mSimulation.flg(2) = True Then
						mDraw.NewForm.NewForm斜面形状描画()
						mDraw.NewForm.pict.Refresh()
					End If
				Case System.Windows.Forms.DialogResult.No
					Me.Close()
					Exit Sub
			End Select
		End If

		'データの設定
		mDraw.strDataName = Text1.Text
		mDraw.strTitle = Text2.Text
		mDraw.strComment = Text3.Text
		mDraw.MaxFlyAngle = FlyAngle
		mDraw.VVmin = Vmin
		mDraw.Ak = AkIn
		mSimulation.flg(0) = True

		' The name and title are drawn into the main window as mFileOpen does after a file.
		Dim dt落石1, dt落石2 As Bitmap
		Dim g As Graphics
		Dim drawFormat As New StringFormat()
		Dim drawFont As New Font("ＭＳ Ｐゴシック", 9)
		drawFormat.Alignment = StringAlignment.Center
		drawFormat.LineAlignment = StringAlignment.Near
		With frmMain.Pic1
			dt落石1 = New Bitmap(.Width, .Height)
			If .Image IsNot Nothing Then
				.Image.Dispose()
				.Image = Nothing
			End If
			.Image = CType(dt落石1, Image)
			g = Graphics.FromImage(.Image)
			g.DrawString(mInitial.fStrCut(mDraw.strDataName, 22), drawFont, Brushes.White, New Rectangle(0, 0, .Width, .Height), drawFormat)
		End With
		With frmMain.Pic2
			dt落石2 = New Bitmap(.Width, .Height)
			If .Image IsNot Nothing Then
				.Image.Dispose()
				.Image = Nothing
			End If
			.Image = CType(dt落石2, Image)
			g = Graphics.FromImage(.Image)
			g.DrawString(mInitial.fStrCut(mDraw.strTitle, 22), drawFont, Brushes.White, New Rectangle(0, 0, .Width, .Height), drawFormat)
		End With

		With frmMain
			.Pic1R.Visible = False
			.Pic1G.Visible = True
			' Simulation start is enabled only when all four flags flg(0)..flg(3) are set.
			If mSimulation.flg(0) = True And mSimulation.flg(1) = True And mSimulation.flg(2) = True And mSimulation.flg(3) = True Then
				.Pic4D.Visible = False
				.Pic4W.Visible = True
				.mnuSimuStart.Enabled = True
			End If
		End With
		Close()
	End Sub

	Private Sub Text4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text4.Enter
		StatusStrip1.Items(0).Text = "最大飛び出し角入力範囲  ---  0.0 ～ 90.0未満 (°)"
	End Sub
	Private Sub Text5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text5.Enter
		StatusStrip1.Items(0).Text = "停止限界速度入力範囲  ---  0.000 以上 (m/s)"
	End Sub
	Private Sub Text6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text6.Enter
		StatusStrip1.Items(0).Text = "空気抵抗係数入力範囲  ---  0 より大 (1/s)"
	End Sub
End Class
