' Runs the result-table window: on load it sets up the eight-column read-only result grid (FGrid),
' the tab sizes and the help topic, and on close it frees the GDI bitmap handles and resets the
' three analysis buttons on frmMain to white. テーブル画面切り替え表示 is the main entry when a checking point
' is chosen. It syncs options and labels from shared state and selects the point's grid row. It
' then fits a square drawing grid into the pict3 area, which gives the metres-to-pixels factor
' xysca. 照査線設定 and DrawSimulation use XXorg, YYorg and xysca to place the check lines and redraw
' the slope and trajectory into hBitmap0.
Partial Public Class table
    Inherits System.Windows.Forms.Form


#Region "テーブル画面を閉じる"
    ''' <summary>
    ''' Runs ControlHandlerDispose first, then releases each GDI bitmap handle that is non-zero with
    ''' DeleteObject.
    ''' </summary>
    Private Sub table_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ControlHandlerDispose()


        ' Each handle is set back to 0 after deletion, so the non-zero test here and in
        ' CreateBitmap never passes the same handle to DeleteObject twice.
        If hBitmap0 Then
            DeleteObject(hBitmap0) : hBitmap0 = 0
        End If
        If hBitmap1 Then
            DeleteObject(hBitmap1) : hBitmap1 = 0
        End If
        If hBitmap2 Then
            DeleteObject(hBitmap2) : hBitmap2 = 0
        End If
        If hBitmap3 Then
            DeleteObject(hBitmap3) : hBitmap3 = 0
        End If
        If hBitmap5 Then
            DeleteObject(hBitmap5) : hBitmap5 = 0
        End If
        If hBitmap6 Then
            DeleteObject(hBitmap6) : hBitmap6 = 0
        End If


        With frmMain
            .照査点1分析.BackColor = Color.White
            .照査点2分析.BackColor = Color.White
            .照査点3分析.BackColor = Color.White
        End With


    End Sub
#End Region

#Region "TabReDraw フラグ初期化"
    ''' <summary>
    ''' Clears every element of FlagTabReDraw from index 0 up to the bound GetUbound returns for
    ''' dimension 0; table_Load calls it after clearing TabOpened.
    ''' </summary>
    Public Sub ResetFlagTabReDraw()
        For I As Integer = 0 To GetUbound(FlagTabReDraw, 0)
            FlagTabReDraw(I) = False
        Next
    End Sub
#End Region

