Option Strict Off
Option Explicit On
''' <summary>
''' This dialog edits the analysis settings (the Evlatia7 block). The values are written only when
''' OK passes the check; then sngDV, the jump-height/energy envelope and an open table follow them.
''' </summary>
Public Class frmAnalysisSetting

	''' <summary>
	''' One-sided standard normal quantiles of the Combo1 entries 75, 80, 85, 90, 95, 97.5 and 99 (%).
	''' Index 4 is 95 %, the default CMBListIndex, with the ProbX of mDraw.外部変数初期化.
	''' </summary>
	Private ReadOnly ProbList() As Single = {0.67449, 0.841621, 1.036433, 1.281552, 1.644853, 1.959964, 2.326348}

	Private Sub frmAnalysisSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Opacity = 100

		Select Case mSimulation.OptANL
			Case 1
				Option10.Checked = True
			Case 2
				Option11.Checked = True
			Case Else
				Option12.Checked = True
		End Select
		Combo1.SelectedIndex = Module4.CMBListIndex
		If mSimulation.Opt89 Then
			Option20.Checked = True
		Else
			Option21.Checked = True
		End If
		If mSimulation.OptD7 = 0 Then
			Option30.Checked = True
		Else
			Option31.Checked = True
		End If
		If mSimulation.Opt67 = 1 Then
			Option40.Checked = True
		Else
			Option41.Checked = True
		End If
		Text1.Text = Module4.histDiv.ToString()
		Text1.Enabled = Option41.Checked
		If mSimulation.OptDA Then
			Option50.Checked = True
		Else
			Option51.Checked = True
		End If
		If mSimulation.OptAB Then
			Option60.Checked = True
		Else
			Option61.Checked = True
		End If
		' The test and level groups matter only when the distribution follows the normality test.
		Frame6.Enabled = Option10.Checked
		Frame7.Enabled = Option10.Checked

		Dim StrHelpPath As String
		StrHelpPath = My.Application.Info.DirectoryPath
		If StrHelpPath.Substring(StrHelpPath.Length - 1, 1) <> mInitial.m_strPathSeparatorChar Then StrHelpPath += mInitial.m_strPathSeparatorChar
		HelpProvider1.HelpNamespace = StrHelpPath & "Evlatia.chm"
		' The topic ids of this dialog are not known, so F1 opens the contents.
		HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
	End Sub

	Private Sub frmAnalysisSetting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		Refresh()
	End Sub

	Private Sub frmAnalysisSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		mDraw.DoOpacity(Me)
	End Sub

	Private Sub Frame_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint, Frame2.Paint, Frame3.Paint, Frame4.Paint, Frame5.Paint, Frame6.Paint, Frame7.Paint
		mDraw.GroupBoxDraw3DStyle(CType(sender, System.Windows.Forms.GroupBox), e.Graphics)
	End Sub

	Private Sub Option10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option10.CheckedChanged
		Frame6.Enabled = Option10.Checked
		Frame7.Enabled = Option10.Checked
	End Sub

	Private Sub Option41_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option41.CheckedChanged
		Text1.Enabled = Option41.Checked
	End Sub

	Private Sub btnDVtable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDVtable.Click
		DVtable.ShowDialog()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		mDraw.DoOpacity(Me)
		Me.Close()
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim Div As Double

		' A fixed bin count must be a whole number of 1 or more.
		Div = Val(Text1.Text)
		If Option41.Checked And (Div < 1 Or Div <> Int(Div)) Then
			Text1.SelectionStart = 0
			Text1.SelectionLength = Len(Text1.Text)
			Text1.Select()
			Beep()
			MessageBox.Show("ヒストグラム分割数が適切ではありません。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		'データの設定
		If Option10.Checked Then
			mSimulation.OptANL = 1
		ElseIf Option11.Checked Then
			mSimulation.OptANL = 2
		Else
			mSimulation.OptANL = 3
		End If
		Module4.CMBListIndex = Combo1.SelectedIndex
		Module4.strProb = Combo1.Text
		Module4.ProbX = ProbList(Combo1.SelectedIndex)
		mSimulation.Opt89 = Option20.Checked
		If Option30.Checked Then
			mSimulation.OptD7 = 0
		Else
			mSimulation.OptD7 = 1
		End If
		If Option40.Checked Then
			mSimulation.Opt67 = 1
		Else
			mSimulation.Opt67 = 0
			Module4.histDiv = CInt(Div)
		End If
		mSimulation.OptDA = Option50.Checked
		mSimulation.OptAB = Option60.Checked

		' The critical value of the normality test, as mFileOpen sets it after a file.
		If mSimulation.OptDA Then
			If mSimulation.OptAB Then
				Module4.sngDV = 5.991
			Else
				Module4.sngDV = 9.21
			End If
		Else
			If mSimulation.OptAB = True Then
				Module4.sngDV = 0.752
			Else
				Module4.sngDV = 1.035
			End If
		End If

		mDraw.DoOpacity(Me)
		' ProbX feeds the design values of the envelope, so it is computed again.
		Call Module4.跳躍量エネルギー追跡計算()
		If mDraw.IsFormShown("table") Then
			Call table.ResetFlagTabReDraw()
			Call table.テーブル画面切り替え表示()
		End If
		Me.Close()
	End Sub

	Private Sub Combo1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo1.Enter
		StatusStrip1.Items(0).Text = "信頼係数(確率値)を選択します。 (%)"
	End Sub
	Private Sub Text1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.Enter
		StatusStrip1.Items(0).Text = "ヒストグラム分割数入力範囲  ---  1 以上の整数"
	End Sub
End Class
