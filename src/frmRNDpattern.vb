' Edits a list of named patterns of at most 20 entries, shared with frmMain.Combo1 and the arrays
' Rnd1, Rnd2 and PatternName. On Shown the list is filled from the combo, skipping its two fixed
' entries. Adding saves the current Randm1 and Randm2 values in the arrays, and deleting shifts
' them down. OK rebuilds the combo from the list.
Option Strict Off
Option Explicit On

Public Class frmRNDpattern
    Inherits System.Windows.Forms.Form

    Private Sub 新規登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規登録.Click
        Dim ii As Integer

        ' An empty name adds nothing and only returns focus to the text box.
        If Text1.Text = "" Then GoTo Exit_Click
        ii = List1.Items.Count
        ' Stops at 20 entries, since ii is the current count.
        If ii > 19 Then
            MessageBox.Show("登録できるパターン数は、最大20パターンまでです。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        List1.Items.Add(Text1.Text)
        ' The default number Pn moves on only when the suggested default name was kept.
        If Text1.Text = "パターン" & Pn Then Pn = Pn + 1
        ' The arrays are 1-based: the new entry's slot equals the new count, so the first entry
        ' goes in slot 1.
        ii = List1.Items.Count
        Rnd1(ii) = Randm1
        Rnd2(ii) = Randm2
        PatternName(ii) = Text1.Text
        Text1.Text = ""

Exit_Click:
        Text1.Select()

    End Sub

    Private Sub 削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除.Click
        Dim ii As Integer

        If List1.SelectedIndex = -1 Then Exit Sub
        ' List index s is slot s+1, so later slots move down one. For example, with 3 entries,
        ' deleting index 0 copies slots 2 and 3 into 1 and 2.
        For ii = List1.SelectedIndex + 1 To List1.Items.Count - 1
            Rnd1(ii) = Rnd1(ii + 1)
            Rnd2(ii) = Rnd2(ii + 1)
            PatternName(ii) = PatternName(ii + 1)
        Next ii
        ' Clears the old last slot, which is now unused.
        Rnd1(List1.Items.Count) = 0
        Rnd2(List1.Items.Count) = 0
        PatternName(List1.Items.Count) = ""
        List1.Items.RemoveAt(List1.SelectedIndex)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer

        DoOpacity(Me)
        With frmMain.Combo1
            .Items.Clear()
            .Items.Add("新規パターン")
            .Items.Add("前回パターン")
            If List1.Items.Count > 0 Then
                ' List entries go after the two fixed entries, in the same order.
                For i = 0 To List1.Items.Count - 1
                    .Items.Add(List1.Items.Item(i).ToString)
                Next i
            End If
            .SelectedIndex = 0
        End With
        Me.Close()

    End Sub

    Private Sub frmRNDpattern_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DoOpacity(Me)

    End Sub

    Private Sub frmRNDpattern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strPath As String

        Me.Opacity = 100

        strPath = My.Application.Info.DirectoryPath
        ' Adds a separator only when the folder path lacks a trailing one.
        If strPath.Substring(strPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            strPath = strPath & m_strPathSeparatorChar
        End If
        'ヘルプ用ファイルの設定
        HelpProvider1.HelpNamespace = strPath & "Evlatia.chm"
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        'ヘルプキーワードの設定
        HelpProvider1.SetHelpKeyword(Me, "15")

    End Sub

    Private Sub frmRNDpattern_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim i As Integer

        Me.Refresh()

        With frmMain.Combo1
            ' Index 0 and 1 of the combo are the fixed entries, so pattern names start at 2.
            If .Items.Count >= 2 Then
                List1.Items.Clear()
                For i = 2 To .Items.Count - 1
                    List1.Items.Add(frmMain.Combo1.Items.Item(i).ToString)
                Next i
            End If
        End With

        Text1.Text = "パターン" & Pn
        Text1.SelectAll()
        Text1.Select()

    End Sub

    Private Sub Text1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter (13) is swallowed so the single-line box ignores it.
        If KeyAscii = 13 Then e.Handled = True

    End Sub
End Class
