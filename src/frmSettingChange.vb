' Lets the user move one check point along the ground profile and choose how its check line is
' angled, then writes the result into shared module state and the drawing geometry. On load the
' form copies the point's X and angle mode for MenuLineNO into the controls, and the combo box
' handler switches FlagTH among three modes. OK validates the X against limits set by the
' neighbouring points and validates the angle. It then finds the ground segment under the point
' and updates LineTH, L, Xck, Yck and tXck together with the EHtable line and label positions.
' Key-press and leave handlers limit both text boxes to unsigned decimals and reformat them.
Option Strict Off
Option Explicit On
Public Class frmSettingChange

    Private FlagFormShown As Boolean   'Form_Shown イベントにより formが表示されたかどうかのフラグ
    ''' <summary>
    ''' Stays False while Load fills Combo1, so that setting SelectedIndex there does not run the
    ''' change handler, which would overwrite FlagTH and reset txtAngle.
    ''' </summary>
    Private FlagComboClick As Boolean

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing here leaves LineTH, Xck and EHtable unchanged, but a combo change made while the
        ' form was open has already written FlagTH(MenuLineNO). Me.Close raises FormClosing, which
        ' calls DoOpacity a second time.
        Call DoOpacity(Me)
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim j, t1 As Integer
        Dim Beta, SlopeAngle, Xk1 As Single
        Dim Yp, YY, XS As Single
        Dim m_Message As String = String.Empty
        Dim m_InputAcceptableFlag As Boolean = True

        ' Val reads the leading number and gives 0 for empty text, so a blank box is tested as
        ' X=0.
        Xk1 = Val(txtPoint.Text)
        ' The allowed X range depends on the point number. Point 1 runs from x00+0.5 up to 0.5
        ' before point 2 when point 2 is flagged, and otherwise to X1(NP)-2. Point 2 is bounded
        ' below by point 1 and above by point 3 or by X1(NP)-2. Point 3 runs from point 2 to
        ' X1(NP)-2. For example, x00=0 with point 2 at X=20 allows 0.50 to 19.50 for point 1. Both
        ' ends are inclusive, and txtPoint_Enter shows the same limits, so the two must change
        ' together.
        If LineNO(MenuLineNO) = 1 Then
            If FlagtestLine(tLineNO(2)) = True Then
                If Xk1 < x00 + 0.5 Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (CSng(x00) + 0.5).ToString("###0.00") & "=< X <=" & (Xck(tLineNO(2)) - 0.5).ToString("###0.00") & "の範囲の値を入力してください。"
                ElseIf Xk1 > (Xck(tLineNO(2)) - 0.5) Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (CSng(x00) + 0.5).ToString("###0.00") & "=< X <=" & (Xck(tLineNO(2)) - 0.5).ToString("###0.00") & "の範囲の値を入力してください。"
                End If

            Else

                If Xk1 < x00 + 0.5 Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (CSng(x00) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
                ElseIf Xk1 > (X1(NP) - 2) Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (CSng(x00) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
                End If

            End If
        ElseIf LineNO(MenuLineNO) = 2 Then
            If FlagtestLine(tLineNO(3)) = True Then
                If Xk1 < Xck(tLineNO(1)) + 0.5 Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (Xck(tLineNO(1)) + 0.5).ToString("###0.00") & "=< X <=" & (Xck(tLineNO(3)) - 0.5).ToString("###0.00") & "の範囲の値を入力してください。"
                ElseIf Xk1 > (Xck(tLineNO(3)) - 0.5) Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (Xck(tLineNO(1)) + 0.5).ToString("###0.00") & "=< X <=" & (Xck(tLineNO(3)) - 0.5).ToString("###0.00") & "の範囲の値を入力してください。"
                End If
            Else
                If Xk1 < Xck(tLineNO(1)) + 0.5 Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (Xck(tLineNO(1)) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
                ElseIf Xk1 > (X1(NP) - 2) Then
                    m_InputAcceptableFlag = False
                    m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                    & (Xck(tLineNO(1)) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
                End If
            End If
        ElseIf LineNO(MenuLineNO) = 3 Then
            If Xk1 < Xck(tLineNO(2)) + 0.5 Then
                m_InputAcceptableFlag = False
                m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                & (Xck(tLineNO(2)) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
            ElseIf Xk1 > (X1(NP) - 2) Then
                m_InputAcceptableFlag = False
                m_Message = "照査点位置が適切ではありません。" & vbCrLf _
                & (Xck(tLineNO(2)) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") & "の範囲の値を入力してください。"
            End If
        End If

        ' On a failure nothing shared has been changed yet; the text is selected for retyping and
        ' the form stays open.
        If m_InputAcceptableFlag = False Then
            Beep()
            Call System.Windows.Forms.MessageBox.Show(m_Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPoint.SelectAll()
            txtPoint.Select()
            Exit Sub

        End If

        '照査線角度 
        Beta = Val(txtAngle.Text) * 3.1415926532 / 180
        ' The limit is compared in radians. 45 degrees becomes about 0.785 and is accepted, while
        ' 90 degrees is about 1.5708, which exceeds the 89.9999-degree limit, so it is rejected.
        If Beta < 0 Or Beta > 89.9999 * 3.1415926532 / 180 Then
            m_Message = "照査点角度の値が適切ではありません。"
            Beep()
            Call System.Windows.Forms.MessageBox.Show(m_Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAngle.SelectAll()
            txtAngle.Select()
            Exit Sub

        End If

        Call DoOpacity(Me)

        ' Finds the segment j that holds Xk1. A point on a shared node matches the earlier
        ' segment. j is reused in the Yp formula, so this loop must stay before it. If no segment
        ' matches, SlopeAngle stays 0.
        For j = 1 To NP - 1
            ' If the loop finishes without Exit For, j ends at NP, and that value is what the
            ' Y1(j) and X1(j) terms below then use.
            If Xk1 >= x(j) And Xk1 <= x(j + 1) Then
                SlopeAngle = Koubai(j)
                Exit For
            End If
        Next

        With EHtable
            ' FlagTH modes follow the Combo1 item order: 0 uses the ground angle SlopeAngle, 1 is
            ' vertical (0), 2 is the entered Beta. L is the h1 entry at the point's share of
            ' X1(NP), plus 2. For example, Xk1=25, X1(NP)=50, mp=100 gives t1=50. t1 is clamped to
            ' the last index of h1.
            Select Case FlagTH(MenuLineNO)
                Case 0
                    LineTH(MenuLineNO) = SlopeAngle
                    t1 = Int(Xk1 / X1(NP) * mp)
                    If t1 > GetUbound(h1, 0) Then t1 = GetUbound(h1, 0)
                    L(MenuLineNO) = h1(t1) + 2
                Case 1

                    LineTH(MenuLineNO) = 0
                    t1 = Int(Xk1 / X1(NP) * mp)
                    If t1 > GetUbound(h1, 0) Then t1 = GetUbound(h1, 0)
                    L(MenuLineNO) = h1(t1) + 2
                Case 2
                    LineTH(MenuLineNO) = Beta

                    ' Only mode 2 also hands Beta to mDraw.
                    mDraw.Beta = Beta
                    t1 = Int(Xk1 / X1(NP) * mp)
                    If t1 > GetUbound(h1, 0) Then t1 = GetUbound(h1, 0)
                    L(MenuLineNO) = h1(t1) + 2
            End Select

            ' XS and YY convert the model point to drawing coordinates: offset by SmallX and
            ' SmallY, scaled by scaxy, then placed from XX1org and YY1org. Y is flipped by
            ' subtracting from YY1org.
            XS = XX1org + (Xk1 - SmallX) * scaxy
            ' Yp starts from H0 - Y1(j) at the segment start and adds tan(SlopeAngle) times the
            ' horizontal distance into the segment. A 0.1 rad slope at 5 m in adds about 0.50.
            Yp = H0 - Y1(j) + Math.Tan(SlopeAngle) * (Xk1 - X1(j))
            YY = YY1org - (H0 - Yp - SmallY) * scaxy

            Select Case FlagTH(1)
                Case 0
                    '===【「斜面法線方向」の場合】==================================================================
                Case 1
                    '====【「鉛直方向」の場合】==================================================================
                Case 2
                    '===【角度指定の場合】==================================================================
            End Select

            ' Each point owns three entries in Line1 and LineInfo, at 3*MenuLineNO through
            ' 3*MenuLineNO+2, so MenuLineNO=1 uses indices 3, 4 and 5. Only the X ends of the
            ' first two lines move here, and their Y values are kept.
            .Line1(3 * MenuLineNO + 0).X1 = XS
            .Line1(3 * MenuLineNO + 0).X2 = XS
            .Line1(3 * MenuLineNO + 1).X1 = XS
            .Line1(3 * MenuLineNO + 1).X2 = XS

            With .Line1(3 * MenuLineNO + 2)
                .X1 = XS
                .Y1 = YY
                ' The third line starts at the point, is L(MenuLineNO)*scaxy long and is tilted
                ' LineTH from vertical: sin gives the X run and cos the rise. With LineTH=0, L=10
                ' and scaxy=2, it goes straight up to YY-20.
                .X2 = XS + L(MenuLineNO) * Math.Sin(LineTH(MenuLineNO)) * scaxy
                .Y2 = YY - L(MenuLineNO) * Math.Cos(LineTH(MenuLineNO)) * scaxy
            End With

            ' The three labels sit LW+3 left of the point, starting 7 below it and stacked LH
            ' apart.
            .LineInfo(3 * MenuLineNO + 0).X1 = XS - (.LW + 3)
            .LineInfo(3 * MenuLineNO + 0).Y1 = YY + 7
            .LineInfo(3 * MenuLineNO + 1).X1 = XS - (.LW + 3)
            .LineInfo(3 * MenuLineNO + 1).Y1 = YY + 7 + .LH
            .LineInfo(3 * MenuLineNO + 2).X1 = XS - (.LW + 3)
            .LineInfo(3 * MenuLineNO + 2).Y1 = YY + 7 + .LH * 2

            .LineInfo(3 * MenuLineNO + 0).Text = "NO." & LineNO(MenuLineNO)
            .LineInfo(3 * MenuLineNO + 1).Text = "X=" & Xk1.ToString("##0.00")
            ' LineTH is held in radians, so it is converted back to degrees for the label. In mode
            ' 0 the label shows the ground slope angle.
            .LineInfo(3 * MenuLineNO + 2).Text = "θ=" & (LineTH(MenuLineNO) * 180 / 3.1415926532).ToString("##0.00")

            ' Xck must be written before tXck is refreshed, because tXck copies Xck through the
            ' tLineNO mapping and would otherwise keep the old X.
            Xck(MenuLineNO) = Xk1
            Yck(MenuLineNO) = Yp
            tXck(1) = Xck(tLineNO(1))
            tXck(2) = Xck(tLineNO(2))
            tXck(3) = Xck(tLineNO(3))
        End With

        Me.Close()
    End Sub

    Private Sub frmSettingChange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call DoOpacity(Me)
    End Sub

    Private Sub frmSettingChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const ACCESS_HELP1 As String = "Evlatia.chm"
        Dim HelpPath As String
        Me.Opacity = 100

        FlagFormShown = False
        FlagComboClick = False


        ' The point's X and mode come from the shared arrays at MenuLineNO, so MenuLineNO must be
        ' set before the form loads.
        txtPoint.Text = Xck(MenuLineNO).ToString("##0.00")
        Label12.Text = "照査点　NO." & LineNO(MenuLineNO)

        With Combo1

            .Items.Clear()

            '追加した項目の順を記録。後の項目操作では、この順で項目操作を行う
            .Items.Add("斜面法線方向")
            .Items.Add("鉛直方向")
            .Items.Add("角度指定")

            ' FlagComboClick is still False here, so this assignment does not reach the change
            ' handler's body.
            .SelectedIndex = FlagTH(MenuLineNO)
        End With

        ' This layout mirrors Combo1_SelectedIndexChanged, except that mode 2 here fills txtAngle
        ' with the stored angle in degrees instead of 0.00.
        Select Case FlagTH(MenuLineNO)
            Case 0
                '===【「斜面法線方向」の場合】==================================================================
                txtAngle.Visible = False
                Label3.Visible = False
                Label11.Visible = True
                Label11.Text = "地盤面に垂直"
                btnOK.Select()

            Case 1
                '====【「鉛直方向」の場合】==================================================================
                txtAngle.Visible = False
                Label3.Visible = False
                Label11.Visible = True
                Label11.Text = " 0.0 (°)"
                btnOK.Select()
            Case 2
                '===【角度指定の場合】==================================================================
                txtAngle.Visible = True
                Label3.Visible = True
                Label11.Visible = False
                txtAngle.Text = (LineTH(MenuLineNO) * 180 / 3.1415926532).ToString("##0.00")
                txtAngle.SelectAll()
                txtAngle.Select()
        End Select
        FlagComboClick = True

        HelpPath = My.Application.Info.DirectoryPath
        ' The separator is added only when the application path does not already end with it, so
        ' the file name is joined exactly once.
        If HelpPath.Substring(HelpPath.Length - 1, 1) <> m_strPathSeparatorChar Then
            HelpPath = HelpPath & m_strPathSeparatorChar
        End If

        ' ヘルプファイル名
        HelpProvider1.HelpNamespace = HelpPath & ACCESS_HELP1
        ' The form and both text boxes open the same help topic id.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(Me, "17")

        HelpProvider1.SetHelpNavigator(txtPoint, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(txtPoint, "17")

        HelpProvider1.SetHelpNavigator(txtAngle, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(txtAngle, "17")

    End Sub

    Private Sub frmSettingChange_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Load resets this to False, and it becomes True only once the form is on screen.
        FlagFormShown = True
        Me.Refresh()

    End Sub


    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        Dim Number As Integer
        ' Returns at once while Load is still filling the combo box.
        If FlagComboClick = False Then Return

        Number = Combo1.SelectedIndex
        ' The index follows the Add order in Load and is stored straight into FlagTH(MenuLineNO),
        ' so Load and btnOK_Click use the same numbering. The mode is saved immediately, before OK
        ' is pressed.
        Select Case Number
            Case 0
                '===【「斜面法線方向」の場合】==================================================================
                txtAngle.Visible = False
                Label3.Visible = False
                Label11.Visible = True
                Label11.Text = "地盤面に垂直"
                FlagTH(MenuLineNO) = 0
                btnOK.Select()

            Case 1
                '====【「鉛直方向」の場合】==================================================================
                txtAngle.Visible = False
                Label3.Visible = False
                Label11.Visible = True
                Label11.Text = "0.00 (°)"
                FlagTH(MenuLineNO) = 1
                btnOK.Select()

            Case 2
                '===【角度指定の場合】==================================================================
                Label3.Visible = True
                Label11.Visible = False
                txtAngle.Visible = True
                ' Switching to mode 2 always starts the angle at 0.00 rather than at the previous
                ' LineTH.
                txtAngle.Text = "0.00"
                txtAngle.SelectAll()
                txtAngle.Select()
                FlagTH(MenuLineNO) = 2
        End Select

    End Sub

    Private Sub txtAngle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAngle.Enter
        ' The status text shows the same degree limits that btnOK_Click enforces.
        StatusStrip1.Items(0).Text = "照査線角度入力範囲  --- " + " 0.0000 ～ 89.9999 (度)"
    End Sub

    Private Sub txtPoint_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPoint.Enter
        ' Shows the X limits that btnOK_Click enforces for this point number. Point 3 has no flag
        ' test because its upper end is always X1(NP)-2.
        If LineNO(MenuLineNO) = 1 Then
            If FlagtestLine(tLineNO(2)) = True Then
                StatusStrip1.Items(0).Text = "NO.1" + " 照査点位置入力範囲  ---  " + (CSng(x00) + 0.5).ToString("###0.00") + " ～ " + (Xck(tLineNO(2)) - 0.5).ToString("###0.00") + " (m)"
            Else
                StatusStrip1.Items(0).Text = "NO.1" + " 照査点位置入力範囲  ---  " + (CSng(x00) + 0.5).ToString("###0.00") + " ～ " + (X1(NP) - 2).ToString("###0.00") + " (m)"
            End If
        ElseIf LineNO(MenuLineNO) = 2 Then
            If FlagtestLine(tLineNO(3)) = True Then
                StatusStrip1.Items(0).Text = "NO.2" + " 照査点位置入力範囲  ---  " + (Xck(tLineNO(1)) + 0.5).ToString("###0.00") + " ～ " + (Xck(tLineNO(3)) - 0.5).ToString("###0.00") + " (m)"
            Else
                StatusStrip1.Items(0).Text = "NO.2" + " 照査点位置入力範囲  ---  " + (Xck(tLineNO(1)) + 0.5).ToString("###0.00") + " ～ " + (X1(NP) - 2).ToString("###0.00") + " (m)"
            End If
        ElseIf LineNO(MenuLineNO) = 3 Then
            StatusStrip1.Items(0).Text = "NO.3" + " 照査点位置入力範囲  ---  " + (Xck(tLineNO(2)) + 0.5).ToString("###0.00") + " ～ " + (X1(NP) - 2).ToString("###0.00") + " (m)"
        End If

    End Sub

    Private Sub txtAngle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAngle.KeyPress

        Dim indexofpoint As Integer  '入力小数点位置
        Dim StrSelect As String
        Dim str0 As String

        ' Only digits, Backspace and a single dot pass. Return and every other key, including
        ' minus and comma, are discarded, so the box can only hold unsigned decimals.
        Select Case e.KeyChar

            Case ChrW(Keys.Return)
                '改行では処理を行わない
                e.Handled() = True
            Case ChrW(Keys.Back)
                '削除キー
            Case ChrW(Keys.D0) To ChrW(Keys.D9)
                '数字キーは処理を行う
            Case "."c
                '「.」の処理
                '「.」が入力されたらテキストボックス上に２個目の「.」が入力されていないかチェック。
                str0 = CType(sender, TextBox).Text  '入力前の値 
                '選択されている文字列があれば取り出す
                If CType(sender, TextBox).SelectionLength <> 0 Then
                    ' A dot inside the selection will be overwritten, so a new dot is allowed.
                    ' With 12.5 and .5 selected, typing a dot gives 12.
                    StrSelect = str0.Substring(CType(sender, TextBox).SelectionStart, CType(sender, TextBox).SelectionLength)
                    '選択範囲に小数点があれば終了する（小数点は置き換えることになるので）
                    indexofpoint = StrSelect.IndexOf("."c)
                    If indexofpoint <> -1 Then
                        Exit Sub
                    End If
                End If
                '入力済の文字列に小数点があるか
                indexofpoint = str0.IndexOf("."c)
                'indexofpointは小数点位置。-1なら小数点がない。
                If indexofpoint <> -1 Then
                    '小数点が複数ある場合は阻止

                    Beep()
                    ' With 12.5 and nothing selected, a second dot is blocked with a beep.
                    e.Handled() = True
                End If
            Case Else
                '値を無効にする場合
                e.Handled() = True
        End Select

    End Sub

    Private Sub txtPoint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPoint.KeyPress

        Dim indexofpoint As Integer  '入力小数点位置
        Dim StrSelect As String
        Dim str0 As String

        ' This is the same filter as txtAngle_KeyPress, so X positions are unsigned as well.
        Select Case e.KeyChar

            Case ChrW(Keys.Return)
                '改行では処理を行わない
                e.Handled() = True
            Case ChrW(Keys.Back)
                '削除キー
            Case ChrW(Keys.D0) To ChrW(Keys.D9)
                '数字キーは処理を行う
            Case "."c
                '「.」の処理
                '「.」が入力されたらテキストボックス上に２個目の「.」が入力されていないかチェック。
                str0 = CType(sender, TextBox).Text  '入力前の値 
                '選択されている文字列があれば取り出す
                If CType(sender, TextBox).SelectionLength <> 0 Then
                    StrSelect = str0.Substring(CType(sender, TextBox).SelectionStart, CType(sender, TextBox).SelectionLength)
                    '選択範囲に小数点があれば終了する（小数点は置き換えることになるので）
                    indexofpoint = StrSelect.IndexOf("."c)
                    If indexofpoint <> -1 Then
                        Exit Sub
                    End If
                End If
                '入力済の文字列に小数点があるか
                indexofpoint = str0.IndexOf("."c)
                'indexofpointは小数点位置。-1なら小数点がない。
                If indexofpoint <> -1 Then
                    '小数点が複数ある場合は阻止
                    Beep()
                    e.Handled() = True
                End If
            Case Else
                '値を無効にする場合
                e.Handled() = True
        End Select

    End Sub

    ''' <summary>
    ''' Rewrites the text through Val with two decimals, so 3. becomes 3.00 and an emptied box
    ''' becomes 0.00.
    ''' </summary>
    Private Sub txtAngle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAngle.Leave
        '値のフォーマット
        CType(sender, TextBox).Text = CStr(Val(CType(sender, TextBox).Text).ToString("###0.00"))
    End Sub

    ''' <summary>
    ''' Uses four decimals: 12.345678 becomes 12.3457, and an emptied box becomes 0.0000.
    ''' </summary>
    Private Sub txtPoint_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPoint.Leave
        '値のフォーマット
        CType(sender, TextBox).Text = CStr(Val(CType(sender, TextBox).Text).ToString("###0.0000"))
    End Sub

End Class
