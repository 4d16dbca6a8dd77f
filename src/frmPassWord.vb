' Checks an entered password against a fixed string and records the result in the current user's
' registry. A match sets mDraw.FlagPassWord and opens frmMain, while the trial button clears the
' flag and opens frmLimit.
Imports Microsoft.Win32

Public Class frmPassWord

	Private Sub frmPassWord_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

		' 透明度変更
		Me.Opacity = 100

	End Sub

	Private Sub btnUnLock_Click(sender As System.Object, e As System.EventArgs) Handles btnUnLock.Click

		' The key is opened writable because a value is written on both outcomes, and it is
		' created if absent so rk is never Nothing below.
		Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\Evlatia\Startup", True)

		' レジストリが無ければ作成
		If rk Is Nothing Then

			rk = Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\Evlatia\Startup")
		End If

		Dim str As String = Trim(TextPassWord.Text)

		If str <> String.Empty Then

			' VB Trim removes only spaces, so a trailing line break is cut here: "abc" & CrLf
			' becomes "abc", and at most one break is removed.
			If str.EndsWith(ControlChars.CrLf, StringComparison.Ordinal) Then str = str.Substring(0, str.Length - 2)
			If str.EndsWith(ControlChars.Lf, StringComparison.Ordinal) Then str = str.Substring(0, str.Length - 1)
			If str.EndsWith(ControlChars.Cr, StringComparison.Ordinal) Then str = str.Substring(0, str.Length - 1)

		End If

		' This is an ordinal, case-sensitive comparison.
		If String.Equals(str, "d51@6yhgL94q28mE3TS") Then

			MessageBox.Show("正しいパスワードです。機能制限を解除します。お買い上げありがとうこざいました。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Information)

			mDraw.FlagPassWord = True

			' パスワードを保存する
			rk.SetValue("passevlatia1", str)

			rk.Close()

			mDraw.DoOpacity(CType(Me, Form))
			Me.Close()

			' モトフォーム表示
			Application.DoEvents()
			frmMain.Show()

		Else

			' パスワードを保存する
			rk.SetValue("passevlatia1", String.Empty)

			rk.Close()

			MessageBox.Show("パスワードが違います。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			TextPassWord.Text = String.Empty
			TextPassWord.Select()

		End If


	End Sub

	Private Sub btnTrial_Click(sender As System.Object, e As System.EventArgs) Handles btnTrial.Click

		mDraw.FlagPassWord = False

		mDraw.DoOpacity(CType(Me, Form))
		Me.Close()
		' frmSplash becomes the owner of frmLimit.
		frmLimit.Show(frmSplash)

	End Sub


	Private Sub frmPassWord_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

		' This runs on every close, so after unlock or trial DoOpacity is called a second time.
		mDraw.DoOpacity(CType(Me, Form))

	End Sub

	Private Sub frmPassWord_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
		Me.Refresh()
	End Sub

	Private Sub Picture1_Click(sender As Object, e As System.EventArgs) Handles Picture1.Click

		Dim proc As System.Diagnostics.Process = New System.Diagnostics.Process()
		proc.StartInfo.FileName = "http://www.lanraren.example/"
		proc.Start()
		proc.Dispose()

	End Sub
End Class
