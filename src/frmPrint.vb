''' <summary>
''' Shows a print-options dialog where the user picks all pages, the shown page, or a typed page
''' range, and hands the choice back through shared variables rather than a return value. Load sets
''' the result to Cancel and copies the shared printer device name into a field. Print validates any
''' range, sets PrintPageSelect and strPageRange, marks OK, writes the device name back and closes.
''' Cancel closes with the result left at Cancel. Keystroke filtering and the option-button handlers
''' limit the range box to digits and hyphens, and enable it only for the specific-page option.
''' </summary>
Public Class frmPrint

    ''' <summary>
    ''' Holds the device name from Load onward; it is copied back to mPublicVar only on a successful
    ''' Print, so Cancel leaves the shared value as it was.
    ''' </summary>
    Dim emPrinterDeviceName As String

    Private Sub cmdPrinterSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrinterSetting.Click
        Exit Sub
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' PrintPageSelect and strPageRange are not touched here, so callers must check
        ' m_ReturnDialog before using them.
        m_ReturnDialog = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim intHyphenPosition As Short
        Dim strSecondPage As String
        Dim strInitialPage As String
        Dim strText As String

        ' The option buttons are tested first, so any leftover text in the disabled range box is
        ' ignored for the all-page and shown-page choices.
        If OptAllPage.Checked Then
            PrintPageSelect = PageSelect.MM_AllPage
        ElseIf OPtShownPage.Checked Then
            PrintPageSelect = PageSelect.MM_ShownPage
        Else

            strText = txtPageRange.Text

            'テキストが無効の場合終了
            If strText = "" Then
                MessageBox.Show("ページ範囲が無効です。ページ数を指定してください。", "Sky-eye", MessageBoxButtons.OK)
                Exit Sub
            End If

            'フォーマットのチェック
            If CheckFormat(strText) = False Then
                MessageBox.Show("ページ番号の指定が不正です。", "Sky-eye", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                With txtPageRange
                    .SelectAll()
                    .Select()
                End With
                Exit Sub
            End If
            'フォーマット上必要なのはハイフンのチェックのみ
            intHyphenPosition = strText.IndexOf("-")
            If intHyphenPosition <> -1 Then
                '最初はハイフンのどこにあるか調べる
                If intHyphenPosition = 0 Then
                    'ページの指定がない場合（ハイフンが先頭）
                    strInitialPage = String.Empty
                Else
                    'テキストの先頭から、ハイフンまでの文字　’※SubString(開始,長さ）
                    strInitialPage = strText.Substring(0, intHyphenPosition)
                End If

                'ハイフンから、次までの文字
                strSecondPage = strText.Substring(intHyphenPosition + 1)

                '大小のチェック
                If Val(strInitialPage) = 0 Or Val(strInitialPage) > Val(strSecondPage) Then
                    MessageBox.Show("ページ番号の指定が不正です。", "Sky-eye", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    With txtPageRange
                        .SelectAll()
                        .Select()
                    End With
                    Exit Sub
                End If

                'ページ数範囲外をチェック
                If Val(strSecondPage) > m_TotalPageNum Then
                    ' Only the end page is compared with m_TotalPageNum, because the check above
                    ' already requires start ≤ end.
                    MessageBox.Show("ページ番号が最大ページ数を超えています。", "Sky-eye", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    With txtPageRange
                        ' The selection covers just the end page. For "2-90" the hyphen is at 1,
                        ' so the selection starts at 2 with length 4 − 2 = 2, which highlights
                        ' "90".
                        .SelectionStart = .Text.IndexOf("-") + 1
                        .SelectionLength = .Text.Length - (.Text.IndexOf("-") + 1)
                        .Select()
                    End With
                    Exit Sub
                End If

            Else '数字のみの場合
                '補完
                strInitialPage = strText
                strSecondPage = ""

                'ページ範囲外をチェック
                If Val(strInitialPage) = 0 Or Val(strInitialPage) > m_TotalPageNum Then
                    ' A single page must lie in 1..m_TotalPageNum. With 10 pages, both "0" and
                    ' "12" stop here.
                    MessageBox.Show("ページ番号の指定が不正です。", "Sky-eye", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    With txtPageRange
                        .SelectAll()
                        .Select()
                    End With
                    Exit Sub
                End If

                If Val(strInitialPage) > m_TotalPageNum Then
                    MessageBox.Show("ページ番号が最大ページ数を超えています。", "Sky-eye", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    With txtPageRange
                        .SelectAll()
                        .Select()
                    End With
                    Exit Sub
                End If
            End If

            ' The raw text is stored, not the parsed numbers.
            strPageRange = strText
            PrintPageSelect = PageSelect.MM_IndicatedPage

        End If

        m_ReturnDialog = System.Windows.Forms.DialogResult.OK

        ' The device name is published only on this OK path.
        mPublicVar.PrinterDeviceName = emPrinterDeviceName

        Me.Close()
    End Sub

    Private Sub frmPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Because the default is Cancel, closing the window any way other than Print reports
        ' Cancel.
        m_ReturnDialog = Windows.Forms.DialogResult.Cancel
        emPrinterDeviceName = mPublicVar.PrinterDeviceName
    End Sub
    '///////////////////////////////////////////////////////////////////////
    '//機能: フォーマットがページ指定の形を満たしているかチェックする。
    '//引数: ByVal strText ============ チェック対象文字列 
    '//戻値: 正常な場合   ： 正常のフォーマット '//　　      以外      ： 形式誤り
    '//備考: '//　　記述形式: {0-9}#[-]{0-9}#   '//
    '// 例： 
    '//　　  O.K.　1-83
    '//　　　O.K.　1
    '//　　　NG　　ABC　非数字の場合
    '//////////////////////////////////////////////////////////////////////
    Private Function CheckFormat(ByVal strText As String) As Boolean
        Dim strCharacter As String
        Dim l As Short
        Dim intLength As Integer
        Dim intHyphonCount As Short

        ' Accepts only digits plus at most one hyphen, in any position. "-", "5-" and "-5" pass
        ' here and are left to the caller's Val checks. An empty string returns True, but the
        ' caller rejects it before calling.
        intLength = strText.Length
        intHyphonCount = 0

        For l = 0 To intLength - 1
            'ハイフン以外の文字は0～9の数字以外ならAlert
            strCharacter = strText.Substring(l, 1)
            Select Case strCharacter
                'ともに数字のみ
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    'OK
                Case "-"
                    intHyphonCount = intHyphonCount + 1
                    ' A second hyphen fails at once, for example "1-2-3".
                    If intHyphonCount > 1 Then
                        Return (False)
                    End If
                Case Else
                    Return (False)
            End Select
        Next
        Return (True)
    End Function

    Private Sub txtPageRange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPageRange.KeyPress
        ' Backspace, digits and the hyphen get through. Every other key is marked Handled so it
        ' never reaches the box. Pasted text skips this filter, which is why CheckFormat checks
        ' the text again.
        Select Case e.KeyChar
            Case ControlChars.Back
                '今回はそのまま
            Case "0" To "9"

            Case "-"
                '最後のページを表す

            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub OptAllPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAllPage.CheckedChanged
        ' Disabling the box greys it out but keeps its text.
        txtPageRange.Enabled = False
        txtPageRange.BackColor = System.Drawing.SystemColors.Control
    End Sub

    Private Sub OptSelectedPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptSelectedPage.CheckedChanged
        ' White marks the box as editable, in contrast to the Control colour used when it is
        ' disabled.
        txtPageRange.Enabled = True
        txtPageRange.BackColor = Color.White
    End Sub
    Private Sub OPtShownPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPtShownPage.CheckedChanged
        txtPageRange.Enabled = False
        txtPageRange.BackColor = System.Drawing.SystemColors.Control
    End Sub

End Class
