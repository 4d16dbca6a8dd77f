' Shows a help-linked dialog that has only a close button. Load points HelpProvider1 at
' Evlatia.chm in the application directory and adds a trailing separator when one is needed. Shown
' forces a repaint. DoOpacity runs both from the button and from FormClosing, so closing with the
' button calls it twice.
Imports System.Environment
Public Class DVtable

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Call DoOpacity(Me)
        Me.Close()
    End Sub

    Private Sub DVtable_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call DoOpacity(Me)
    End Sub

    Private Sub DVtable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Opacity = 100

        With My.Application
            Dim lpath As String
            lpath = .Info.DirectoryPath
            If lpath.Substring(lpath.Length - 1, 1) <> m_strPathSeparatorChar Then lpath = lpath & m_strPathSeparatorChar
            HelpProvider1.HelpNamespace = lpath & "Evlatia.chm"
        End With
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        ' F1 on this dialog opens topic id 4 of Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "4")
    End Sub

    Private Sub DVtable_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub
End Class
