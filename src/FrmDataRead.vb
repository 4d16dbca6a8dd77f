Public Class frmDataRead
    Public Sub New()
        InitializeComponent()
        ' Wired here instead of with Handles; also adding Handles to the handler would run it
        ' twice per click.
        AddHandler ファイル読込.Click, AddressOf ファイル読込_Click
    End Sub

    Private Sub frmDataRead_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        DoOpacity(Me)

    End Sub

    Private Sub frmDataRead_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strHelpPath As String

        Me.Opacity = 100

        strHelpPath = My.Application.Info.DirectoryPath

        '最後の文字がｂミリでなければ追加
        If strHelpPath.Substring(strHelpPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            strHelpPath = strHelpPath & m_strPathSeparatorChar
        End If

        ' The help file is looked up beside the executable.
        HelpProvider1.HelpNamespace = strHelpPath & "Evlatia.chm"
        

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        ' With TopicId navigation, F1 on this form opens topic 2 of Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "2")

    End Sub

    Private Sub frmDataRead_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Refresh()
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        DoOpacity(Me)
        Me.Close()

    End Sub

    Private Sub Frame1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
        GroupBoxDraw3DStyle(Frame1, e.Graphics)
    End Sub
End Class
