''' <summary>
''' A dialog that edits the four print margins and shows the current paper orientation, both held in
''' module-level fields. On load, the four margin text boxes are gathered into an array indexed
''' left, top, right, bottom. Each box gets the same KeyPress filter, and each is filled from
''' m_MargineLeft, m_MargineTop, m_MargineRight and m_MargineBottom. OK writes the margins back only
''' after every value passes the 70 limit, so one bad box leaves all four fields unchanged. Both OK
''' and Cancel call DoOpacity before Close, and FormClosing then calls it again.
''' </summary>
Public Class frmPageSetting

    ''' <summary>
    ''' Index order 0 left, 1 top, 2 right, 3 bottom must match the load, validation and save steps.
    ''' </summary>
    Dim TextMargine(0 To 3) As TextBox

    Private Sub frmPageSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        DoOpacity(Me)

    End Sub

    Private Sub frmPageSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' Form.Opacity ranges from 0 to 1 and larger values are clamped, so 100 gives full
        ' opacity.
        Me.Opacity = 100

        '余白テキストボックスの初期化

        TextMargine(0) = Text1
        TextMargine(1) = Text2
        TextMargine(2) = Text3
        TextMargine(3) = Text4

        For i = 0 To 3
            TextMargine(i).Tag = i
            ' Wiring the handler here lets all four boxes share one character filter.
            AddHandler TextMargine(i).KeyPress, AddressOf TextMargine_KeyPress
        Next

        '余白の設定
        TextMargine(0).Text = CStr(m_MargineLeft)
        TextMargine(1).Text = CStr(m_MargineTop)
        TextMargine(2).Text = CStr(m_MargineRight)
        TextMargine(3).Text = CStr(m_MargineBottom)


        '印刷の向き
        If (m_PaperLandscape = False) Then
            OptTate.Checked = True
        Else
            OptYoko.Checked = True
        End If

    End Sub

    Private Sub frmPageSetting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Repaints before focus moves to OK, so Enter then activates OK.
        Me.Refresh()
        btnOK.Select()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        ' Val reads the leading number, so "75.5" gives 75.5 and is rejected, "70" passes, and
        ' empty text gives 0. Boxes are checked left, top, right, bottom, and the first failure
        ' selects its text and exits.
        If Val(TextMargine(0).Text) > 70 Then
            With TextMargine(0)
                .SelectAll()
                .Select()
            End With

            MessageBox.Show("左余白の値が大きすぎます。70mm以下に設定して下さい。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Val(TextMargine(1).Text) > 70 Then
            With TextMargine(1)
                .SelectAll()
                .Select()
            End With

            MessageBox.Show("上余白の値が大きすぎます。70mm以下に設定して下さい。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Val(TextMargine(2).Text) > 70 Then
            With TextMargine(2)
                .SelectAll()
                .Select()
            End With

            MessageBox.Show("右余白の値が大きすぎます。70mm以下に設定して下さい。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Val(TextMargine(3).Text) > 70 Then
            With TextMargine(3)
                .SelectAll()
                .Select()
            End With

            MessageBox.Show("下余白の値が大きすぎます。70mm以下に設定して下さい。", "DraneTor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DoOpacity(Me)

        '余白の設定
        m_MargineLeft = Val(TextMargine(0).Text)
        m_MargineTop = Val(TextMargine(1).Text)
        m_MargineRight = Val(TextMargine(2).Text)
        m_MargineBottom = Val(TextMargine(3).Text)

        Me.Close()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DoOpacity(Me)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Allows backspace, digits and at most one decimal point; any other key is swallowed by
    ''' setting Handled. Keys.Back (8) and Keys.D0 to D9 (48 to 57) equal the character codes of
    ''' backspace and '0' to '9'.
    ''' </summary>
    Private Sub TextMargine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim ke As Integer
        Dim p As Integer
        Dim allText As String
        Dim sel As String

        ke = AscW(e.KeyChar)

        If ke = Keys.Back Then
            ' 何もする必要なし
        ElseIf (ke >= Keys.D0 And ke <= Keys.D9) Then
            'ok OK

        ElseIf ke = AscW("."c) Then ''(小数点)

            '文字列
            allText = CType(sender, TextBox).Text

            '選択文字列 がある場合
            If CType(sender, TextBox).SelectionLength <> 0 Then

                '選択部分を取得する
                sel = allText.Substring(CType(sender, TextBox).SelectionStart, CType(sender, TextBox).SelectionLength)

                ' If the selection holds the existing point, typing replaces it, so the key is
                ' allowed.
                p = InStr(sel, ".")

                If p <> 0 Then
                    Exit Sub
                End If

            End If

            '全文字列

            p = InStr(allText, ".")

            ' For example, "12.5" with nothing selected gives p = 3, so the second point is
            ' refused.
            If p <> 0 Then
                '文字列に"."が含まれる場合
                Beep()
                e.Handled = True
            Else
                '文字列に"."が含まれない場合
            End If

        Else
            ' Minus signs and letters land here, so a negative value cannot be typed.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' All three group boxes are drawn by GroupBoxDraw3DStyle using this paint event's Graphics.
    ''' </summary>
    Private Sub Frame1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint

        GroupBoxDraw3DStyle(Frame1, e.Graphics)

    End Sub

    Private Sub Frame2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame2.Paint

        GroupBoxDraw3DStyle(Frame2, e.Graphics)

    End Sub

    Private Sub Frame3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame3.Paint

        GroupBoxDraw3DStyle(Frame3, e.Graphics)

    End Sub


    Private Sub ComboPaper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Returns focus to OK after a paper choice.
        btnOK.Select()

    End Sub

End Class