#Region "テーブル画面ロード時の初期設定"
    Private Sub table_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim TmpStr As String
        Dim FGridWidth, FGridColWidth As Integer

        FGridWidth = 657         '表Gridの幅
        Dim FGridRowHead As Integer '表GridのRowHeadの幅

        FGridRowHead = 26
        ' The integer result of 631/7 (about 90.14) is rounded to 90, so each of columns 0 to 6 is
        ' 90 pixels wide.
        FGridColWidth = (FGridWidth - FGridRowHead) / 7
        Dim Mgn As Integer

        Mgn = 18  '18ドットマージン
        Me.Opacity = 100

        'ダブルバッファリング
        'ダブルバッファ化するコントロールのタイプによりSetStyleの設定
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)
        Me.DoubleBuffered = True

        ' The tab control stays hidden during setup; nothing in this method shows it again.
        SSTab1.Visible = False

        XXorg = 55
        YYorg = 465 * SCY1

        ' All handles start at 0, which FormClosed and CreateBitmap read as "no bitmap", and no
        ' new image exists yet.
        hBitmap0 = 0
        hBitmap1 = 0
        hBitmap2 = 0
        hBitmap3 = 0
        hBitmap5 = 0
        hBitmap6 = 0
        FlagBitmapReady = False     '新しい画像が作成されたらTrue

        For I = 0 To GetUbound(TabOpened, 0)
            TabOpened(I) = False
        Next I
        ResetFlagTabReDraw()

        HScroll2.Parent = Me
        VScroll2.Parent = Me

        ' Tab height follows the screen height: 25 at 1024 or more, 22 at exactly 864, 19 at 768
        ' or less. Any other height (such as 900) leaves ItemSize unchanged.
        If ScreenYsize >= 1024 Then
            SSTab1.ItemSize = New Size(120, 25)
        ElseIf ScreenYsize = 864 Then
            SSTab1.ItemSize = New Size(120, 22)
        ElseIf ScreenYsize <= 768 Then
            SSTab1.ItemSize = New Size(120, 19)
        End If

        'Gridの設定
        With FGrid
            .Left = 14     'Line上の量を表示する
            .Width = FGridWidth + Mgn
            .ReadOnly = True                                    '読み取り専用

            .RowTemplate.HeaderCell = New dgvRowHeaderCell
            .Rows.Clear()                                       '表をクリアする
            .AllowUserToAddRows = False                         '未使用行を表示しない
            .AllowUserToDeleteRows = False                      '行を削除できないようにする
            .AllowUserToOrderColumns = False                    'ユーザーによる列の並び替えを許可しない
            .AllowUserToResizeRows = False                      'ユーザーによる行のサイズ調整を許可しない
            .AllowUserToResizeColumns = False                   'ユーザーによる列のサイズ調整を許可しない
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' One grid row for each of the Ns data items.
            .RowCount = Ns           'データ数を設定
            .RowHeadersWidth = FGridRowHead           'データ行インデックス列幅:26ドット

            '列幅設定
            For Idx As Integer = 0 To 6
                .Columns(Idx).Width = FGridColWidth
            Next
            ' Column 7 takes the remaining width: with Width = 657 + 18 = 675, the 26-pixel row
            ' header and 6 × 90, it gets 675 − 26 − 540 = 109 pixels.
            .Columns(7).Width = .Width - .RowHeadersWidth - 6 * FGridColWidth
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする
            .Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable       'ソートできないようにする

            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ
            .Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter      'ヘッダー中央寄せ

            .RowTemplate.Height = 20            '行高20ドット
            .ColumnHeadersHeight = 33           '列ヘッダー高33ドット
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight '右寄せ

            ' Column 0 has the longest header text, so its header uses a smaller 8-point font.
            .Columns(0).HeaderCell.Style.Font = New Font(.Font.Name, 8, FontStyle.Regular)

            .Columns(0).HeaderText = "照査線との交差X'(m)"
            .Columns(1).HeaderText = "到達距離Lx(m)"
            .Columns(2).HeaderText = "跳躍高H(m)"
            .Columns(3).HeaderText = "跳躍量h(m)"
            .Columns(4).HeaderText = "線速度V(m/s)"
            .Columns(5).HeaderText = "エネルギーE(kJ)"
            .Columns(6).HeaderText = "通過角度β(度)"
            .Columns(7).HeaderText = ""

        End With

        With pict3
            .Left = FGrid.Left
            .Width = FGrid.Width
        End With

        Call ControlSetting()

        Panel2(0).Location = New Point(2, 10)
        Panel2(1).Location = New Point(2, 10)
        Panel2(2).Location = New Point(2, 10)

        FlagResize = False
        ' The form is maximized while FlagResize is False, then the flag is set back to True;
        ' FlagManuallyResized starts False.
        Me.WindowState = FormWindowState.Maximized
        FlagResize = True
        FlagManuallyResized = False

        TmpStr = My.Application.Info.DirectoryPath
        ' Makes sure the directory ends with the separator before the help file name is added.
        If TmpStr.Substring(TmpStr.Length - 1, 1) <> m_strPathSeparatorChar Then TmpStr = TmpStr & m_strPathSeparatorChar
        HelpProvider1.HelpNamespace = TmpStr & "Evlatia.chm"
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        ' With TopicId navigation, "20" is the topic number opened in Evlatia.chm.
        HelpProvider1.SetHelpKeyword(Me, "20")

    End Sub
#End Region

