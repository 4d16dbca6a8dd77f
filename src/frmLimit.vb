Option Strict Off
Option Explicit On

''' <summary>
''' Trial notice shown by frmPassWord's 体験版 button. Its button opens the main window; closing it
''' any other way ends the program. FlagPassWord stays False and the registry is not touched.
''' </summary>
Public Class frmLimit

	' True once 体験版を開始 was pressed, so FormClosed knows whether to end the program.
	Private FlagGoOn As Boolean

	Private Sub frmLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' 透明度変更
		Me.Opacity = 100
		FlagGoOn = False

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

		FlagGoOn = True

		mDraw.DoOpacity(CType(Me, Form))
		Me.Close()

		' モトフォーム表示
		Application.DoEvents()
		frmMain.Show()

	End Sub

	Private Sub frmLimit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

		mDraw.DoOpacity(CType(Me, Form))

	End Sub

	Private Sub frmLimit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

		' 試用せずに閉じた場合はスプラッシュも閉じてプログラムを終える
		If FlagGoOn = False Then
			FlagGoOn = True
			frmSplash.Close()
		End If

	End Sub

	Private Sub frmLimit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		Me.Refresh()
	End Sub
End Class
