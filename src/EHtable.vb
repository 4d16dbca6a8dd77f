Option Strict Off
Option Explicit On
''' <summary>
''' 照査点設定: the slope with the trajectories (pict1) above the envelope graph of jump height and
''' energy along X (pict2). Up to three check lines are placed, dragged, edited (frmSettingChange)
''' and removed here; they are what 照査点1〜3分析 and the print analyse.
''' </summary>
Public Class EHtable

    ''' <summary>
    ''' Zoom frame in pict1 client pixels. MouseMove centres it on the cursor, and DrawRectWindow
    ''' draws it only while FlagLineMove is set. A click that ends the pick empties it, and so does
    ''' closing the form.
    ''' </summary>
    Public rectWindow As Rectangle
    ''' <summary>
    ''' Public, so code outside this form can start a zoom pick. While it is True, pict1's mouse
    ''' handlers move and click the frame instead of dragging or editing check lines.
    ''' </summary>
    Public FlagLineMove As Boolean
    ''' <summary>
    ''' Check point k (1..3) uses Line1(3k) for the dotted line over the trajectories, Line1(3k+1)
    ''' for the dotted line over the graph, Line1(3k+2) for the check line and LineInfo(3k) to
    ''' LineInfo(3k+2) for its labels. All are in bitmap pixels.
    ''' </summary>
    Public Line1(11) As table.TypeLine
    Public LineInfo(11) As table.TypeLabel
    ''' <summary>
    ''' Height and width in pixels of one label box. 照査線設定 stacks three boxes LH apart, and 照査線表示
    ''' draws each text inside an LW by LH rectangle.
    ''' </summary>
    Public LH As Integer = 13
    Public LW As Integer = 50

    Private hBitmap1 As Integer = 0     '軌跡図
    Private hBitmap2 As Integer = 0     'EH図
    ''' <summary>
    ''' Set by CreateBitmap to pict2.Height. pict_Paint uses it to clip the graph copy to the bitmap
    ''' that exists.
    ''' </summary>
    Private Graph2BitmapHeight As Integer
    ''' <summary>
    ''' Capture made by MakePictImage. While it is pict1.Image, pict_Paint skips copying hBitmap1
    ''' and only draws the lines and the frame over it.
    ''' </summary>
    Private PictImage As Image
    ''' <summary>
    ''' Layout needs the final client size, so Resize does nothing until Shown has run.
    ''' </summary>
    Private FlagFormShown As Boolean
    ''' <summary>
    ''' Off while Load clears and refills Combo1. Those changes raise SelectedIndexChanged, and the
    ''' handler must not write ComboData from them.
    ''' </summary>
    Private FlagComboClick As Boolean
    Private MoveLineNO As Integer       'ドラッグ中の照査点 (0 = なし)
    Private PopupLineNO As Integer      '右クリックした照査点 (0 = なし)
    Private PopupX As Single            '右クリックした位置のX座標(m)
    ''' <summary>
    ''' Last mouse position in pict1, so the tooltip is shown again only when the mouse has really
    ''' moved.
    ''' </summary>
    Private OldX As Single
    Private OldY As Single
    ''' <summary>
    ''' Half width and half height of the zoom frame in pixels, set in EHtable画面配置. LD keeps the
    ''' frame in the aspect ratio of pict1.
    ''' </summary>
    Private LC As Integer
    Private LD As Integer
    ''' <summary>
    ''' Factor by which each zoom step multiplies or divides Bi: the width of pict1 over the width
    ''' of the frame.
    ''' </summary>
    Private Biratio As Single

    Private Sub EHtable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' フォームの不透明度100%に
        Me.Opacity = 100
        ' Double buffering keeps the repeated refreshes during a drag from flickering.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)
        Me.DoubleBuffered = True
        ' Global flag marking the form as open; FormClosed clears it again.
        EHtableLoad = True
        FlagFormShown = False
        FlagLineMove = False
        rectWindow = Rectangle.Empty
        MoveLineNO = 0

        ' A new run clears FlagDraw, so the envelope along X is computed again before it is drawn.
        If FlagDraw = False Then Call 跳躍量エネルギー追跡計算()

        ' With no check point set yet, point 1 is placed at the middle of the profile. Points
        ' already set get their Y, angle and length again, as the envelope h1 may be new.
        If FlagNewEHtable Then
            ' Cleared first, so a later load of this form keeps the points already placed.
            FlagNewEHtable = False
            ' FlagTH 0 makes 照査点位置設定 give the check line the slope angle of its segment.
            FlagTH(1) = 0
            照査点位置設定(1, (X1(1) + X1(NP)) / 2)
        End If
        ' Each call also sorts again, so LineNO and tLineNO are current before Shown enables the
        ' analysis buttons.
        For k As Integer = 1 To 3
            If FlagtestLine(k) Then 照査点位置設定(k, Xck(k))
        Next k

        FlagComboClick = False
        With Combo1
            .Items.Clear()
            ' The item order is ComboData: 0 maximum, 1 normal, 2 log-normal confidence value.
            .Items.Add("最大値")
            .Items.Add("正規分布信頼値")
            .Items.Add("対数正規分布信頼値")
            ' Set while FlagComboClick is False, so the stored ComboData is shown without being
            ' written back.
            .SelectedIndex = ComboData
        End With
        FlagComboClick = True

        ' Maximizing here raises Resize, but Resize returns because FlagFormShown is still False;
        ' Shown does the first layout.
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub EHtable_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        FlagFormShown = True
        ' First layout; it creates the bitmaps and draws them. Until then pict_Paint returns,
        ' because the bitmap handles are 0.
        EHtable画面配置()
        照査点ボタン設定()
    End Sub

    Private Sub EHtable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If FlagFormShown = False Then Exit Sub
        ' A minimized form or main window gives no usable client size. The layout waits for the
        ' restore, which raises Resize again.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        If frmMain.WindowState = FormWindowState.Minimized Then Exit Sub
        EHtable画面配置()
    End Sub

    Private Sub EHtable_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DoOpacity(Me)
    End Sub

    Private Sub EHtable_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The GDI bitmaps are not managed objects, so they are freed here.
        If hBitmap1 <> 0 Then
            DeleteObject(hBitmap1) : hBitmap1 = 0
        End If
        If hBitmap2 <> 0 Then
            DeleteObject(hBitmap2) : hBitmap2 = 0
        End If
        ' Disposes the capture and clears pict1.Image.
        DeletePictImage()
        FlagLineMove = False
        EHtableLoad = False
    End Sub

    ' ************************************************************************
    ' * 機能      : 画面構成の初期化 (軌跡図, 表示データ選択, EH図の配置とグリッドの決定)
    ' ************************************************************************
    Private Sub EHtable画面配置()
        Dim W, Hc, G As Integer
        Dim TmpPX2max, TmpPY2max As Single

        W = Me.ClientRectangle.Width
        Hc = Me.ClientRectangle.Height
        ' The graph keeps a fixed height: its grid is 200·m_SCY high with its base at YY2orgf.
        G = CInt((YY2orgf + 30) * m_SCY)
        ' pict2 takes height G at the bottom, Panel1 sits directly above it, and pict1 gets the
        ' rest of the client area.
        pict2.SetBounds(0, Hc - G, W, G)
        Panel1.SetBounds(0, Hc - G - Panel1.Height, W, Panel1.Height)
        pict1.SetBounds(0, 0, W, Hc - G - Panel1.Height)
        EHtableCurrTop = pict2.Top

        ' The slope grid is fitted as in the table (テーブル画面切り替え表示): 20 pixels above, 30
        ' below for the scale, XX12orgf on the left and 80 on the right for the energy axis.
        PX2max = W - XX12orgf - 80
        PY2max = pict1.Height - 50
        ' GrdX1 and GrdY1 start as the number of pitchXY cells the data span needs on each axis.
        GrdX1 = (LargeX - SmallX) / pitchXY
        GrdY1 = (LargeY - SmallY) / pitchXY
        TmpPX2max = PX2max
        TmpPY2max = PY2max
        ' The axis with more cells sets the pixels per cell first. If the other axis then gets too
        ' few whole cells for its data, the fit is redone from that axis. Example: 10 by 5 cells
        ' in a 1000 by 400 area gives a pitch of 100 and only 4 rows, fewer than 5. The refit
        ' gives a pitch of 80, 5 rows of 400 and 12 columns of 960.
        If GrdY1 > GrdX1 Then
            Grdpitch2 = Int(PY2max / GrdY1)
            PY2max = GrdY1 * Grdpitch2
            GrdX1 = Int(PX2max / Grdpitch2)
            PX2max = GrdX1 * Grdpitch2
            If LargeX - SmallX > GrdX1 * pitchXY Then
                PX2max = TmpPX2max
                GrdX1 = (LargeX - SmallX) / pitchXY
                Grdpitch2 = Int(PX2max / GrdX1)
                PX2max = GrdX1 * Grdpitch2
                GrdY1 = Int(PY2max / Grdpitch2)
                PY2max = GrdY1 * Grdpitch2
            End If
        Else
            Grdpitch2 = Int(PX2max / GrdX1)
            PX2max = GrdX1 * Grdpitch2
            GrdY1 = Int(PY2max / Grdpitch2)
            PY2max = GrdY1 * Grdpitch2
            If LargeY - SmallY > GrdY1 * pitchXY Then
                PY2max = TmpPY2max
                GrdY1 = (LargeY - SmallY) / pitchXY
                Grdpitch2 = Int(PY2max / GrdY1)
                PY2max = GrdY1 * Grdpitch2
                GrdX1 = Int(PX2max / Grdpitch2)
                PX2max = GrdX1 * Grdpitch2
            End If
        End If
        ' Grid bottom in pict1 at full view: the 20-pixel top margin plus the fitted grid height.
        YY1orgf = 20 + PY2max
        YY2org = CInt(YY2orgf * m_SCY)

        ' The zoom frame and step follow plotform: with m_SCX 1 the frame is 44% of the view and
        ' each step enlarges about 2.27 times.
        LC = pict1.Width * 0.22 * m_SCX
        LD = LC * pict1.Height / pict1.Width
        Biratio = pict1.Width / (2 * LC)

        ' Every layout change resets to full view and drops any zoom, since the bitmaps are
        ' rebuilt at the new view size.
        EHtable画面全体表示()
    End Sub

    ' ************************************************************************
    ' * 機能      : 軌跡図とEH図をビットマップに描く
    ' ************************************************************************
    Private Sub EHtable描画()
        ' Pixels per metre: Grdpitch2 pixels per cell over pitchXY metres per cell, times Bi. With
        ' 80 pixels, 10 m and Bi 1 it is 8. 照査線設定 and the mouse handlers use it, so it is set
        ' before them.
        scaxy = Grdpitch2 / pitchXY * Bi
        ' Both pictures share the X scale and origin, so a check line stands at the same X in both.
        XX2org = XX1org
        Call EHtable軌跡表示(hBitmap1, pict1, XX1org, YY1org, Grdpitch2, GrdX1, GrdY1, PX2max, PY2max, _
                          EHtableBitmapWidth, EHtableBitmapHeight, Bi)
        Call EHtableグラフ表示(hBitmap2, pict2, XX2org, YY2org, Grdpitch2, GrdX1, GrdY1, _
                          EHtableBitmapWidth, Graph2BitmapHeight, Bi)
        照査線設定()
        pict1.Refresh()
        pict2.Refresh()
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査線と照査点ラベルの座標 (ビットマップ座標)
    ' ************************************************************************
    Private Sub 照査線設定()
        Dim k, m As Integer
        Dim XS, YY As Single

        For k = 1 To 3
            ' XS and YY are the bitmap pixels of the check point: the grid origin plus the metres
            ' from SmallX, and from SmallY for H0 - Yck, times scaxy.
            XS = XX1org + (Xck(k) - SmallX) * scaxy
            YY = YY1org - (H0 - Yck(k) - SmallY) * scaxy
            With Line1(3 * k + 0)
                ' Spans the whole bitmap height; pict_Paint draws it over the full client height
                ' of pict1.
                .X1 = XS : .X2 = XS : .Y1 = 0 : .Y2 = EHtableBitmapHeight
            End With
            With Line1(3 * k + 1)
                ' On the graph the line spans the 200·m_SCY grid above YY2org, at the same XS.
                .X1 = XS : .X2 = XS : .Y1 = YY2org - 200 * m_SCY : .Y2 = YY2org
            End With
            ' LineTH is measured from the vertical; screen Y grows downward, so the top end
            ' subtracts L·cos.
            With Line1(3 * k + 2)
                .X1 = XS
                .Y1 = YY
                .X2 = XS + L(k) * Math.Sin(LineTH(k)) * scaxy
                .Y2 = YY - L(k) * Math.Cos(LineTH(k)) * scaxy
            End With
            ' Unused points keep their coordinates but are hidden, so 照査線表示 skips them.
            For m = 0 To 2
                Line1(3 * k + m).Visible = FlagtestLine(k)
                LineInfo(3 * k + m).Visible = FlagtestLine(k)
                ' Labels sit left of the line, ending 3 pixels from it, and below the point. With
                ' LH 13 the three boxes start 7, 20 and 33 pixels below YY.
                LineInfo(3 * k + m).X1 = XS - (LW + 3)
                LineInfo(3 * k + m).Y1 = YY + 7 + LH * m
            Next m
            ' The label shows the sorted rank, not k: whichever used point has the smallest X
            ' reads NO.1.
            LineInfo(3 * k + 0).Text = "NO." & LineNO(k)
            LineInfo(3 * k + 1).Text = "X=" & Xck(k).ToString("##0.00")
            ' Radians to degrees for display only; LineTH itself stays in radians.
            LineInfo(3 * k + 2).Text = "θ=" & (LineTH(k) * 180 / 3.1415926532).ToString("##0.00")
        Next k
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査点kをX(m)に置く。Y, 照査線角度, 照査線長さを求め, 照査点を並べ替える
    ' ************************************************************************
    Private Sub 照査点位置設定(ByVal k As Integer, ByVal Xk1 As Single)
        Dim j, t1 As Integer
        Dim SlopeAngle As Single

        ' As in frmSettingChange: the segment that holds Xk1, a shared node matching the earlier one.
        For j = 1 To NP - 1
            If Xk1 >= x(j) And Xk1 <= x(j + 1) Then
                SlopeAngle = Koubai(j)
                Exit For
            End If
        Next
        ' Placing a point always marks it used, so this also brings back a deleted number.
        FlagtestLine(k) = True
        Xck(k) = Xk1
        ' Y of the point, found by following segment j from X1(j) with the tangent of its angle
        ' over the distance Xk1 - X1(j).
        Yck(k) = H0 - Y1(j) + Math.Tan(SlopeAngle) * (Xk1 - X1(j))
        ' FlagTH 0 ties the check line to the slope and 1 makes it vertical. Any other value keeps
        ' LineTH as it is.
        If FlagTH(k) = 0 Then
            LineTH(k) = SlopeAngle
        ElseIf FlagTH(k) = 1 Then
            LineTH(k) = 0
        End If
        ' Index into h1 in proportion to the position along the profile. Example: a point at half
        ' of X1(NP) with mp 200 reads h1(100). The index is clamped to the array's upper bound.
        t1 = Int(Xk1 / X1(NP) * mp)
        If t1 > GetUbound(h1, 0) Then t1 = GetUbound(h1, 0)
        ' The check line is made 2 longer than the h1 value at that index.
        L(k) = h1(t1) + 2
        照査点並べ替え()
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査点の並べ替え (mFileOpen と同じ)
    ' ************************************************************************
    Private Sub 照査点並べ替え()
        Dim k, tLnBufInt As Integer
        Dim tLnBufDbl As Single

        ' An unused line gets a tXck of 10000 so that it sorts last; LineNO maps the original
        ' number to its rank.
        For k = 1 To 3
            If FlagtestLine(k) = True Then
                tXck(k) = Xck(k)
            Else
                tXck(k) = 10000
            End If
        Next k
        ' Three compare-and-swap steps sort tXck, carrying tLineNO along. Example: points 1 and 2
        ' at 30 and 10, point 3 unused. The first step swaps, giving tLineNO 2, 1, 3, so point 2
        ' becomes NO.1. Equal X values are swapped too.
        tLineNO(1) = 1 : tLineNO(2) = 2 : tLineNO(3) = 3
        If tXck(1) >= tXck(2) Then
            tLnBufInt = tLineNO(2) : tLineNO(2) = tLineNO(1) : tLineNO(1) = tLnBufInt
            tLnBufDbl = tXck(2) : tXck(2) = tXck(1) : tXck(1) = tLnBufDbl
        End If
        If tXck(1) >= tXck(3) Then
            tLnBufInt = tLineNO(3) : tLineNO(3) = tLineNO(1) : tLineNO(1) = tLnBufInt
            tLnBufDbl = tXck(3) : tXck(3) = tXck(1) : tXck(1) = tLnBufDbl
        End If
        If tXck(2) >= tXck(3) Then
            tLnBufInt = tLineNO(3) : tLineNO(3) = tLineNO(2) : tLineNO(2) = tLnBufInt
            tLnBufDbl = tXck(3) : tXck(3) = tXck(2) : tXck(2) = tLnBufDbl
        End If
        ' LineNO(k) is the rank of point k, and tLineNO(r) is the point of rank r; each is the
        ' inverse of the other.
        LineNO(tLineNO(1)) = 1 : LineNO(tLineNO(2)) = 2 : LineNO(tLineNO(3)) = 3
        ' tYck holds Y in rank order, matching tXck.
        tYck(1) = Yck(tLineNO(1))
        tYck(2) = Yck(tLineNO(2))
        tYck(3) = Yck(tLineNO(3))
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査点ごとに分析のボタンとメニューを使用可にする (mFileOpen と同じ)
    ' ************************************************************************
    Private Sub 照査点ボタン設定()
        With frmMain
            .分析設定.Enabled = True : .分析設定.Refresh() : .mnuAnalySetting.Enabled = True
            ' Unused points sort last, so rank 1 is in use whenever any point is; the result list
            ' follows that rank.
            .照査点1分析.Enabled = FlagtestLine(tLineNO(1)) : .mnuInspectAnaly1.Enabled = FlagtestLine(tLineNO(1))
            .分析結果一覧.Enabled = FlagtestLine(tLineNO(1)) : .mnuresultShow.Enabled = FlagtestLine(tLineNO(1))
            .照査点2分析.Enabled = FlagtestLine(tLineNO(2)) : .mnuInspectAnaly2.Enabled = FlagtestLine(tLineNO(2))
            .照査点3分析.Enabled = FlagtestLine(tLineNO(3)) : .mnuInspectAnaly3.Enabled = FlagtestLine(tLineNO(3))
        End With
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査点kを置ける範囲 (frmSettingChange の入力範囲と同じ)
    ' ************************************************************************
    Private Function 照査点範囲内(ByVal k As Integer, ByVal Xk1 As Single) As Boolean
        Dim Xmin, Xmax As Single
        ' Bounds for a lone point: 0.5 past x00 and 2 before X1(NP). These are the same limits
        ' mnuAddLine checks.
        Xmin = CSng(x00) + 0.5
        Xmax = X1(NP) - 2
        ' The rank below is always in use when this point is, so its X bounds from below; the rank
        ' above counts only if used. Example: with points at 10 and 20, the one at 20 may move
        ' between 10.5 and X1(NP) - 2, and the one at 10 up to 19.5. A drag therefore never
        ' changes the order.
        If LineNO(k) > 1 Then Xmin = Xck(tLineNO(LineNO(k) - 1)) + 0.5
        If LineNO(k) < 3 Then
            If FlagtestLine(tLineNO(LineNO(k) + 1)) Then Xmax = Xck(tLineNO(LineNO(k) + 1)) - 0.5
        End If
        Return Xk1 >= Xmin And Xk1 <= Xmax
    End Function

    ''' <summary>The check point whose line is within 7 pixels of X on pict1, or 0.</summary>
    Private Function 照査点検索(ByVal X As Single) As Integer
        Dim k As Integer
        For k = 1 To 3
            If FlagtestLine(k) Then
                ' X + HEHtable turns the view position into bitmap pixels, where Line1 is kept.
                ' The window reaches 7 pixels each side, open at both ends, and the lowest k wins
                ' when lines overlap.
                If X + HEHtable > Line1(3 * k).X1 - 7 And X + HEHtable < Line1(3 * k).X1 + 7 Then Return k
            End If
        Next k
        Return 0
    End Function

    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        If FlagComboClick = False Then Exit Sub
        ComboData = Combo1.SelectedIndex
        If FlagFormShown = False Then Exit Sub
        ' Only the graph depends on ComboData; the trajectory bitmap is left as it is.
        Call EHtableグラフ表示(hBitmap2, pict2, XX2org, YY2org, Grdpitch2, GrdX1, GrdY1, _
                          EHtableBitmapWidth, Graph2BitmapHeight, Bi)
        pict2.Refresh()
    End Sub

    Private Sub pict1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict1.MouseDown
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        If FlagLineMove = True Then
            ' While a zoom frame is up, a right click cancels and a left click zooms about the point.
            DeletePictImage()
            FlagLineMove = False
            rectWindow = Rectangle.Empty
            If e.Button = MouseButtons.Left Then
                EHtable画面拡大表示(X, Y)
                ' After four zoom steps Bi reaches Biratio^4, about 26.7 with a step of 2.27, and
                ' the zoom button is disabled.
                If Int(Bi) >= Int(Biratio ^ 4) Then frmMain.拡大ToolStripButton1.Enabled = False
            End If
            pict1.Refresh()
            Exit Sub
        End If

        ToolTip1.Hide(pict1)
        If e.Button = MouseButtons.Right Then
            PopupLineNO = 照査点検索(X)
            ' Inverse of the XS formula in 照査線設定: the clicked X in metres, kept for mnuAddLine.
            PopupX = SmallX + (X + HEHtable - XX1org) / scaxy
            ' Adding needs an empty spot and a free number; changing and deleting need a point
            ' under the cursor.
            mnuAddLine.Enabled = (PopupLineNO = 0) And _
                Not (FlagtestLine(1) And FlagtestLine(2) And FlagtestLine(3))
            mnuChangeLine.Enabled = (PopupLineNO <> 0)
            mnuDeleteLine.Enabled = (PopupLineNO <> 0)
            ContextMenuStrip1.Show(pict1, e.Location)
        ElseIf e.Button = MouseButtons.Left Then
            ' 0 when no line is near, so the move handler does nothing after a plain click.
            MoveLineNO = 照査点検索(X)
        End If
    End Sub

    Private Sub pict1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict1.MouseMove
        Dim X As Single = e.X
        Dim Y As Single = e.Y
        Dim tmpX1 As Single

        ' While a zoom is being picked the frame follows the mouse.
        If FlagLineMove = True Then
            ' A frame of 2·LC by 2·LD, centred on the cursor.
            rectWindow = New Rectangle(CInt(X - LC), CInt(Y - LD), 2 * LC, 2 * LD)
            pict1.Refresh()
            Exit Sub
        End If
        ' scaxy is 0 until the first draw, and the conversions below divide by it.
        If scaxy = 0 Then Exit Sub

        tmpX1 = SmallX + (X + HEHtable - XX1org) / scaxy
        frmMain.StatusStrip1.Items(2).Text = "( X , Y )=( " & tmpX1.ToString("####0.000") & " , " & _
            (SmallY + (YY1org - (Y + VEHtable)) / scaxy).ToString("####0.000") & " )"

        ' The hand cursor stays during a drag even when the mouse runs ahead of the line.
        If MoveLineNO <> 0 Or 照査点検索(X) <> 0 Then
            pict1.Cursor = Cursors.Hand
            If X <> OldX Or Y <> OldY Then ToolTip1.Show("ドラッグ移動", pict1, X + 4, Y + 26)
        Else
            pict1.Cursor = Cursors.Default
            ToolTip1.Hide(pict1)
        End If
        OldX = X
        OldY = Y

        ' A drag stops following the mouse where the point would leave its range.
        If MoveLineNO = 0 Then Exit Sub
        ' Out of range the point stays where it last was instead of being clamped, so a fast move
        ' can leave it short of the limit.
        If 照査点範囲内(MoveLineNO, tmpX1) = False Then Exit Sub
        照査点位置設定(MoveLineNO, tmpX1)
        照査線設定()
        ' Only the line positions change; the bitmaps are reused.
        pict1.Refresh()
        pict2.Refresh()
    End Sub

    Private Sub pict1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict1.MouseUp
        ' Releasing any button ends a drag.
        MoveLineNO = 0
    End Sub

    Private Sub mnuAddLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddLine.Click
        Dim k, n As Integer

        ' The first unused number gets the point; it must keep 0.5 m from the other points.
        For k = 1 To 3
            ' The menu is disabled when all three points are used, so a free k is found here.
            If FlagtestLine(k) = False Then Exit For
        Next k
        For n = 1 To 3
            ' If no point lies near, the loop runs out and n ends at 4; n of 3 or less means a
            ' point lies within 0.5 m.
            If FlagtestLine(n) And Math.Abs(Xck(n) - PopupX) < 0.5 Then Exit For
        Next n
        If n <= 3 Or PopupX < CSng(x00) + 0.5 Or PopupX > X1(NP) - 2 Then
            Beep()
            MessageBox.Show("照査点位置が適切ではありません。" & vbCrLf _
                & (CSng(x00) + 0.5).ToString("###0.00") & "=< X <=" & (X1(NP) - 2).ToString("###0.00") _
                & "の範囲で、他の照査点から0.5m以上離れた位置を指定してください。", _
                "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A new point takes the slope angle.
        FlagTH(k) = 0
        照査点位置設定(k, PopupX)
        照査線設定()
        pict1.Refresh()
        pict2.Refresh()
        照査点ボタン設定()
    End Sub

    Private Sub mnuChangeLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeLine.Click
        ' MenuLineNO tells frmSettingChange which point to edit.
        MenuLineNO = PopupLineNO
        frmSettingChange.ShowDialog()
        ' The dialog writes Xck, LineTH and the lines; the order, the Y and the length follow here.
        照査点位置設定(MenuLineNO, Xck(MenuLineNO))
        照査線設定()
        pict1.Refresh()
        pict2.Refresh()
        照査点ボタン設定()
    End Sub

    Private Sub mnuDeleteLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteLine.Click
        ' The point's data stay and only the flag drops. The sort moves the point last and
        ' renumbers the rest, and 照査線設定 hides its lines.
        FlagtestLine(PopupLineNO) = False
        照査点並べ替え()
        照査線設定()
        pict1.Refresh()
        pict2.Refresh()
        照査点ボタン設定()
    End Sub

    ' ************************************************************************
    ' * 機能      : Paintイベントで画面表示 (ビットマップ + 照査線)
    ' ************************************************************************
    Private Sub pict_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pict1.Paint, pict2.Paint
        Dim pictDC, xhDC, xhbmp, hBmp, BitBltX0, BitBltY0, BmpH, V As Integer

        If sender Is pict1 Then
            ' pict1 scrolls both ways. The graph scrolls only horizontally, by the same HEHtable,
            ' so its X stays aligned with pict1.
            hBmp = hBitmap1 : BmpH = EHtableBitmapHeight : V = VEHtable
        Else
            hBmp = hBitmap2 : BmpH = Graph2BitmapHeight : V = 0
        End If
        ' Nothing is drawn before the first CreateBitmap.
        If hBmp = 0 Then Exit Sub

        pictDC = W32.GetHdc(e.Graphics)
        With CType(sender, PictureBox)
            ' While MakePictImage's capture is shown, the bitmap is not copied over it.
            If .Image Is Nothing Then
                xhDC = CreateCompatibleDC(pictDC)
                xhbmp = SelectObject(xhDC, hBmp)
                ' The copy is clipped to the bitmap. Example: with a bitmap 2222 wide, a view 1000
                ' wide and HEHtable 1500, only 722 pixels are copied.
                If HEHtable + .Width <= EHtableBitmapWidth Then
                    BitBltX0 = .Width
                Else
                    BitBltX0 = EHtableBitmapWidth - HEHtable
                End If
                If V + .Height <= BmpH Then
                    BitBltY0 = .Height
                Else
                    BitBltY0 = BmpH - V
                End If
                BitBlt(pictDC, 0, 0, BitBltX0, BitBltY0, xhDC, HEHtable, V, SRCCOPY)
                SelectObject(xhDC, xhbmp)
                DeleteDC(xhDC)
            End If
        End With
        照査線表示(pictDC, CType(sender, PictureBox))
        ' The zoom frame is drawn only on pict1, after the check lines.
        If sender Is pict1 Then DrawRectWindow(pictDC)
        W32.ReleaseHdc(pictDC)
    End Sub

    ' ************************************************************************
    ' * 機能      : 照査線と照査点ラベルの表示 (table.照査線表示 と同じ描き方)
    ' ************************************************************************
    Private Sub 照査線表示(ByVal pHDC As Integer, ByVal tmpPict As PictureBox)
        Dim i, j, k, m, cFont, oldFont, OffY As Integer
        Dim lRC, lrc2 As RECTEx
        Dim lpPoint As Point
        Dim tStr As String

        For k = 1 To 3
            If Line1(3 * k).Visible Then
                ' Pens and fonts are made per point and deleted only after the previous object is
                ' selected back. A GDI object still selected into a DC should not be deleted.
                j = SetPenStyle(cPenStyle.mm_PS_DOT, 1, RGB(0, 0, 255))
                i = SelectObject(pHDC, j)
                If tmpPict Is pict1 Then
                    MoveToEx(pHDC, Line1(3 * k).X1 - HEHtable, 0, lpPoint)
                    LineTo(pHDC, Line1(3 * k).X1 - HEHtable, tmpPict.ClientRectangle.Height)
                Else
                    ' On pict2 the line is not shifted by VEHtable, matching the graph's V of 0 in
                    ' pict_Paint.
                    MoveToEx(pHDC, Line1(3 * k + 1).X1 - HEHtable, Line1(3 * k + 1).Y1, lpPoint)
                    LineTo(pHDC, Line1(3 * k + 1).X2 - HEHtable, Line1(3 * k + 1).Y2)
                End If
                SelectObject(pHDC, i)
                DeleteObject(j)
                If tmpPict Is pict1 Then
                    j = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, RGB(0, 0, 255))
                    i = SelectObject(pHDC, j)
                    With Line1(3 * k + 2)
                        MoveToEx(pHDC, .X1 - HEHtable, .Y1 - VEHtable, lpPoint)
                        LineTo(pHDC, .X2 - HEHtable, .Y2 - VEHtable)
                    End With
                    SelectObject(pHDC, i)
                    DeleteObject(j)

                    cFont = CreateFont(9 * CPointToPixelY, 0, 0, 0, 400, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
                    oldFont = SelectObject(pHDC, cFont)
                    SetTextColor(pHDC, RGB(0, 0, 0))
                    SetBkMode(pHDC, 1)
                    For m = 0 To 2
                        ' The text is centred vertically in its LW x LH box and right-aligned.
                        tStr = LineInfo(3 * k + m).Text
                        ' The first call fills lRC with the size the text needs. OffY is half the
                        ' room left in the LH box; a text 11 high in a box 13 high gives 1.
                        DrawTextExLong(pHDC, tStr, -1, lRC, 11264, 0)
                        SetRect(lrc2, LineInfo(3 * k + m).X1 - HEHtable, LineInfo(3 * k + m).Y1 - VEHtable, _
                                LineInfo(3 * k + m).X1 - HEHtable + LW, LineInfo(3 * k + m).Y1 - VEHtable + LH)
                        OffY = (lrc2.intBottom - lrc2.intTop - (lRC.intBottom - lRC.intTop)) / 2
                        ' A text taller than its box is not shifted.
                        If OffY > 0 Then OffsetRect(lrc2, 0, OffY)
                        DrawTextExLong(pHDC, tStr, -1, lrc2, 10242, 0)
                    Next m
                    SelectObject(pHDC, oldFont)
                    DeleteObject(cFont)
                End If
            End If
        Next k
    End Sub

    ' ************************************************************************
    ' * 機能      : 拡大枠表示マウス移動中
    ' ************************************************************************
    Private Sub DrawRectWindow(ByVal pHDC As Integer)
        Dim xPen, xPenPrev As Integer
        Dim xptPrev As Point

        If (FlagLineMove = True) AndAlso (rectWindow <> Nothing) Then
            xPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, RGB(90, 90, 90))
            xPenPrev = SelectObject(pHDC, xPen)
            With rectWindow
                MoveToEx(pHDC, .Left, .Top, xptPrev)
                LineTo(pHDC, .Right, .Top)
                LineTo(pHDC, .Right, .Bottom)
                LineTo(pHDC, .Left, .Bottom)
                LineTo(pHDC, .Left, .Top)
            End With
            SelectObject(pHDC, xPenPrev)
            DeleteObject(xPen)
        End If
    End Sub

    ' ************************************************************************
    ' * 機能      : ズーム表示 (plotform.NewForm画面拡大表示 と同じ)
    ' ************************************************************************
    Private Sub EHtable画面拡大表示(ByVal x As Single, ByVal y As Single)
        Dim HO, VO As Single
        Dim W0, Hb0, Xorg0, Yorg0 As Integer

        ' When a step would pass Biratio^4, Bi is set to that cap and the view is left as it was.
        Bi = Bi * Biratio
        If Int(Bi) > Int(Biratio ^ 4) Then
            Bi = Biratio ^ 4
            Exit Sub
        End If
        Xorg0 = XX1org
        Yorg0 = YY1org
        ' Only the grid grows; the margins around it keep their pixel size. Example: PX2max 960 in
        ' a 1000 view at Bi 2.27 gives about 2222. CreateBitmap caps each side at 5000.
        W0 = CInt(PX2max * Bi + pict1.Width - PX2max)
        Hb0 = CInt(PY2max * Bi + pict1.Height - PY2max)
        CreateBitmap(W0, Hb0)
        ' A bitmap of the full size holds the whole enlarged drawing; the clicked point is then
        ' scrolled to the middle of the view. A capped bitmap is centred on the clicked point.
        If W0 = EHtableBitmapWidth And Hb0 = EHtableBitmapHeight Then
            XX1org = XX12orgf
            YY1org = EHtableBitmapHeight - (pict1.Height - YY1orgf)
            ' (x + HEHtable - Xorg0) is the click's distance from the old origin. Times Biratio it
            ' is the distance in the new bitmap, and HO makes that point land at the view centre.
            HO = CSng(pict1.Width / 2 - (x + HEHtable - Xorg0) * Biratio - XX1org)
            VO = CSng(pict1.Height / 2 - (y + VEHtable - Yorg0) * Biratio - YY1org)
        Else
            ' The origin is chosen so the clicked point lands at the capped bitmap's centre, and
            ' the scroll below brings that centre to the middle of the view.
            XX1org = EHtableBitmapWidth / 2 - (x + HEHtable - Xorg0) * Biratio
            YY1org = EHtableBitmapHeight / 2 - (y + VEHtable - Yorg0) * Biratio
            HO = CSng(-EHtableBitmapWidth / 2 + pict1.Width / 2)
            VO = CSng(-EHtableBitmapHeight / 2 + pict1.Height / 2)
        End If
        ' HEHtable and VEHtable are the scroll offsets into the bitmap. Paint, 照査点検索 and the
        ' coordinate readout all add them.
        HEHtable = CInt(-HO)
        VEHtable = CInt(-VO)
        EHtable描画()
    End Sub

    ' ************************************************************************
    ' * 機能      : ズーム表示縮小 (plotform.NewForm画面縮小表示 と同じ)
    ' ************************************************************************
    Public Sub EHtable画面縮小表示()
        Dim HO, VO, X, Y As Single
        Dim W0, Hb0, Xorg0, Yorg0 As Integer

        ' The view centre, in bitmap pixels, is the point the zoom-out keeps fixed.
        X = HEHtable + pict1.Width / 2
        Y = VEHtable + pict1.Height / 2
        Xorg0 = XX1org
        Yorg0 = YY1org
        ' Bi at or below 1 falls back to full view, which resets Bi to exactly 1.
        Bi = Bi / Biratio
        If Bi > 1 Then
            W0 = CInt(PX2max * Bi + pict1.Width - PX2max)
            Hb0 = CInt(PY2max * Bi + pict1.Height - PY2max)
            CreateBitmap(W0, Hb0)
            If W0 = EHtableBitmapWidth And Hb0 = EHtableBitmapHeight Then
                XX1org = XX12orgf
                YY1org = EHtableBitmapHeight - (pict1.Height - YY1orgf)
                ' Same centring as when zooming in, with the view centre as the fixed point and
                ' its distance shrunk by Biratio.
                HO = CSng(pict1.Width / 2 - (X - Xorg0) / Biratio - XX1org)
                VO = CSng(pict1.Height / 2 - (Y - Yorg0) / Biratio - YY1org)
            Else
                XX1org = EHtableBitmapWidth / 2 - (X - Xorg0) / Biratio
                YY1org = EHtableBitmapHeight / 2 - (Y - Yorg0) / Biratio
                HO = CSng(-EHtableBitmapWidth / 2 + pict1.Width / 2)
                VO = CSng(-EHtableBitmapHeight / 2 + pict1.Height / 2)
            End If
            HEHtable = CInt(-HO)
            VEHtable = CInt(-VO)
            EHtable描画()
            ' After zooming out there is room to zoom in again.
            frmMain.拡大ToolStripButton1.Enabled = True
        Else
            EHtable画面全体表示()
        End If
    End Sub

    ' ************************************************************************
    ' * 機能      : 全体表示
    ' ************************************************************************
    Public Sub EHtable画面全体表示()
        Me.Cursor = Cursors.WaitCursor
        ' Full view: no scroll, the origin at the layout values, and bitmaps the size of pict1.
        Bi = 1
        HEHtable = 0
        VEHtable = 0
        XX1org = XX12orgf
        YY1org = YY1orgf
        CreateBitmap(pict1.Width, pict1.Height)
        EHtable描画()
        Me.Cursor = Cursors.Default
        frmMain.拡大ToolStripButton1.Enabled = True
    End Sub

    ' ************************************************************************
    ' * 機能      : ズーム枠を選ぶ間, 今の軌跡図を画像にして表示する (plotform.MakePlotImage と同じ)
    ' ************************************************************************
    Public Sub MakePictImage()
        Dim bmi As BITMAPINFO
        Dim G2 As Graphics
        Dim xCreated, xhSavedDC, xhSavedBMP, xhOldDC, xhOldBMP, lpBits, BitBltX0, BitBltY0 As Integer

        If hBitmap1 = 0 Then Exit Sub
        G2 = pict1.CreateGraphics
        Dim pictHdc As Integer = W32.GetHdc(G2)
        bmi.Initialize()
        bmi.bmiHeader.biSize = Runtime.InteropServices.Marshal.SizeOf(bmi.bmiHeader)
        ' A 24-bit DIB the size of the view.
        bmi.bmiHeader.biBitCount = 24
        bmi.bmiHeader.biHeight = pict1.Height
        bmi.bmiHeader.biWidth = pict1.Width
        bmi.bmiHeader.biPlanes = 1
        bmi.bmiHeader.biCompression = 0

        xCreated = CreateDIBSection(pictHdc, bmi, 0, lpBits, 0, 0)
        xhSavedDC = CreateCompatibleDC(pictHdc)
        xhSavedBMP = SelectObject(xhSavedDC, hBitmap1)
        xhOldDC = CreateCompatibleDC(pictHdc)
        xhOldBMP = SelectObject(xhOldDC, xCreated)
        ' Whitened first, so any part of the view past the bitmap's edge is white in the capture.
        PatBlt(xhOldDC, 0, 0, pict1.Width, pict1.Height, WHITENESS)
        ' Same clipping as pict_Paint.
        If HEHtable + pict1.Width <= EHtableBitmapWidth Then
            BitBltX0 = pict1.Width
        Else
            BitBltX0 = EHtableBitmapWidth - HEHtable
        End If
        If VEHtable + pict1.Height <= EHtableBitmapHeight Then
            BitBltY0 = pict1.Height
        Else
            BitBltY0 = EHtableBitmapHeight - VEHtable
        End If
        BitBlt(xhOldDC, 0, 0, BitBltX0, BitBltY0, xhSavedDC, HEHtable, VEHtable, SRCCOPY)
        SelectObject(xhSavedDC, xhSavedBMP)
        DeleteDC(xhSavedDC)
        SelectObject(xhOldDC, xhOldBMP)
        DeleteDC(xhOldDC)
        ' An earlier capture is disposed before the new one replaces it.
        DeletePictImage()
        PictImage = W32.ImageFromHbitmap(xCreated)
        DeleteObject(xCreated)
        W32.ReleaseHdc(pictHdc)
        ' Setting pict1.Image makes pict_Paint skip the bitmap copy.
        pict1.Image = PictImage
    End Sub

    Private Sub DeletePictImage()
        If Not (PictImage Is Nothing) Then
            PictImage.Dispose()
            PictImage = Nothing
            ' Once Image is Nothing, pict_Paint copies the bitmap again.
            pict1.Image = Nothing
        End If
    End Sub

    ' ************************************************************************
    ' * 機能      : 使用bitmapの作成 (軌跡図はnWidth x nHeight, EH図は同じ幅でpict2の高さ)
    ' ************************************************************************
    Private Sub CreateBitmap(ByVal nWidth As Integer, ByVal nHeight As Integer)
        ' Each side is capped at 5000. The zoom code detects the cap by comparing its wanted size
        ' with EHtableBitmapWidth and EHtableBitmapHeight.
        If nWidth > 5000 Then nWidth = 5000
        If nHeight > 5000 Then nHeight = 5000
        hBitmap1 = CreateDIB(nWidth, nHeight, hBitmap1)
        EHtableBitmapWidth = nWidth
        EHtableBitmapHeight = nHeight
        ' The graph bitmap shares the width, so the same HEHtable scroll lines up both pictures.
        Graph2BitmapHeight = pict2.Height
        hBitmap2 = CreateDIB(nWidth, Graph2BitmapHeight, hBitmap2)
    End Sub

    Private Function CreateDIB(ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal tmphBitmap As Integer) As Integer
        Dim bmi As BITMAPINFO
        Dim MainGrph As Graphics
        Dim lpBits As Integer

        If tmphBitmap <> 0 Then
            ' The old handle is freed before it is replaced; the caller stores the returned handle
            ' in its place.
            DeleteObject(tmphBitmap)
        End If
        ' A DC of pict1 serves only as the reference for CreateDIBSection and is released right
        ' after.
        MainGrph = pict1.CreateGraphics()
        Dim m_hDC As Integer = W32.GetHdc(MainGrph)
        bmi.Initialize()
        With bmi.bmiHeader
            .biSize = Runtime.InteropServices.Marshal.SizeOf(bmi.bmiHeader)
            .biBitCount = 32
            .biHeight = nHeight
            .biWidth = nWidth
            .biPlanes = 1
            .biCompression = 0
        End With
        tmphBitmap = CreateDIBSection(m_hDC, bmi, 0, lpBits, 0, 0)
        W32.ReleaseHdc(m_hDC)
        MainGrph.Dispose()
        Return tmphBitmap
    End Function

End Class