#Region "ビットマップオブジェクトの準備"
    ''' <summary>
    ''' Makes a 32-bit uncompressed DIB section sized nWidth × nHeight, using a device context taken
    ''' from pict3, and returns its handle, or 0 if CreateDIBSection fails. Because tmphBitmap is
    ''' passed ByVal, the caller's variable still holds the old, now deleted handle, so the caller
    ''' must store the returned value.
    ''' </summary>
    Public Function CreateBitmap(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal tmphBitmap As Integer) As Integer
        Dim bmi As BITMAPINFO
        'グラフィックスオブジェクト
        Dim MainGrph As Graphics = Nothing

        If tmphBitmap <> 0 Then
            DeleteObject(tmphBitmap)
            tmphBitmap = 0
        End If

        bmi = New BITMAPINFO
        MainGrph = pict3.CreateGraphics()
        Dim lpBits As Integer
        Dim m_hDC As Integer = W32.GetHdc(MainGrph)

        bmi.Initialize()

        ' A positive biHeight makes a bottom-up DIB, and biCompression 0 means uncompressed RGB.
        ' The pixel pointer returned in lpBits is not used after this call.
        With bmi.bmiHeader
            .biSize = Runtime.InteropServices.Marshal.SizeOf(bmi.bmiHeader)
            ' ｶﾗｰﾋﾞｯﾄ数
            .biBitCount = 32
            ' 画像の高さ
            .biHeight = nHeight
            ' 画像の幅
            .biWidth = nWidth
            ' プレーン数
            .biPlanes = 1
            '圧縮方式指定 0で無圧縮
            .biCompression = 0
        End With

        tmphBitmap = CreateDIBSection(m_hDC, bmi, 0, lpBits, 0, 0)
        ' メモリＤＣの開放
        W32.ReleaseHdc(m_hDC)

        Return tmphBitmap
    End Function
#End Region

