' Part of a Windows Forms form class that draws up to three check lines with their labels onto a
' device context and lays out a scrolling back panel. 照査線表示 draws each enabled line with GDI: a
' dotted vertical guide, then a solid segment tilted by its angle, then three text labels. It
' colours the set matching TableNO blue with black text and the others grey. The Shown and Resize
' handlers share the flags FlagFormShown, FlagScreen and FlagManuallyResized, and SetScrollBar
' reads them to decide whether to place the panel once or refit the scroll bars. Shown must set
' FlagFormShown before it forces a refresh so that the later layout takes the after-shown path.
Option Strict Off
Option Explicit On
Partial Public Class table
    Inherits System.Windows.Forms.Form

    '**** ユーザ定義型宣言 ****
    '***********************************************

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' テーブル表示　照査線　座標表示
    Private Sub 照査線表示(ByVal pHDC As Integer)

        Dim TEXTColor3 As Integer
        Dim TEXTColor5 As Integer
        Dim TEXTColor6 As Integer

        Dim LineColor1 As Integer
        Dim LineColor2 As Integer
        Dim LineColor3 As Integer

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        Dim m As Integer
        Dim cFont As Integer
        Dim oldFont As Integer

        ' 整形表示用
        Dim I1 As Integer
        Dim I2 As Integer
        Dim LL As Integer
        ' lRC receives the measured text rectangle. lrc2 is the label's target box.
        Dim lRC As RECTEx
        Dim lrc2 As RECTEx
        Dim OffY As Integer
        Dim lpPoint As Point

        Dim tStr As String
        Dim twidth As Single


        Const WINDOWCopacity = 400

        ' Nothing is drawn unless flg(1) is set. Each of the three blocks below then runs only
        ' when FlagtestLine returns True for its own id.
        If flg(1) Then

            ' テーブル番号で色を変える
            If TableNO = 1 Then
                LineColor1 = RGB(0, 0, 255)
                LineColor2 = RGB(180, 180, 180)
                LineColor3 = RGB(180, 180, 180)

                TEXTColor3 = RGB(0, 0, 0)
                TEXTColor5 = RGB(180, 180, 180)
                TEXTColor6 = RGB(180, 180, 180)

            ElseIf TableNO = 2 Then
                LineColor1 = RGB(180, 180, 180)
                LineColor2 = RGB(0, 0, 255)
                LineColor3 = RGB(180, 180, 180)

                TEXTColor3 = RGB(180, 180, 180)
                TEXTColor5 = RGB(0, 0, 0)
                TEXTColor6 = RGB(180, 180, 180)

            ElseIf TableNO = 3 Then
                LineColor1 = RGB(180, 180, 180)
                LineColor2 = RGB(180, 180, 180)
                LineColor3 = RGB(0, 0, 255)

                TEXTColor3 = RGB(180, 180, 180)
                TEXTColor5 = RGB(180, 180, 180)
                TEXTColor6 = RGB(0, 0, 0)
            End If


            If FlagtestLine(tL1) Then
                '照査線１の場合

                For m = 0 To 1
                    Line1(2 + m).Visible = True
                Next m

                For m = 0 To 2
                    LineInfo(3 + m).Visible = True
                Next m

                ' ■照査線の書込み
                j = SetPenStyle(cPenStyle.mm_PS_DOT, 1, LineColor1) 'ペン生成
                ' SelectObject returns the previously selected pen. That pen is put back before
                ' DeleteObject, so the new pen is never deleted while it is still selected in the
                ' DC.
                i = SelectObject(pHDC, j) 'ペン選択

                ' 変位後X
                tXck1F = XXorg + (tXck(1) - SmallX) * xysca

                ' １行目
                k = 2
                ' The world X becomes a pixel column: XXorg + (tXck(1) - SmallX) * xysca. For
                ' example, XXorg=10, tXck(1)=120, SmallX=100 and xysca=2 give 10 + 20*2 = 50.
                Line1(k).X1 = tXck1F
                Line1(k).X2 = tXck1F
                If Line1(k).Visible Then
                    ' The dotted guide runs the full height of pict3's client area at the
                    ' converted X.
                    MoveToEx(pHDC, Line1(k).X1, 0, lpPoint)
                    LineTo(pHDC, Line1(k).X1, pict3.ClientRectangle.Height)
                End If

                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' ２行目;
                j = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, LineColor1) 'ペン生成
                i = SelectObject(pHDC, j) 'ペン選択

                'Ｙ座標変換
                tYck(1) = Yck((tLineNO(1)))
                ' Y is flipped because screen Y grows downward. For example, YYorg=400, H0=100,
                ' tYck=30, SmallY=0 and xysca=2 give 400 - 70*2 = 260.
                tYck1F = YYorg - (H0 - tYck(1) - SmallY) * xysca

                k = 3
                Line1(k).X1 = tXck1F
                Line1(k).Y1 = tYck1F
                ' The segment runs length L at angle LineTH measured from vertical: dx = L·sin, dy
                ' = -L·cos. With L=50, θ=30° and xysca=2, the end is 50 px right and about 86.6 px
                ' up; θ=0 draws straight up.
                Line1(k).X2 = tXck1F + L((tLineNO(1))) * Math.Sin(LineTH((tLineNO(1)))) * xysca
                Line1(k).Y2 = tYck1F - L((tLineNO(1))) * Math.Cos(LineTH((tLineNO(1)))) * xysca

                If Line1(k).Visible Then
                    MoveToEx(pHDC, Line1(k).X1, Line1(k).Y1, lpPoint)
                    LineTo(pHDC, Line1(k).X2, Line1(k).Y2)
                End If

                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' データ
                LineInfo(3).Text = "NO.1"

                LineInfo(4).Text = "X=" + (tXck((1))).ToString("##0.00")
                ' The angle is stored in radians and shown in degrees with two decimals, so 0.5236
                ' rad appears as about "30.00".
                LineInfo(5).Text = "θ=" + ((LineTH((tLineNO(1))) * 180 / 3.1415926532).ToString("##0.00"))

                ' フォント生成
                '----------------------------
                twidth = 9 * CPointToPixelY
                ' The font height is 9 points converted to pixels through CPointToPixelY. The font
                ' is selected here and released after the label loop.
                cFont = CreateFont(twidth, 0, 0, 0, WINDOWCopacity, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
                oldFont = SelectObject(pHDC, cFont)

                ' テキスト色
                SetTextColor(pHDC, TEXTColor3)
                SetBkMode(pHDC, 1)

                LL = -1

                ' 各照査点
                For m = 0 To 2
                    If LineInfo(3 + m).Visible Then

                        ' 文字書込み
                        tStr = (LineInfo(3 + m).Text)
                        ' This first call fills lRC. Only lRC's height is used below, to centre
                        ' the text vertically inside the LW×LH label box.
                        DrawTextExLong(pHDC, tStr, LL, lRC, 11264, 0)
                        SetRect(lrc2, LineInfo(3 + m).X1, LineInfo(3 + m).Y1, LineInfo(3 + m).X1 + LW, LineInfo(3 + m).Y1 + LH)

                        ' OffY is half the spare height. With a box of LH=30 and text 14 high,
                        ' OffY=8 and the text is moved down 8 px. If the text is as tall or
                        ' taller, OffY is 0 or less and the text stays at the box top.
                        OffY = (lrc2.intBottom - lrc2.intTop - (lRC.intBottom - lRC.intTop)) / 2
                        If OffY > 0 Then
                            OffsetRect(lrc2, 0, OffY)
                        End If

                        I2 = 10242
                        I1 = DrawTextExLong(pHDC, tStr, LL, lrc2, I2, 0)
                    End If
                Next m

                ' The original font is restored before the created font is deleted, as with the
                ' pens.
                SelectObject(pHDC, oldFont)
                DeleteObject(cFont)

            End If

            If FlagtestLine(tL2) Then
                '照査線２の場合

                For m = 0 To 1
                    Line1(4 + m).Visible = True
                Next m

                For m = 0 To 2
                    LineInfo(6 + m).Visible = True
                Next m

                ' ■照査線の書込み
                j = SetPenStyle(cPenStyle.mm_PS_DOT, 1, LineColor2) 'ペン生成
                i = SelectObject(pHDC, j) 'ペン選択

                tXck2F = XXorg + (tXck(2) - SmallX) * xysca

                ' １行目
                k = 4
                Line1(k).X1 = tXck2F
                Line1(k).X2 = tXck2F
                If Line1(k).Visible Then
                    MoveToEx(pHDC, Line1(k).X1, 0, lpPoint)
                    LineTo(pHDC, Line1(k).X1, pict3.ClientRectangle.Height)
                End If

                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' ２行目;
                j = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, LineColor2) 'ペン生成
                i = SelectObject(pHDC, j) 'ペン選択

                'Ｙ座標変換
                tYck(2) = Yck((tLineNO(2)))
                tYck2F = YYorg - (H0 - tYck(2) - SmallY) * xysca

                k = 5
                Line1(k).X1 = tXck2F
                Line1(k).Y1 = tYck2F
                Line1(k).X2 = tXck2F + L((tLineNO(2))) * Math.Sin(LineTH((tLineNO(2)))) * xysca
                Line1(k).Y2 = tYck2F - L((tLineNO(2))) * Math.Cos(LineTH((tLineNO(2)))) * xysca

                If Line1(k).Visible Then
                    MoveToEx(pHDC, Line1(k).X1, (Line1(k).Y1), lpPoint)
                    LineTo(pHDC, Line1(k).X2, (Line1(k).Y2))
                End If


                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' データ
                LineInfo(6).Text = "NO.2"

                LineInfo(7).Text = "X=" + (tXck((2))).ToString("##0.00")
                LineInfo(8).Text = "θ=" + ((LineTH((tLineNO(2))) * 180 / 3.1415926532).ToString("##0.00"))


                ' フォント生成
                '----------------------------
                twidth = 9 * CPointToPixelY
                cFont = CreateFont(twidth, 0, 0, 0, WINDOWCopacity, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")

                oldFont = SelectObject(pHDC, cFont)

                ' テキスト色
                SetTextColor(pHDC, TEXTColor5)
                SetBkMode(pHDC, 1)

                LL = -1

                ' 各照査点
                For m = 0 To 2
                    If LineInfo(6 + m).Visible Then
                        ' 文字書込み
                        tStr = (LineInfo(6 + m).Text)
                        ' Measures the label so the next steps can centre it vertically in its
                        ' box.
                        DrawTextExLong(pHDC, tStr, LL, lRC, 11264, 0)
                        SetRect(lrc2, LineInfo(6 + m).X1, LineInfo(6 + m).Y1, LineInfo(6 + m).X1 + LW, LineInfo(6 + m).Y1 + LH)

                        OffY = (lrc2.intBottom - lrc2.intTop - (lRC.intBottom - lRC.intTop)) / 2
                        If OffY > 0 Then
                            OffsetRect(lrc2, 0, OffY)
                        End If

                        I2 = 10242
                        I1 = DrawTextExLong(pHDC, tStr, LL, lrc2, I2, 0)
                    End If
                Next m

                SelectObject(pHDC, oldFont)

                DeleteObject(cFont)

            End If

            If FlagtestLine(tL3) Then
                '照査線３の場合
                For m = 0 To 1
                    Line1(6 + m).Visible = True
                Next m

                For m = 0 To 2
                    LineInfo(9 + m).Visible = True
                Next m

                ' ■照査線の書込み
                j = SetPenStyle(cPenStyle.mm_PS_DOT, 1, LineColor3) 'ペン生成
                i = SelectObject(pHDC, j) 'ペン選択

                tXck3F = XXorg + (tXck(3) - SmallX) * xysca

                ' １行目
                k = 6
                Line1(k).X1 = tXck3F
                Line1(k).X2 = tXck3F
                If Line1(k).Visible Then
                    MoveToEx(pHDC, Line1(k).X1, 0, lpPoint)
                    LineTo(pHDC, Line1(k).X1, pict3.ClientRectangle.Height)
                End If

                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' ２行目;
                j = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, LineColor3) 'ペン生成
                i = SelectObject(pHDC, j) 'ペン選択

                'Ｙ座標変換
                tYck(3) = Yck((tLineNO(3)))
                ' Same flipped Y conversion, here for tYck(3).
                tYck3F = YYorg - (H0 - tYck(3) - SmallY) * xysca

                k = 7
                Line1(k).X1 = tXck3F
                Line1(k).Y1 = tYck3F
                Line1(k).X2 = tXck3F + L((tLineNO(3))) * Math.Sin(LineTH((tLineNO(3)))) * xysca
                Line1(k).Y2 = tYck3F - L((tLineNO(3))) * Math.Cos(LineTH((tLineNO(3)))) * xysca

                If Line1(k).Visible Then
                    MoveToEx(pHDC, Line1(k).X1, (Line1(k).Y1), lpPoint)
                    LineTo(pHDC, Line1(k).X2, (Line1(k).Y2))
                End If

                SelectObject(pHDC, i) 'ペン選択
                DeleteObject(j) 'ペン削除

                ' データ
                LineInfo(9).Text = "NO.3"
                LineInfo(10).Text = "X=" + (tXck((3))).ToString("##0.00")
                LineInfo(11).Text = "θ=" + ((LineTH((tLineNO(3))) * 180 / 3.1415926532).ToString("##0.00"))

                ' フォント生成
                '----------------------------
                twidth = 9 * CPointToPixelY
                cFont = CreateFont(twidth, 0, 0, 0, WINDOWCopacity, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")

                oldFont = SelectObject(pHDC, cFont)

                ' テキスト色
                SetTextColor(pHDC, TEXTColor6)

                SetBkMode(pHDC, 1)

                LL = -1

                ' 各照査点
                For m = 0 To 2
                    If LineInfo(9 + m).Visible Then
                        ' 文字書込み
                        tStr = (LineInfo(9 + m).Text)
                        DrawTextExLong(pHDC, tStr, LL, lRC, 11264, 0)
                        SetRect(lrc2, LineInfo(9 + m).X1, LineInfo(9 + m).Y1, LineInfo(9 + m).X1 + LW, LineInfo(9 + m).Y1 + LH)

                        ' Same half-spare-height centring; no shift when the text does not fit.
                        OffY = (lrc2.intBottom - lrc2.intTop - (lRC.intBottom - lRC.intTop)) / 2
                        If OffY > 0 Then
                            OffsetRect(lrc2, 0, OffY)
                        End If

                        I2 = 10242
                        I1 = DrawTextExLong(pHDC, tStr, LL, lrc2, I2, 0)
                    End If
                Next m

                SelectObject(pHDC, oldFont)

                DeleteObject(cFont)

            End If

        End If


    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      :フォームの初期表示を行う
    ' 返り値    :無し
    ' 機能説明  :フォームの初期表示時の画面サイズ設定をおこなう
    '-------------------------------------------------------------------------------
    Private Sub table_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The tab control is shown and repainted before FlagFormShown is set.
        SSTab1.Visible = True
        SSTab1.Refresh()

        ' From here on, Resize and SetScrollBar take their after-shown branches.
        FlagFormShown = True

        ' 強制的に画面サイズ変更
        Refresh()
        テーブル画面切り替え表示()
    End Sub

    ''' <summary>
    ''' Recomputes the layout on resize, but only while FlagResize is on and the main form is not
    ''' minimized.
    ''' </summary>
    Private Sub table_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim i As Integer

        ' XYTable画面リサイズ制御フラグOFFの場合NOP
        If FlagResize = False Then Exit Sub

        ' リサイズ時にメインフォームが最小化されてる場合、最小化せず逃げる
        If frmMain.WindowState = FormWindowState.Minimized Then Exit Sub

        Try
            ' A full layout runs when FlagScreen requests it, or before the first Shown if this
            ' form is maximized. Otherwise only the scroll bars are refitted.
            If (FlagScreen = True) Or (FlagFormShown = False And Me.WindowState = FormWindowState.Maximized) Then
                If frmMain.WindowState = FormWindowState.Maximized And Me.WindowState = FormWindowState.Maximized Then
                    ' Only when both forms are maximized is the client size recorded as the
                    ' maximum drawing area, together with the main form's border and bar margins.
                    MaxScaleHeight = Me.ClientRectangle.Height
                    MaxScaleWidth = Me.ClientRectangle.Width

                    '２重化
                    ScreenBTY = ScreenYsize - frmMain.Height
                    ScreenBTX = ScreenXsize - frmMain.Width
                    MDIY = frmMain.Height - frmMain.ClientRectangle.Height + frmMain.MenuStrip1.Height + frmMain.ToolStrip1.Height
                    MDIX = frmMain.Width - frmMain.ClientRectangle.Width + frmMain.Panel1.Width - Me.Left
                End If

                ' SetScrollBar may reset Hmove2 and Vmove2. Those values are then pushed back into
                ' the scroll bars.
                SetScrollBar()

                HScroll2.Value = Hmove2
                VScroll2.Value = Vmove2

                BackPanel.Refresh()

                ' ▼テーブルサイズ設定
                Ht = 637
                ' The table height defaults to 637. On a 768-high screen it shrinks to
                ' MaxScaleHeight when that is smaller, so MaxScaleHeight=600 gives Ht=600.
                If ScreenYsize = 768 Then
                    If MaxScaleHeight >= 637 Then
                        Ht = 637
                    Else
                        Ht = MaxScaleHeight
                    End If
                End If

                SSTab1.Visible = False

                ' Flagtab1 is held False while the tab is selected from currTab(TableNO) and
                ' arranged, and set True once that is done.
                Flagtab1 = False
                SSTab1.SelectedIndex = currTab(TableNO)
                TabControlArrange(SSTab1.SelectedIndex)

                Flagtab1 = True
                SSTab1.Visible = True

                ' Labels 0 to 4 all show the current table number.
                For i = 0 To 4
                    Label1(i).Text = "照査点NO." + TableNO.ToString
                    Label1(i).Refresh()
                Next i

                ' Clearing FlagScreen limits the full layout to one pass per request.
                FlagScreen = False

            Else
                ' After Shown, a resize only refits the scroll bars. Before Shown, nothing happens
                ' on this path.
                If FlagFormShown Then SetScrollBar()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' After an error the message is shown and FlagScreen is still cleared, so the next
            ' resize does not repeat the full layout.
            FlagScreen = False
        End Try

    End Sub

    ''' <summary>
    ''' Positions BackPanel and sizes HScroll2 and VScroll2 from the screen size, the main form's
    ''' window state and MaxScaleWidth and MaxScaleHeight. It keeps Hmove2 and Vmove2 in step with
    ''' any reset scroll value.
    ''' </summary>
    Private Sub SetScrollBar()
        ' FlagManuallyResized makes this placement run only once after Shown. It fixes the panel
        ' at MaxScale size and stores its position as the baseline.
        If FlagFormShown = True AndAlso FlagManuallyResized = False Then
            FlagManuallyResized = True
            Me.BackPanel.SetBounds(0, frmMain.MenuStrip1.Top + frmMain.MenuStrip1.Height - 26, MaxScaleWidth, MaxScaleHeight)
            Me.BackPanelLeft = BackPanel.Left
            Me.BackPanelTop = BackPanel.Top

            With Me.HScroll2
                .Value = 0
            End With
            With Me.VScroll2
                .Value = 0
            End With

            Hmove2 = 0
            Vmove2 = 0
        End If

        ' Before Shown the panel sits just under the menu strip. A 600-high screen gets a fixed
        ' 640 height and an 800-wide screen gets a fixed 885 width, so the content is larger than
        ' the screen and must scroll.
        If FlagFormShown = False Then
            With Me.BackPanel
                .Top = frmMain.MenuStrip1.Top + frmMain.MenuStrip1.Height
                .Left = 0
                If ScreenYsize = 600 Then
                    .Height = 640
                Else
                    .Height = MaxScaleHeight
                End If

                If ScreenXsize = 800 Then
                    .Width = 885
                Else
                    .Width = MaxScaleWidth
                End If
            End With
        End If

        ' Normal state shows both scroll bars. Maximized state shows each bar only on the small
        ' screen sizes.
        Select Case frmMain.WindowState
            Case FormWindowState.Normal

                ' On an 800-wide screen the horizontal position restarts at 0 after Shown, because
                ' the content width is fixed at 885.
                If ScreenXsize = 800 Then
                    If FlagFormShown Then
                        Me.HScroll2.Value = 0
                        Hmove2 = 0
                    End If

                    With Me.HScroll2
                        .Visible = True
                        .BringToFront()
                        .Top = Me.ClientRectangle.Height - .Height
                        .Width = Me.ClientRectangle.Width - Me.VScroll2.Width
                        .LargeChange = 300
                        .SmallChange = 30

                        ' Maximum includes LargeChange - 1 because a WinForms scroll bar can only
                        ' reach Maximum - LargeChange + 1. With a main client width of 700,
                        ' Maximum is 885 - 700 + 299 = 884, and the furthest reachable value is
                        ' 185, the hidden width.
                        .Maximum = 885 - frmMain.ClientRectangle.Width + 300 - 1
                    End With

                Else
                    With Me.HScroll2
                        .Visible = True
                        .BringToFront()
                        .Top = Me.ClientRectangle.Height - .Height
                        .Width = Me.ClientRectangle.Width - Me.VScroll2.Width
                        .LargeChange = 300
                        .SmallChange = 30

                        ' Same formula as the 800-wide case, with MaxScaleWidth as the content
                        ' width.
                        .Maximum = MaxScaleWidth - frmMain.ClientRectangle.Width + 300 - 1
                    End With

                End If


                If ScreenYsize = 600 Then
                    If FlagFormShown Then
                        Me.VScroll2.Value = 0
                        Vmove2 = 0
                    End If

                    With Me.VScroll2
                        .Visible = True
                        .BringToFront()
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - Me.HScroll2.Height
                        .LargeChange = 300
                        .SmallChange = 30
                        ' Visible height is the main client height minus the menu, tool and status
                        ' strips, and 100 * m_SCY is added to the range. With a visible height of
                        ' 500 and m_SCY=1, Maximum is 640 - 500 + 100 + 299 = 539, so the bar
                        ' reaches 240.
                        .Maximum = 640 - (frmMain.ClientRectangle.Height - frmMain.MenuStrip1.Height - frmMain.ToolStrip1.Height - frmMain.StatusStrip1.Height) + 100 * m_SCY + 300 - 1
                    End With
                Else
                    With Me.VScroll2
                        .Visible = True
                        .BringToFront()
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - Me.HScroll2.Height
                        .LargeChange = 300
                        .SmallChange = 30
                        ' Same vertical formula, with MaxScaleHeight in place of the fixed 640.
                        .Maximum = MaxScaleHeight - (frmMain.ClientRectangle.Height - frmMain.MenuStrip1.Height - frmMain.ToolStrip1.Height - frmMain.StatusStrip1.Height) + 100 * m_SCY + 300 - 1
                    End With
                End If

            Case FormWindowState.Maximized

                If ScreenXsize = 800 Then
                    With Me.HScroll2
                        If FlagFormShown Then
                            .Value = 0
                            Hmove2 = 0
                        End If
                        .Visible = True
                        .BringToFront()
                        .Top = Me.ClientRectangle.Height - .Height
                        .Width = Me.ClientRectangle.Width - Me.VScroll2.Width
                        .LargeChange = 300
                        .SmallChange = 30
                        ' When maximized, MaxScaleWidth is the visible width, so the scroll range
                        ' is the 885-wide content minus that width.
                        .Maximum = 885 - MaxScaleWidth + 300 - 1
                    End With
                Else
                    ' When wider screens are maximized no horizontal scrolling is needed. Before
                    ' Shown the panel is also pulled back to the left edge.
                    HScroll2.Visible = False
                    HScroll2.Value = 0
                    If Not FlagFormShown Then
                        BackPanel.Left = 0
                        Hmove2 = 0
                    End If
                End If

                If ScreenYsize = 600 Then
                    With Me.VScroll2
                        If FlagFormShown Then
                            .Value = 0
                            Vmove2 = 0
                        End If
                        .Visible = True
                        .BringToFront()
                        .Top = 0
                        .Left = Me.ClientRectangle.Width - .Width
                        .Height = Me.ClientRectangle.Height - Me.HScroll2.Height
                        .LargeChange = 300
                        .SmallChange = 30
                        ' Maximized on a 600-high screen, the range is 640 minus MaxScaleHeight
                        ' plus the m_SCY allowance, again with LargeChange - 1 added.
                        .Maximum = 640 - MaxScaleHeight + 100 * m_SCY + 300 - 1
                    End With
                Else
                    ' When taller screens are maximized the vertical bar is hidden. Before Shown
                    ' the panel returns to just under the menu strip.
                    VScroll2.Visible = False
                    VScroll2.Value = 0
                    If Not FlagFormShown Then
                        BackPanel.Top = frmMain.MenuStrip1.Top + frmMain.MenuStrip1.Height
                        Vmove2 = 0
                    End If
                End If

        End Select

        ' Before Shown, the panel's final position here becomes the stored baseline in
        ' BackPanelLeft and BackPanelTop.
        If FlagFormShown = False Then
            Me.BackPanelLeft = Me.BackPanel.Left
            Me.BackPanelTop = Me.BackPanel.Top
        End If
    End Sub

End Class
