' Lets the user pick a drawing scale and four output switches, then passes them to DXF. Load fills
' the combo box and restores the check boxes from the shared values DXFComboDataIndex and ch1 to
' ch4. Once Shown has run, the check box handlers write the user's changes back to ch1 to ch4. The
' output button maps the chosen index to a scale number, calls DXF and closes. Because the chosen
' index is stored back into DXFComboDataIndex, the next opening of the form starts on the same
' scale.
Option Explicit On

Public Class frmDXFoutput

    '初回のFormShownを検出するフラグ
    Private FlagFormShown As Boolean

    ''' <summary>
    ''' Closes without calling DXF and without saving the combo index, but check box changes already
    ''' written to ch1 to ch4 stay in place.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click
        '終了ボタンが押されたとき

        Call DoOpacity(Me)
        '終了
        Me.Close()

    End Sub

    Private Sub btnDFFoutput_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles btnDFFoutput.Click

        Dim DXFComboData As Integer

        ' DoOpacity runs here and runs again from FormClosing when Close is called below.
        Call DoOpacity(Me)
        '縮尺
        DXFComboDataIndex = Combo1.SelectedIndex

        ' Each case follows the item order added in Load, so index 1 ("200") passes 200. Index 0
        ' ("100") and index -1 (nothing selected) both fall to Case Else and pass 100. Selecting
        ' "1000", which is index 7, passes 1000.
        Select Case DXFComboDataIndex

            Case 1
                DXFComboData = 200
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 2
                DXFComboData = 250
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 3
                DXFComboData = 300
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 4
                DXFComboData = 400
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 5
                DXFComboData = 500
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 6
                DXFComboData = 600
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 7
                DXFComboData = 1000
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case 8
                DXFComboData = 2000
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

            Case Else
                DXFComboData = 100
                DXF(DXFComboData, ch1, ch2, ch3, ch4)

        End Select

        '終了
        Me.Close()

    End Sub

    Private Sub DXFoutput_FormClosing(ByVal sender As System.Object, _
                                      ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing
        ' Runs on every close path, including the Close calls in both button handlers, which have
        ' each already called DoOpacity once.
        Call DoOpacity(Me)
    End Sub

    Private Sub DXFoutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        '不透過
        Me.Opacity = 100
        '初回Shownフラグを初期化
        FlagFormShown = False

        'フラグ初期化
        FlagComboClick = False
        '縮尺の設定
        With Combo1
            '項目クリア
            .Items.Clear()
            '項目追加
            .Items.Add("100")
            .Items.Add("200")
            .Items.Add("250")
            .Items.Add("300")
            .Items.Add("400")
            .Items.Add("500")
            .Items.Add("600")
            .Items.Add("1000")
            .Items.Add("2000")
            ' Restores the index saved by the output button, so the item order here must stay in
            ' step with the Select Case in btnDFFoutput_Click.
            .SelectedIndex = DXFComboDataIndex
        End With
        'フラグ初期化解除
        FlagComboClick = True


        '出力項目チェックの状態設定
        If ch1 = 1 Then
            ' Setting Checked raises CheckedChanged, but FlagFormShown is still False, so those
            ' handlers leave ch1 to ch4 untouched.
            Check1.Checked = True
        Else
            Check1.Checked = False
        End If

        If ch2 = 1 Then
            Check2.Checked = True
        Else
            Check2.Checked = False
        End If

        If ch3 = 1 Then
            Check3.Checked = True
        Else
            Check3.Checked = False
        End If

        If ch4 = 1 Then
            Check4.Checked = True
        Else
            Check4.Checked = False
        End If

        'Helpファイル
        Dim HelpPath As String
        'アプリケーションのパスを取得する
        HelpPath = My.Application.Info.DirectoryPath
        ' Appends the separator only when the directory path lacks a trailing one, so the help
        ' file name joins onto it correctly.
        If HelpPath.Substring(HelpPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            '最後が\で終わっていない場合は\を追加する
            HelpPath = HelpPath & m_strPathSeparatorChar
        End If

        HelpProvider1.HelpNamespace = HelpPath & "Evlatia.chm"
        '基本設定
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        ' With TopicId navigation, this keyword is read as a topic ID inside Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "5")


    End Sub

    Private Sub DXFoutput_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Shown

        ' From here on the check box handlers copy user changes into ch1 to ch4, while changes
        ' made during Load are ignored.
        FlagFormShown = True

        Me.Refresh()


    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        ' Load checks the box only when ch1 is exactly 1, and this handler writes only 1 or 0.
        If Not FlagFormShown Then Exit Sub
        With CType(sender, CheckBox)
            If .Checked Then
                'チェックボックスがチェックされた時の処理
                ch1 = 1
            Else
                'チェックボックスのチェックが外された時の処理
                ch1 = 0
            End If
        End With
    End Sub

    Private Sub Check2_CheckedChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Check2.CheckedChanged
        If Not FlagFormShown Then Exit Sub
        With CType(sender, CheckBox)
            If .Checked Then
                'チェックボックスがチェックされた時の処理
                ch2 = 1
            Else
                'チェックボックスのチェックが外された時の処理
                ch2 = 0
            End If
        End With

    End Sub

    Private Sub Check3_CheckedChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Check3.CheckedChanged
        If Not FlagFormShown Then Exit Sub
        With CType(sender, CheckBox)
            If .Checked Then
                'チェックボックスがチェックされた時の処理
                ch3 = 1
            Else
                'チェックボックスのチェックが外された時の処理
                ch3 = 0
            End If
        End With



    End Sub

    Private Sub Check4_CheckedChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Check4.CheckedChanged
        If Not FlagFormShown Then Exit Sub
        With CType(sender, CheckBox)
            If .Checked Then
                'チェックボックスがチェックされた時の処理
                ch4 = 1
            Else
                'チェックボックスのチェックが外された時の処理
                ch4 = 0
            End If
        End With

    End Sub

    Private Sub Frame1_Paint(ByVal sender As Object, _
                             ByVal e As PaintEventArgs) Handles Frame1.Paint

        ' Drawing of the group box is handed to GroupBoxDraw3DStyle with this paint event's
        ' Graphics.
        Call GroupBoxDraw3DStyle(Frame1, e.Graphics)

    End Sub
End Class