#Region "Add 10/31 Sim画面に移る時"
    ''' <summary>
    ''' Redraws the simulation view into hBitmap0. The slope shape is drawn first, then the scaled
    ''' trajectory on top, with pict3 refreshed after each step. It uses the origin, pitch and xysca
    ''' set by テーブル画面切り替え表示, so that method must run first.
    ''' </summary>
    Public Sub DrawSimulation()
        Dim CY As ZahyoDef

        CY.HX = 6 : CY.HY = 7 : CY.VX = 18 : CY.VY = 5
        斜面形状描画(hBitmap0, pict3, XXorg, YYorg, Grdpitch3, GrdX2, GrdY2, PX3max, PY3max, pict3.ClientRectangle.Width, pict3.ClientRectangle.Height, 1.0, CY)
        pict3.Refresh()
        軌跡拡大縮小表示(hBitmap0, pict3, XXorg, YYorg, xysca)
        pict3.Refresh()
    End Sub
#End Region

#Region "表示モードと集計indicateNOの設定 03/11/19 Sub tOption_Click()のテーブル部をサブルーチン化"
    ''' <summary>
    ''' Brings the table screen in line with the checking point TableNO (1 to 3): it sets options,
    ''' labels and the selected row, works out the drawing scale, places the check lines and then
    ''' redraws the table.
    ''' </summary>
    Public Sub テーブル画面切り替え表示()
        Dim I As Integer

        tL1 = tLineNO(1)
        tL2 = tLineNO(2)
        tL3 = tLineNO(3)


        Label110.Text = tXck(TableNO).ToString("##0.00") & "(m)"

        ' The option buttons are checked by code while FlagOption is False, so any handler that
        ' reads FlagOption sees False during these changes.
        FlagOption = False
        Option3(Opt3(TableNO)).Checked = True
        Option4(Opt4(TableNO)).Checked = True
        Option5(Opt5(TableNO)).Checked = True
        FlagOption = True

        ' Only OptANL = 1 enables the three Command1 buttons; every other value disables them.
        Select Case OptANL
            Case 1
                For I = 0 To 2
                    Command1(I).Enabled = True
                Next I
            Case 2
                For I = 0 To 2
                    Command1(I).Enabled = False
                Next I
            Case Else
                For I = 0 To 2
                    Command1(I).Enabled = False
                Next I
        End Select


        '正規性検定
        If OptDA = True Then
            Label8(12).Text = "D'Agostino and Pearson 検定"
            Label8(5).Text = "K2"
            Label8(12).Text = "D'Agostino and Pearson 検定"
            Label8(5).Text = "K2"
            Label9(12).Text = "D'Agostino and Pearson 検定"
            Label9(5).Text = "K2"
            Label10(12).Text = "D'Agostino and Pearson 検定"
            Label10(5).Text = "K2"
            If OptAB = True Then
                Label8(11).Text = "K2 > 5.991で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label9(11).Text = "K2 > 5.991で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label10(11).Text = "K2 > 5.991で正規性棄却。またp値(有意水準)＜αで正規性棄却"
            Else
                Label8(11).Text = "K2 > 9.210で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label9(11).Text = "K2 > 9.210で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label10(11).Text = "K2 > 9.210で正規性棄却。またp値(有意水準)＜αで正規性棄却"
            End If
        Else
            Label8(12).Text = "Anderson and Darling 検定"
            Label8(5).Text = "A2"
            Label9(12).Text = "Anderson and Darling 検定"
            Label9(5).Text = "A2"
            Label10(12).Text = "Anderson and Darling 検定"
            Label10(5).Text = "A2"
            If OptAB = True Then
                Label8(11).Text = "A2 > 0.752で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label9(11).Text = "A2 > 0.752で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label10(11).Text = "A2 > 0.752で正規性棄却。またp値(有意水準)＜αで正規性棄却"
            Else
                Label8(11).Text = "A2 > 1.035で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label9(11).Text = "A2 > 1.035で正規性棄却。またp値(有意水準)＜αで正規性棄却"
                Label10(11).Text = "A2 > 1.035で正規性棄却。またp値(有意水準)＜αで正規性棄却"
            End If
        End If

        If OptAB = True Then
            Label8(21).Text = "Xi,LN(Xi)について有意水準　　　　α=5.0％で正規性を検定。 "
            Label9(21).Text = "Xi,LN(Xi)について有意水準　　　　α=5.0％で正規性を検定。 "
            Label10(21).Text = "Xi,LN(Xi)について有意水準　　　　α=5.0％で正規性を検定。 "
            Label8(20).Text = "5.0%"
            Label9(20).Text = "5.0%"
            Label10(20).Text = "5.0%"
        Else
            Label8(21).Text = "Xi,LN(Xi)について有意水準　　　　α=1.0％で正規性を検定。 "
            Label9(21).Text = "Xi,LN(Xi)について有意水準　　　　α=1.0％で正規性を検定。 "
            Label10(21).Text = "Xi,LN(Xi)について有意水準　　　　α=1.0％で正規性を検定。 "
            Label8(20).Text = "1.0%"
            Label9(20).Text = "1.0%"
            Label10(20).Text = "1.0%"
        End If

        Label7(24).Text = strProb & "%"
        Label7(26).Text = strProb & " %"

        Label7(51).Text = strProb & "%"
        Label7(53).Text = strProb & " %"

        Label7(78).Text = strProb & "%"
        Label7(80).Text = strProb & " %"


        ' EXck copies the X position of the selected checking point only when flg(1) is set and
        ' TableNO is 1, 2 or 3.
        If flg(1) = True Then
            If TableNO = 1 Then
                EXck = tXck(1)
            ElseIf TableNO = 2 Then
                EXck = tXck(2)
            ElseIf TableNO = 3 Then
                EXck = tXck(3)
            End If
        End If

        Dim TmpPX3max, TmpPY3max As Single

        With FGrid
            ' Indicate(TableNO) is a 1-based row number, so it must be between 1 and Rows.Count.
            ' For example, Indicate = 10 selects row index 9 and scrolls so that row index 6 is on
            ' top, three rows above it. Values of 3 or less scroll to the top.
            If .Rows.Count > 0 Then     'でなければオーバーフロー対応

                .Rows(Indicate(TableNO) - 1).Selected = True   '該当行の表示
                If Indicate(TableNO) > 3 Then
                    .FirstDisplayedCell = .Item(0, Indicate(TableNO) - 4)
                Else
                    .FirstDisplayedCell = .Item(0, 0)
                End If
            End If
        End With

        IndicateNO = Indicate(TableNO)  'indicateNO初期設定(TableNOの照査点No)
        FlagRow = True

        ' Fits a grid of square cells, each pitchXY metres, into a 520 × 430 area scaled by SCX1
        ' and SCY1. The axis with more cells sets the pixel pitch, the other axis gets as many
        ' whole cells as fit, and if those cells don't cover its range, the fit is redone with
        ' that axis in control.
        PX3max = 520 * SCX1
        PY3max = 430 * SCY1
        GrdX2 = (LargeX - SmallX) / pitchXY
        GrdY2 = (LargeY - SmallY) / pitchXY
        TmpPX3max = PX3max
        TmpPY3max = PY3max
        If GrdY2 > GrdX2 Then
            Grdpitch3 = Int(PY3max / GrdY2)
            PY3max = GrdY2 * Grdpitch3
            GrdX2 = Int(PX3max / Grdpitch3)
            PX3max = GrdX2 * Grdpitch3
            If LargeX - SmallX > GrdX2 * pitchXY Then
                PX3max = TmpPX3max
                GrdX2 = (LargeX - SmallX) / pitchXY
                Grdpitch3 = Int(PX3max / GrdX2)
                PX3max = GrdX2 * Grdpitch3
                GrdY2 = Int(PY3max / Grdpitch3)
                PY3max = GrdY2 * Grdpitch3
            End If
        Else
            ' Example with SCX1 = SCY1 = 1, an X range of 100, a Y range of 50 and pitchXY = 5:
            ' GrdX2 = 20, GrdY2 = 10, pitch = Int(520/20) = 26, PX3max = 520, GrdY2 = Int(430/26)
            ' = 16, PY3max = 416. The Y range of 50 is within 16 × 5 = 80, so no refit is needed.
            Grdpitch3 = Int(PX3max / GrdX2)
            PX3max = GrdX2 * Grdpitch3
            GrdY2 = Int(PY3max / Grdpitch3)
            PY3max = GrdY2 * Grdpitch3
            If LargeY - SmallY > GrdY2 * pitchXY Then
                PY3max = TmpPY3max
                GrdY2 = (LargeY - SmallY) / pitchXY
                Grdpitch3 = Int(PY3max / GrdY2)
                PY3max = GrdY2 * Grdpitch3
                GrdX2 = Int(PX3max / Grdpitch3)
                PX3max = GrdX2 * Grdpitch3
            End If
        End If
        ' Pixels per metre: 26/5 = 5.2 in the example above. 照査線設定 and the drawing routines need
        ' this value.
        xysca = Grdpitch3 / pitchXY

        照査線設定()
        table画面照査点計算(TableNO)
        ' テーブル画面表示 runs while Flagtab1 is False, and the flag is set back to True afterwards.
        Flagtab1 = False
        テーブル画面表示()
        Flagtab1 = True
        FGrid.Select()

    End Sub
