' Prepares the start form as a centered window without a Close command, and calls DoOpacity when
' it closes.
Partial Public Class start
    ''  ===========================================================================
    ''  名称：start_FormClosing
    ''  機能：終了時の処理
    ''  パラメータ：
    ''  特記事項：
    ''  ===========================================================================
    Private Sub start_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DoOpacity(Me)
    End Sub

    ''  ===========================================================================
    ''  名称：start_Load
    ''  機能：ロード時の処理
    ''  パラメータ：
    ''  特記事項：
    ''  ===========================================================================
    Private Sub start_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        Dim hMenu As Integer = GetSystemMenu(Me.Handle.ToInt32, False)
        ' Removing SC_CLOSE by command first shifts the remaining items, so position 5 is counted
        ' after that removal.
        Dim Ret As Integer = DeleteMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
        Ret = DeleteMenu(hMenu, 5, MF_BYPOSITION)
        DrawMenuBar(hMenu)
        Me.ProgressBar1.Value = 0
        ' Centered using frmMain's size: a 1024-wide frmMain and 400-wide form give Left 312.
        Me.Location = New Point((My.Forms.frmMain.Width - Me.Width) / 2, (My.Forms.frmMain.Height - Me.Height) / 2)
    End Sub

End Class
