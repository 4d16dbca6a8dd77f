' Shows the print-preparation progress window. On load it clears the shared cancel flag
' m_FlagBreak, sets its captions and centres itself in the screen working area. Shown forces an
' immediate repaint.
Option Strict Off
Option Explicit On
Friend Class frmProgressBar
	Inherits System.Windows.Forms.Form

    Private Sub frmProgressBar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DoOpacity(Me)
    End Sub

    Private Sub frmProgressBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim x, y As Integer
        Dim wRct As System.Drawing.Rectangle

        Me.Opacity = 100

        m_FlagBreak = False '「中止」（キャンセル）信号をリセット
        Me.Text = "印刷準備中"

        Me.Label2.Text = "ページ"

        ' ウィンドウの位置を設定
        wRct = My.Computer.Screen.WorkingArea

        ' Example: a working area at Left 0 and 1920 wide, with a 400-wide form, gives x = 0 +
        ' 1520/2 = 760.
        x = wRct.Left + ((wRct.Width - Me.Width) / 2)
        y = wRct.Top + ((wRct.Height - Me.Height) / 2)

        Me.SetBounds(x, y, Me.Width, Me.Height)
    End Sub

    Private Sub frmProgressBar_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Refresh()
    End Sub

End Class