#End Region

    ''' <summary>
    ''' Places the check-line graphics for the up to three checking points, when flg(1) is set.
    ''' Point k uses Line1(2k) and Line1(2k+1) and LineInfo(3k to 3k+2), and it is shown only if its
    ''' FlagtestLine flag is set. This code only ever makes items visible; it never hides them.
    ''' </summary>
    Private Sub 照査線設定()
        Dim I As Integer

        If flg(1) = True Then
            If FlagtestLine(tL1) = True Then
                For I = 0 To 1
                    Line1(2 + I).Visible = True
                Next I
                For I = 0 To 2
                    LineInfo(3 + I).Visible = True
                Next I

                ' Metres to screen pixels: X goes right from XXorg. For Y, H0 − tYck − SmallY is
                ' subtracted from YYorg because screen Y grows downward.
                tXck1F = XXorg + (tXck(1) - SmallX) * xysca
                With Line1(2)
                    .X1 = tXck1F
                    .X2 = tXck1F
                End With
                ' Only the X ends of Line1(2) are moved; its Y ends keep their earlier values.
                tYck(1) = Yck(tLineNO(1))
                tYck1F = YYorg - (H0 - tYck(1) - SmallY) * xysca
                With Line1(3)
                    .X1 = tXck1F
                    .Y1 = tYck1F
                    ' The second line starts at the checking point and runs for length L, scaled,
                    ' at angle LineTH (radians) measured from vertical. Sine gives the X part and
                    ' cosine the Y part, so LineTH = 0 draws a line straight up.
                    .X2 = tXck1F + L(tLineNO(1)) * System.Math.Sin(LineTH(tLineNO(1))) * xysca
                    .Y2 = tYck1F - L(tLineNO(1)) * System.Math.Cos(LineTH(tLineNO(1))) * xysca
                End With
                ' The three info labels sit LW + 3 pixels left of the line and start 7 pixels
                ' below the point, with each row LH + 2 pixels below the one before.
                For I = 0 To 2
                    LineInfo(3 + I).X1 = tXck1F - (LW + 3)
                    LineInfo(3 + I).Y1 = tYck1F + 7 + I * (LH + 2)
                Next I
            End If
            If FlagtestLine(tL2) = True Then
                For I = 0 To 1
                    Line1(4 + I).Visible = True
                Next I

                For I = 0 To 2
                    LineInfo(6 + I).Visible = True
                Next I

                ' The same mapping as for point 1, applied to point 2 with its own line number and
                ' elements 4 to 5 and 6 to 8.
                tXck2F = XXorg + (tXck(2) - SmallX) * xysca
                With Line1(4)
                    .X1 = tXck2F
                    .X2 = tXck2F
                End With
                tYck(2) = Yck(tLineNO(2))
                tYck2F = YYorg - (H0 - tYck(2) - SmallY) * xysca
                With Line1(5)
                    .X1 = tXck2F
                    .Y1 = tYck2F
                    .X2 = tXck2F + L(tLineNO(2)) * System.Math.Sin(LineTH(tLineNO(2))) * xysca
                    .Y2 = tYck2F - L(tLineNO(2)) * System.Math.Cos(LineTH(tLineNO(2))) * xysca
                End With

                For I = 0 To 2
                    LineInfo(6 + I).X1 = tXck2F - (LW + 3)
                    LineInfo(6 + I).Y1 = tYck2F + 7 + I * (LH + 2)
                Next I
            End If
            If FlagtestLine(tL3) = True Then
                For I = 0 To 1
                    Line1(6 + I).Visible = True
                Next I

                For I = 0 To 2
                    LineInfo(9 + I).Visible = True
                Next I

                ' The same mapping applied to point 3, using Line1(6 to 7) and LineInfo(9 to 11).
                tXck3F = XXorg + (tXck(3) - SmallX) * xysca
                With Line1(6)
                    .X1 = tXck3F
                    .X2 = tXck3F
                End With
                tYck(3) = Yck(tLineNO(3))
                tYck3F = YYorg - (H0 - tYck(3) - SmallY) * xysca
                With Line1(7)
                    .X1 = tXck3F
                    .Y1 = tYck3F
                    .X2 = tXck3F + L(tLineNO(3)) * System.Math.Sin(LineTH(tLineNO(3))) * xysca
                    .Y2 = tYck3F - L(tLineNO(3)) * System.Math.Cos(LineTH(tLineNO(3))) * xysca
                End With
                For I = 0 To 2
                    LineInfo(9 + I).X1 = tXck3F - (LW + 3)
                    LineInfo(9 + I).Y1 = tYck3F + 7 + I * (LH + 2)
                Next I
            End If
        End If
    End Sub

End Class
